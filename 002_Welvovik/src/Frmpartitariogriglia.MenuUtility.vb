' Partial form code for the ledger grid `griglia`, wiring its toolbar and context-menu commands to
' the rows it shows and to the database behind them. Each row is either a ledger item, identified
' by `idnum` or `id`, or a payment, identified by a non-zero `idpagamento`, and the handlers
' branch on that difference. Deletes and lookups go through the shared ADODB connection `Conn`,
' while the running total of the selection is read through a `DBWelvovik` context. Row deletion
' only proceeds after the edit-mode command has cleared the grid's `ReadOnly` flag, so that
' command must come first. Other commands preview printing, copy the grid, reset column widths,
' collect document references into a shared string and open a document's line items in a dialog.
Imports Welvovik.Welvovik0
Partial Public Class Frmpartitariogriglia
    Inherits System.Windows.Forms.Form

    Private Sub SalvaToolStripButton_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs)

        PrintDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens a maximized print preview of `PrintDocument1` using the orientation and printer chosen
    ''' on the toolbar.
    ''' </summary>
    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Try
            'Anteprima di stampa
            If UCase(Orientamento.Text) = "VERTICALE" Then
                PrintDocument1.DefaultPageSettings.Landscape = False
            Else
                PrintDocument1.DefaultPageSettings.Landscape = True
            End If

            ' The printer name is copied from the combo before the preview is shown, so the
            ' preview uses that printer's page settings.
            PrintDocument1.DefaultPageSettings.PrinterSettings.PrinterName = CMBSTAMPANTI.Text
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.ShowDialog()

        Catch ex As Exception

            MsgBox("Impossibile stamparerred " & "while trying to load the  ", MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub ToolStripComboBox2_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub griglia_MouseClick(sender As Object, e As MouseEventArgs)

    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Asks twice, then walks every row of the grid, not just the selected ones, deleting item rows
    ''' from `PARTITARIOCLIENTI` by `id` and payment rows from `partitarioclientipag` by
    ''' `idpagamento`. The form then closes.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs)
        Dim row As DataGridViewRow

        If MsgBox("Confermi l'eliminazione delle righe sotto elencate?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            If MsgBox("Confermi nuovamente l'eliminazione delle righe sotto elencate?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                For Each row In griglia.Rows
                    ' `Val` gives 0 for empty or non-numeric cells, so rows without an `id` are
                    ' skipped by both checks.
                    If Val(row.Cells("id").Value) <> 0 And Val(row.Cells("idpagamento").Value) = 0 Then
                        Conn.Execute("DELETE FROM PARTITARIOCLIENTI WHERE ID=" & Val(row.Cells("id").Value))
                    End If
                    If Val(row.Cells("id").Value) <> 0 And Val(row.Cells("idpagamento").Value) <> 0 Then
                        Conn.Execute("DELETE FROM partitarioclientipag WHERE ID=" & Val(row.Cells("idpagamento").Value))
                    End If
                Next
                Me.Close()

            End If
        End If
    End Sub

    Private Sub ToolStripButton2_Click_1(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Selects every cell and copies it to the clipboard without header text; a busy clipboard
    ''' raises `ExternalException`, which is swallowed so the cursor is still restored.
    ''' </summary>
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        Dim sum As Decimal = 0
        Dim str As String = ""

        Cursor = Cursors.WaitCursor
        griglia.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        ' Selecting all cells also raises `SelectionChanged`, so the selected-total label is
        ' recomputed over the whole grid.
        griglia.SelectAll()
        If (griglia.GetCellCount(DataGridViewElementStates.Selected) > 0) Then
            Try
                ' Add the selection to the clipboard.
                Clipboard.Clear()
                Clipboard.SetDataObject(griglia.GetClipboardContent())
            Catch ex As System.Runtime.InteropServices.ExternalException
            End Try
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)

    End Sub


    ''' <summary>
    ''' Recomputes the outstanding balance of the selected rows each time the selection changes,
    ''' opening and disposing a fresh `DBWelvovik` context per call.
    ''' </summary>
    Private Sub griglia_SelectionChanged(sender As Object, e As EventArgs) Handles griglia.SelectionChanged
        Using db As New DBWelvovik
            Dim res As Decimal = 0
            Dim listacelle As New Generic.List(Of Integer)
            For Each cell As DataGridViewCell In griglia.SelectedCells
                ' Several selected cells in one row must count that row once, so row indexes
                ' already seen are skipped.
                If Not listacelle.Contains(cell.RowIndex) Then
                    listacelle.Add(cell.RowIndex)
                    If cell.RowIndex > -1 Then
                        Dim row As DataGridViewRow = griglia.Rows(cell.RowIndex)
                        Dim idnum As Double = Val(row.Cells(0).Value)
                        ' Only item rows are summed: the first cell holds the item id and
                        ' `idpagamento` must be 0, so payment rows add nothing.
                        If idnum > 0 And Val(row.Cells("idpagamento").Value) = 0 Then
                            Dim tot = (From x As Partitario In db.Partitarios Where x.Idnum = idnum).FirstOrDefault
                            If tot IsNot Nothing Then
                                ' Residual for one item = `Totale` minus the sum of its payments;
                                ' `GetValueOrDefault` turns the empty-set sum into 0 for items
                                ' with no payments.
                                res += tot.Totale
                                'saldo
                                res -= (From x As PartitarioPag In db.PartitarioPags Where x.idpartita = tot.Idnum).Sum(Function(x) x.importo).GetValueOrDefault()
                            End If
                        End If
                    End If
                End If
            Next
            ' Only the final sum is made absolute. E.g. item A has 100 with payments 30 and 20,
            ' giving 50, and item B has -40 with none, so `res` is 10 and the label shows 10.00.
            Totaleselezioato.Text = Math.Abs(res).ToString("n2")
        End Using
    End Sub

    Private Sub AttivaModalitàModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AttivaModalitàModificaToolStripMenuItem.Click
        ' `Not` binds looser than `=`, so the exit happens when the user type is not 1 and the
        ' tenth character of `glchiaveutente` is "0".
        If Not TipoUtente = 1 And Mid(glchiaveutente, 10, 1) = "0" Then Exit Sub
        ' Clearing `ReadOnly` is what allows `EliminaRigheSelezionateToolStripMenuItem_Click` to
        ' delete rows.
        griglia.ReadOnly = False
    End Sub

    Private Sub ResetColonneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetColonneToolStripMenuItem.Click
        If MsgBox("Reset delle colonne?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            ' Every column, visible or not, is set to a width of 100.
            For i = 0 To griglia.ColumnCount - 1
                griglia.Columns(i).Width = 100
            Next

        End If
    End Sub

    Private Sub CopiaDatiDocumentiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopiaDatiDocumentiToolStripMenuItem.Click
        Dim i As Integer
        Dim righe As New Generic.List(Of Integer)
        ' `righe` holds row indexes already appended. Two selected cells in one row plus one cell
        ' in another yield two segments.
        For i = 0 To griglia.SelectedCells.Count - 1
            If righe.Contains(griglia.SelectedCells(i).RowIndex) Then Continue For
            righe.Add(griglia.SelectedCells(i).RowIndex)
            ' Each selected row appends "^data;numdoc;totale" to the shared string. Nothing here
            ' clears it first.
            FrmPartClienti_PagatoAdessonote = FrmPartClienti_PagatoAdessonote & _
            "^" & griglia.Rows(griglia.SelectedCells(i).RowIndex).Cells("data").Value & _
            ";" & griglia.Rows(griglia.SelectedCells(i).RowIndex).Cells("numdoc").Value & _
            ";" & CdblX(griglia.Rows(griglia.SelectedCells(i).RowIndex).Cells("totale").Value)
        Next
        ' The confirmation is shown even when nothing was selected and nothing was appended.
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ''' <summary>
    ''' Deletes the rows behind the selected cells after two confirmations, doing nothing while the
    ''' grid is read-only.
    ''' </summary>
    Private Sub EliminaRigheSelezionateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaRigheSelezionateToolStripMenuItem.Click
        If griglia.ReadOnly = True Then Exit Sub
        If MsgBox("Eliminare le righe selezionate?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            If MsgBox("Confermi l'eliminare delle righe selezionate?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                For Each cell As DataGridViewCell In griglia.SelectedCells
                    If cell.RowIndex > -1 Then
                        Dim row As DataGridViewRow = griglia.Rows(cell.RowIndex)
                        ' Item rows: non-zero `idnum` and no `idpagamento`.
                        If Val(row.Cells("idnum").Value) <> 0 And Val(row.Cells("idpagamento").Value) = 0 Then
                            ' When the `EliminaBollettaDaPartitario` parameter is set, a BOLLETTA
                            ' item also takes its invoice header and lines with it.
                            If Parametri.Fields("EliminaBollettaDaPartitario").Value Then
                                'inserito il 15/12/2021
                                'Elimino i dati della fatture se sono una bolletta
                                Dim rsTempElimina As New ADODB.Recordset
                                rsTempElimina.Open("Select * FROM PARTITARIOclienti WHERE tipodocumento='BOLLETTA' and  IDnum=" & Val(row.Cells("idnum").Value), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                ' A non-empty recordset means the item is a BOLLETTA. Its
                                ' `iddocumento` keys both `fatturedati` (`idnumber`) and
                                ' `fatturearticoli` (`numrecdati`).
                                If Not rsTempElimina.BOF Then
                                    Conn.Execute("Delete from fatturedati where idnumber=" & rsTempElimina.Fields("iddocumento").Value)
                                    Conn.Execute("Delete from fatturearticoli where numrecdati=" & rsTempElimina.Fields("iddocumento").Value)
                                End If
                                rsTempElimina.Close()
                            End If

                            Conn.Execute("DELETE FROM PARTITARIOclienti WHERE IDnum=" & Val(row.Cells("idnum").Value))
                            ' The id returned by `RecordVuotoMysql` is the `accessioperazioni` row
                            ' that the next statement fills in as the log of this deletion.
                            Dim idaccesso As Long = RecordVuotoMysql("accessioperazioni", Conn, "id", 0L)
                            ' The log stores the time, the user name with `Cassan`, a fixed
                            ' operation label and the row's `ditta`, `data` and `numdoc`.
                            Conn.Execute("update  accessioperazioni set data=now(),utente='" & nomeutente & " " & Cassan & "',tipooperazione='Elimina riga partitario',destinatario='" & Rp(row.Cells("ditta").Value & " " & row.Cells("data").Value & " " & row.Cells("numdoc").Value) & "' where id=" & idaccesso)

                            griglia.Rows.Remove(row)
                        Else
                            ' Rows with idpagamento are payments (they also carry their item's
                            ' idnum), so only the payment record is deleted.
                            If Val(row.Cells("idpagamento").Value) <> 0 Then
                                Conn.Execute("DELETE FROM partitarioclientipag WHERE ID=" & Val(row.Cells("idpagamento").Value))
                                griglia.Rows.Remove(row)
                            Else

                            End If

                        End If
                    Else
                    End If
                Next
            End If

        End If
    End Sub


    ''' <summary>
    ''' Shows the line items of the document behind the current row in a read-only `FrmElenco` grid.
    ''' It exits when the first cell is 0 or non-numeric.
    ''' </summary>
    Private Sub CorpoDocumentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CorpoDocumentoToolStripMenuItem.Click
        If CdblX(griglia.CurrentRow.Cells(0).Value) = 0 Then Exit Sub
        Dim rsTemp As New ADODB.Recordset
        Dim elenco As New FrmElenco
        elenco.Flag = "DaDettaglioFattura"
        With elenco.griglia
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("idpos", "idpos")
            .Columns.Add("codice", "codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("um", "UM")
            .Columns.Add("Quantità", "Quantità")
            .Columns.Add("prezzo_unitario", "Prezzo U.")
            .Columns.Add("sconto1", "Sconto 1")
            .Columns.Add("sconto2", "Sconto 2")
            .Columns.Add("Prezzo tot.", "Prezzo tot.")
            .Columns.Add("aliquota", "Iva")
            .Columns("idpos").Visible = False
        End With
        elenco.griglia.ReadOnly = True
        elenco.griglia.SelectionMode = DataGridViewSelectionMode.CellSelect
        elenco.griglia.Columns("Prezzo tot.").ReadOnly = True
        Dim strnumdoc As String = griglia.CurrentRow.Cells("numdoc").Value
        Dim idnum As String = griglia.CurrentRow.Cells("iddocumento").Value
        Dim datadoc As String = griglia.CurrentRow.Cells("data").Value
        Dim tipodocumento As String = griglia.CurrentRow.Cells("tipodocumento").Value
        ' The document number part before the first slash is matched against `numDOC`. E.g.
        ' "125/A" gives `numDOC` '125' and `lettera` 'A', while "125" adds no `lettera` filter.
        Dim strdatanumdoc() As String = Split(strnumdoc, "/")
        Dim strsql As String = "select *,fatturedati.* from FattureArticoli inner join fatturedati "
        strsql = strsql & " on fatturearticoli.numrecdati=fatturedati.idnumber "
        strsql = strsql & " where true  "
        ' A non-zero `iddocumento` identifies the invoice directly. Otherwise date, number,
        ' `dizione` and `lettera` must all match, with the date read as dd/mm/yyyy.
        If CdblX(idnum) <> 0 Then
            strsql = strsql & " and idnumber=" & CdblX(idnum)
        Else
            strsql = strsql & " and fatturedati.dataDOC=str_to_date('" & Rp(datadoc) & "','%d/%m/%Y') and fatturedati.numDOC='" & Rp(strdatanumdoc(0)) & "'"
            strsql = strsql & " and fatturedati.dizione='" & Rp(tipodocumento) & "'"
            ' The lettera filter is added only when numdoc has at least one slash. It is matched
            ' as the text after the first slash, as nfattura_completo is numdoc/lettera.
            If UBound(strdatanumdoc) > 0 Then
                strsql = strsql & " and  fatturedati.lettera='" & Rp(Mid(strnumdoc, Len(strdatanumdoc(0)) + 2)) & "'"
            End If
        End If
        strsql = strsql & " order by idpos"
        rsTemp.Open(strsql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' With no lines found, the dialog is disposed without ever being shown.
        If rsTemp.BOF Then
            rsTemp.Close()
            elenco.Dispose()
            Exit Sub
        End If
        ' `k` is the index of the row just added, starting at -1 so the first row gets index 0.
        Dim k As Integer = -1

        With rsTemp
            Do While Not rsTemp.EOF
                k += 1
                elenco.griglia.Rows.Add()
                elenco.griglia("idpos", k).Value = rsTemp.Fields("idpos").Value
                elenco.griglia("codice", k).Value = rsTemp.Fields("codice").Value
                elenco.griglia("descrizione", k).Value = rsTemp.Fields("Descrizione").Value
                elenco.griglia("um", k).Value = rsTemp.Fields("UM").Value
                elenco.griglia("Quantità", k).Value = rsTemp.Fields("Quantità").Value
                elenco.griglia("prezzo_unitario", k).Value = Format(rsTemp.Fields("prezzo_unitario").Value, SFormato)
                elenco.griglia("sconto1", k).Value = zerotoVuoto(rsTemp.Fields("Sconto1").Value)
                elenco.griglia("sconto2", k).Value = zerotoVuoto(rsTemp.Fields("Sconto2").Value)
                ' The total is computed here as unit price times quantity, e.g. 2.50 × 4 = 10.00,
                ' and formatted with `SFormato` like the unit price.
                elenco.griglia("Prezzo tot.", k).Value = Format(rsTemp.Fields("prezzo_unitario").Value * rsTemp.Fields("Quantità").Value, SFormato)
                elenco.griglia("aliquota", k).Value = rsTemp.Fields("aliquota").Value


                rsTemp.MoveNext()

            Loop
        End With
        rsTemp.Close()
        ' Shown modally, so disposal happens only after the user closes the dialog.
        elenco.ShowDialog()
        elenco.Dispose()

    End Sub

    Private Sub ToolStripLabel1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub StampaSollecitoToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub
End Class
