' Merges sale rows that share an article code within the current register and sub-register,
' keeping one row per code and deleting the others. Quantities, quantity 2 and packages are
' summed, and the unit price becomes a quantity-weighted average. After each merge the scan
' restarts from a fresh query. A final grouping reports any code still repeated, then the sales
' grid is refreshed.
Imports System.Data.Entity.Migrations
Imports Welvovik.Welvovik0

Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem33_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem33.Click

        ' This single context serves the queries, the saves and the raw SQL deletes below.
        Dim NuovoServer As New DBWelvovik

        Dim ArticoliEsamimare As New List(Of Vendita)
        Dim ArticoliEsamimateN As New List(Of Vendita)
Cicla:
        ' Type 1 filters on Sottocassan and type 2 on SottocassaCn; any other value leaves without
        ' changes.
        If TipoOperazioneV_A = 1 Then
            ArticoliEsamimare = (From x In NuovoServer.Venditas
                                 Where x.Codice.Trim <> "" And x.TipoOperazione = 1 And x.Cassan = Cassan And x.SottoCassaN = Sottocassan
                                 Order By x.IdPos Select x).ToList
        ElseIf TipoOperazioneV_A = 2 Then
            ArticoliEsamimare = (From x In NuovoServer.Venditas
                                 Where x.Codice.Trim <> "" And x.TipoOperazione = 2 And x.Cassan = Cassan And x.SottoCassaN = SottocassaCn
                                 Order By x.IdPos Select x).ToList
        Else
            Exit Sub
        End If

        For Each istr In ArticoliEsamimare
            If TipoOperazioneV_A = 1 Then
                ' Other rows with the same code in the same scope, excluding the row being kept by
                ' its IdPos.
                ArticoliEsamimateN = (From x In NuovoServer.Venditas
                                      Where x.Codice = istr.Codice And x.TipoOperazione = 1 And x.Cassan = Cassan And x.SottoCassaN = Sottocassan And x.IdPos <> istr.IdPos
                                      Select x).ToList
            Else
                ArticoliEsamimateN = (From x In NuovoServer.Venditas
                                      Where x.Codice = istr.Codice And x.TipoOperazione = 2 And x.Cassan = Cassan And x.SottoCassaN = SottocassaCn And x.IdPos <> istr.IdPos
                                      Select x).ToList
            End If

            Dim Trovato As Boolean = False 'vede se c'è nella modifica cassa o sottocassa, al massimo ci sarà un solo record oppure nessuno, perchè nella modifica sono in un codice alla volta
            For Each Riga In ArticoliEsamimateN
                Trovato = True
                ' The weighting follows the other row: Quantità2 when it is non-zero, otherwise
                ' Quantità. For example, price 10 for 2 units plus price 16 for 1 unit gives
                ' (20+16)/3 = 12. A zero total keeps the old price.
                If Riga.Quantità2 <> 0 Then
                    If istr.Quantità2 + Riga.Quantità2 <> 0 Then istr.Prezzo_Unitario = (istr.Prezzo_Unitario * istr.Quantità2 + Riga.Quantità2 * Riga.Prezzo_Unitario) / (istr.Quantità2 + Riga.Quantità2)
                Else
                    If istr.Quantità + Riga.Quantità <> 0 Then istr.Prezzo_Unitario = (istr.Prezzo_Unitario * istr.Quantità + Riga.Quantità * Riga.Prezzo_Unitario) / (istr.Quantità + Riga.Quantità)
                End If
                ' Totals are updated only after the price, so the price uses the original
                ' quantities as weights.
                istr.Quantità2 = istr.Quantità2 + Riga.Quantità2
                istr.Quantità = istr.Quantità + Riga.Quantità
                istr.Colli = istr.Colli + Riga.Colli
                NuovoServer.Venditas.AddOrUpdate(istr)
                NuovoServer.SaveChanges()
            Next

            If TipoOperazioneV_A = 1 Then
                ' Deletes the rows just merged into istr.
                NuovoServer.Database.ExecuteSqlCommand("delete  from Vendite where tipooperazione=1 And codice={0} and cassan={1} and sottocassan={2} and idpos<>{3}", istr.Codice, Cassan, Sottocassan, istr.IdPos)
            Else
                NuovoServer.Database.ExecuteSqlCommand("delete  from vendite where tipooperazione=2 and codice={0}  and cassan={1} and sottocassan={2} and idpos<>{3}", istr.Codice, Cassan, SottocassaCn, istr.IdPos)
            End If

            ' After a merge, the loaded list still holds deleted rows, so the scan restarts with a
            ' fresh query.
            If Trovato Then GoTo Cicla
        Next

        ' Declared as Object, so C and Codice are read by late binding in the loop below.
        Dim Raggruppati As Object
        If TipoOperazioneV_A = 1 Then
            Raggruppati = NuovoServer.Venditas.Where(Function(v) v.TipoOperazione = 1 And v.Cassan = Cassan And v.SottoCassaN = Sottocassan).GroupBy(Function(v) v.Codice).Select(Function(grp) New With {.Codice = grp.Key, .C = grp.Count()}).ToList
        Else
            Raggruppati = NuovoServer.Venditas.Where(Function(v) v.TipoOperazione = 2 And v.Cassan = Cassan And v.SottoCassaN = SottocassaCn).GroupBy(Function(v) v.Codice).Select(Function(grp) New With {.Codice = grp.Key, .C = grp.Count()}).ToList
        End If

        Dim Codices As String = ""
        For Each istr In Raggruppati
            ' Each line reads count then code, for example "2 - ABC".
            If istr.c > 1 Then Codices &= istr.c & " - " & istr.codice & vbCrLf
        Next

        ' The grid is refreshed before either message box appears.
        RiempiGrigliaVendite()
        If Codices <> "" Then
            MsgBox("Attenzione, più articoli ripetuti con prezzi diversi" & vbCrLf & vbCrLf & Codices, vbExclamation)
        Else
            MsgBox("Operazione completata", vbInformation)
        End If
    End Sub
End Class
