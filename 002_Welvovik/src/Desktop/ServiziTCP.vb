Imports Newtonsoft.Json

Namespace Desktop
Public Class ServiziTCP

    ''' <summary>
    ''' ArticoloDiretto types filtro.CodiceBarre followed by Enter into whichever window has focus,
    ''' using SendKeys.SendWait, which blocks until the keystrokes are processed, so the count below
    ''' only runs afterwards. The Integer count of matching Venditas rows is returned converted to a
    ''' String.
    ''' </summary>
    Public Function ArticoloDiretto(ByVal myComando As String, ByVal filtro As Welvovik.Welvovik0.Filtro) As String

        Dim db As Welvovik.Welvovik0.DBWelvovik = New Welvovik.Welvovik0.DBWelvovik
        Try

            SendKeys.SendWait(EscapeSendKeys(filtro.CodiceBarre) & "{ENTER}")

            Dim numero As Integer = db.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = Sottocassan).Count()

            Return numero
        Catch ex As Exception
            Dim err As String = ex.Message
            ' A bare Throw rethrows the same exception with its original stack trace, so callers
            ' still see every failure; err only holds the message for inspection.
            Throw
        End Try


    End Function


    Public Function NumeroRigheVendita(ByVal myComando As String, ByVal filtro As Welvovik.Welvovik0.Filtro) As String

        Dim db As Welvovik.Welvovik0.DBWelvovik = New Welvovik.Welvovik0.DBWelvovik
        Try
            ' This is the same Venditas filter on TipoOperazioneV_A, Cassan and Sottocassan as in
            ' ArticoloDiretto, but without sending any keystrokes first.
            Dim numero As Integer = db.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = Sottocassan).Count()

            Return numero
        Catch ex As Exception
            Dim err As String = ex.Message
            Throw
        End Try


    End Function

    Public Function DistinctListaStringa(ByVal myComando As String, ByVal filtro As Welvovik.Welvovik0.Filtro) As String

        Dim db As Welvovik.Welvovik0.DBWelvovik = New Welvovik.Welvovik0.DBWelvovik

        ' filtro.StringaSql is executed exactly as given. Each row must yield one column
        ' convertible to String, and no rows serialize to the JSON text "[]".
        Dim lista As List(Of String) = db.Database.SqlQuery(Of String)(filtro.StringaSql).ToList
        Return JsonConvert.SerializeObject(lista)


    End Function

    Public Function Test(ByVal myComando As String, ByVal filtro As Welvovik.Welvovik0.Filtro) As String

        Dim db As Welvovik.Welvovik0.DBWelvovik = New Welvovik.Welvovik0.DBWelvovik

        ' Both arguments are ignored, so the result is always the serialized RispostaEsito with
        ' Esito set to True.
        Dim rispEsito As Welvovik.Welvovik0.RispostaEsito = New Welvovik.Welvovik0.RispostaEsito With {.Esito = True}

        Return JsonConvert.SerializeObject(rispEsito)

    End Function

End Class

End Namespace
