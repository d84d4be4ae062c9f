Public Class frmCambioCodiceIva

    ' Ids of the products that the conversion in this window moved to the new code; Nothing
    ' until a conversion runs.
    Private Convertiti As String

    Private Sub Btn_chiudi_Click(sender As Object, e As EventArgs) Handles Btn_chiudi.Click
        Close()
    End Sub

    Private Sub btn_conversione_Click(sender As Object, e As EventArgs) Handles btn_conversione.Click
        ' Answering No closes the whole form, not just this step.
        If MsgBox("Confermi la conversione del codice iva presente nell'anagrafica articoli da " & Vecchiocodiceiva.Text & " a " & NuovoCodiceIva.Text & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then Close() : Exit Sub
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = "select id from magazz where codiceiva=?"
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adEmpty, ADODB.ParameterDirectionEnum.adParamInput, 0, mylibreria.CdblX(Vecchiocodiceiva.Text)))
        Dim rs As ADODB.Recordset = cmd.Execute()
        Convertiti = "0"
        Do Until rs.EOF
            Convertiti = Convertiti & "," & rs.Fields("id").Value
            rs.MoveNext()
        Loop
        rs.Close()
        Conn.Execute(" update magazz set codiceiva=" & mylibreria.CdblX(NuovoCodiceIva.Text) & " where codiceiva=" & mylibreria.CdblX(Vecchiocodiceiva.Text))
        MsgBox("Operazione completata", MsgBoxStyle.Information)

    End Sub

    Private Sub btn_prezzi_Click(sender As Object, e As EventArgs) Handles btn_prezzi.Click
        If MsgBox("Si consiglia di fare prima una copia di sicurezza. Stanno per essere modificati i prezzi di vendita in base alla variazione di aliquota dal " & aliquota1.Text & "% al " & aliquota2.Text & "%. Questo comando va eseguito una sola volta e dopo la variazione aliquota. Continuare?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        ' Each price has the old VAT removed and the new VAT applied:
        ' price/(1+old/100)*(1+new/100). For 22% to 10%, 122/1.22*1.10 = 110. The comma becomes a
        ' dot so the factor stays a decimal literal in the SQL under a comma-decimal locale. Rows
        ' are chosen by the new code, so the code conversion must run first, and a second run
        ' applies the factor again. After a conversion in this window only the products it moved
        ' are changed, not those that already had the new code.
        Dim soloConvertiti = If(Convertiti Is Nothing, "", " and id in (" & Convertiti & ")")
        Conn.Execute("update magazz set prezzo1=prezzo1/" & Replace(1 + (mylibreria.CdblX(aliquota1.Text) / 100), ",", ".") & "*" & Replace(1 + (mylibreria.CdblX(aliquota2.Text) / 100), ",", ".") & " where codiceiva=" & mylibreria.CdblX(NuovoCodiceIva.Text) & soloConvertiti)
        Conn.Execute("update magazz set prezzo2=prezzo2/" & Replace(1 + (mylibreria.CdblX(aliquota1.Text) / 100), ",", ".") & "*" & Replace(1 + (mylibreria.CdblX(aliquota2.Text) / 100), ",", ".") & " where codiceiva=" & mylibreria.CdblX(NuovoCodiceIva.Text) & soloConvertiti)
        Conn.Execute("update magazz set prezzo3=prezzo3/" & Replace(1 + (mylibreria.CdblX(aliquota1.Text) / 100), ",", ".") & "*" & Replace(1 + (mylibreria.CdblX(aliquota2.Text) / 100), ",", ".") & " where codiceiva=" & mylibreria.CdblX(NuovoCodiceIva.Text) & soloConvertiti)
        MsgBox("Operazione completata", MsgBoxStyle.Information)

    End Sub

    Private Sub Vecchiocodiceiva_TextChanged(sender As Object, e As EventArgs) Handles Vecchiocodiceiva.TextChanged
        ' Clearing first leaves both labels empty when no tab_iva row matches, and that disables
        ' the buttons.
        descrIva1.Text = ""
        aliquota1.Text = ""
        Dim rs As New ADODB.Recordset
        rs.Open("Select * from tab_iva where codice=" & mylibreria.CdblX(Vecchiocodiceiva.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            descrIva1.Text = rs.Fields("Descrizione").Value
            aliquota1.Text = rs.Fields("aliquota").Value
        End If
        rs.Close()

    End Sub

    Private Sub NuovoCodiceIvaCodiceIva_TextChanged(sender As Object, e As EventArgs) Handles NuovoCodiceIva.TextChanged
        descrIva2.Text = ""
        aliquota2.Text = ""
        Dim rs As New ADODB.Recordset
        rs.Open("Select * from tab_iva where codice=" & mylibreria.CdblX(NuovoCodiceIva.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            descrIva2.Text = rs.Fields("Descrizione").Value
            aliquota2.Text = rs.Fields("aliquota").Value
        End If
        rs.Close()

    End Sub

    Private Sub descrIva_Click(sender As Object, e As EventArgs) Handles descrIva1.Click

    End Sub

    ''' <summary>
    ''' Both buttons are enabled only while both codes resolve to a VAT row with a non-empty
    ''' description.
    ''' </summary>
    Private Sub descrIva_TextChanged(sender As Object, e As EventArgs) Handles descrIva1.TextChanged, descrIva2.TextChanged
        If descrIva1.Text <> "" And descrIva2.Text <> "" Then
            btn_conversione.Enabled = True
            btn_prezzi.Enabled = True
        Else
            btn_conversione.Enabled = False
            btn_prezzi.Enabled = False
        End If
    End Sub
End Class
