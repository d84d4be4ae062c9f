' Keeps a ledger grid in step with the database. Grid rows are of three kinds: open items (idnum
' set, idpagamento zero), payment rows (idpagamento set) and customer summary rows (both zero).
' Cell edits are written back through ADODB recordsets on the shared Conn. Delete clears an
' attachment. F3 closes an item by saving a payment through the Entity Framework context Conn0,
' logging the operation, inserting a payment row and recomputing the balances and the customer's
' summary row. Column width changes are persisted on every resize.
Imports System.Data.Entity
Imports System.Data.Entity.Migrations

Partial Public Class Frmpartitariogriglia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the table from the edited row's idpagamento: nonzero writes to partitarioclientipag by
    ''' id, zero writes to partitarioclienti by idnum. The field name is taken from the current
    ''' cell's column name, so a column with no matching field makes the write fail; that error is
    ''' caught and shown instead of propagating.
    ''' </summary>
    Private Sub griglia_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles griglia.CellEndEdit
        Dim rs As New ADODB.Recordset
        If CdblX(griglia.Item("idpagamento", e.RowIndex).Value) <> 0 Then
            rs.Open("select * from partitarioclientipag where id=" & CdblX(griglia.Item("idpagamento", e.RowIndex).Value), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' BOF is False only when the query found the record; otherwise nothing is written, but
            ' the recordset is still closed below.
            If rs.BOF = False Then
                Dim nomecampo As String = griglia.Columns(griglia.CurrentCell.ColumnIndex).Name
                ' Payment rows reuse the item columns, so for example an edit in the Pagato column
                ' of a payment row is stored in the payment's Importo field.
                If nomecampo = "Scadenza" Then nomecampo = "Data"
                If nomecampo = "Pagato" Then nomecampo = "Importo"

                Try
                    rs.Fields(nomecampo).Value = griglia.CurrentCell.Value
                    rs.Update()
                Catch ex As Exception
                    MsgBox("Errore nella modifica: " & ex.Message, MsgBoxStyle.Exclamation)
                End Try
            End If
            rs.Close()
        Else
            rs.Open("select * from partitarioclienti where idnum=" & CdblX(griglia.Item("idnum", e.RowIndex).Value), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If rs.BOF = False Then
                Dim nomecampo As String = griglia.Columns(griglia.CurrentCell.ColumnIndex).Name

                Try
                    ' The value is read by column name from row e.RowIndex, which is the edited
                    ' cell when the current cell is the one just committed.
                    rs.Fields(nomecampo).Value = griglia.Item(nomecampo, e.RowIndex).Value
                    rs.Update()
                Catch ex As Exception
                    MsgBox("Errore nella modifica: " & ex.Message, MsgBoxStyle.Exclamation)
                End Try
            End If
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Every resize, including ones made in code, rewrites the stored widths for this grid.
    ''' </summary>
    Private Sub griglia_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(sender)
    End Sub

    ''' <summary>
    ''' The context Conn0 lives only for this handler and is used only by F3. Users whose TipoUtente
    ''' is not 1 and whose glchiaveutente has "0" as its tenth character get neither Delete nor F3.
    ''' </summary>
    Private Sub griglia_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles griglia.KeyDown
        Using Conn0 As New Welvovik0.DBWelvovik
            If TipoUtente <> 1 And (Mid(glchiaveutente, 10, 1) = "0") Then Exit Sub
            If griglia.CurrentRow Is Nothing Then Exit Sub
            Dim rigasel As Integer = griglia.CurrentRow.Index
            If rigasel = -1 Then Exit Sub
            ' Val yields 0 for summary rows, whose idnum is empty, and the F3 path below refuses
            ' those rows.
            Dim IDDocumento As Long = Val(griglia.CurrentRow.Cells("idnum").Value)


            If e.KeyCode = Keys.Delete Then
                If griglia.Columns(griglia.CurrentCell.ColumnIndex).Name.ToUpper = "DOCUMENTOFILE" Then
                    ' Summary rows have no idnum, so they never reach the delete.
                    If CdblX(griglia.CurrentRow.Cells("idnum").Value) > 0 Then
                        If MsgBox("Eliminare l'allegato alla riga selezionata?", MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                            ' Payment rows carry their item's idnum, so their attachment is cleared
                            ' on the payment by idpagamento, as griglia_CellEndEdit saves them.
                            If CdblX(griglia.CurrentRow.Cells("idpagamento").Value) <> 0 Then
                                Dim cmd As New ADODB.Command
                                cmd.ActiveConnection = Conn
                                cmd.CommandText = "update partitarioclientipag set documentofile='' where id=?"
                                cmd.Parameters.Append(cmd.CreateParameter("id", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , CdblX(griglia.CurrentRow.Cells("idpagamento").Value)))
                                cmd.Execute()
                            Else
                                ' Item rows are cleared on the parent table, keyed by idnum.
                                Conn.Execute("update partitarioclienti set documentofile='' where idnum=" & CdblX(griglia.CurrentRow.Cells("idnum").Value))
                            End If
                            ' The grid cell is blanked directly so the row matches the database
                            ' without a reload.
                            griglia.CurrentCell.Value = ""
                        End If
                    End If

                End If

            End If

            If e.KeyCode = Keys.F3 Then  ' Chiudi partita
                If Not IsNothing(griglia.CurrentRow) Then
                    If CdblX(griglia.CurrentRow.Cells("idnum").Value) > 0 Then

                        Dim ImportoPagamento = (From x In Conn0.PartitarioPags
                                                Where x.idpartita = IDDocumento
                                                Select Imp = x.importo).Sum
                        Dim TT = (From x In Conn0.Partitarios
                                  Where x.Idnum = IDDocumento
                                  Select x).FirstOrDefault
                        Dim PagatoAd = (From x In Conn0.PartitarioPags
                                      Where x.idpartita = IDDocumento
                                      Select Imp = x.importo).Sum
                        ' The amount still owed is the item total minus its saved payments. A null
                        ' sum, meaning no payments yet, counts as 0. Example: Totale 100 with
                        ' payments of 30 leaves 70.
                        Dim DaPagare As Decimal = TT.Totale - PagatoAd.GetValueOrDefault
                        Dim Importo As Decimal = DaPagare
                        ' With a valid date in DataChiusura the payment is capped by
                        ' ImportoAChiudere. For example, 70 owed against 50 to close gives 50, and
                        ' against 80 it stays 70. The subtraction further down then leaves 0 or 10
                        ' for the next F3.
                        If IsDate(MyForm.DataChiusura.Text) = True Then
                            If Importo >= CdblX(MyForm.ImportoAChiudere.Text) Then Importo = CdblX(MyForm.ImportoAChiudere.Text)

                        End If
                        Dim DC As String = ""
                        Dim DNOTE As String = ""
                        ' The payment date is DataPerF3 when it is a date, otherwise DataChiusura
                        ' when it is a date, otherwise today.
                        If IsDate(MyForm.DataChiusura.Text) Then
                            DC = MyForm.DataChiusura.Text
                        Else
                            DC = Date.Today.ToShortDateString
                        End If
                        If NoteF3InAlto.Text <> "" Then DNOTE = NoteF3InAlto.Text

                        If IsDate(DataPerF3) Then DC = DataPerF3
                        Dim Pag As New Welvovik0.PartitarioPag

                        ' A zero amount, such as an item already settled, saves nothing, writes no
                        ' log entry and adds no grid row.
                        If Importo <> 0 Then
                            Pag.idpartita = CdblX(griglia.CurrentRow.Cells("idnum").Value)

                            Pag.importo = Importo
                            Pag.data = DC
                            Pag.note = DNOTE
                            Pag.assegno = 0
                            ' Pag is new, so AddOrUpdate inserts it; the Pag.id placed in the new
                            ' grid row below is read after this save.
                            Conn0.PartitarioPags.AddOrUpdate(Pag)
                            Conn0.SaveChanges()
                            ' The log row id comes from RecordVuotoMysql and is then filled with
                            ' the time, the user (apostrophes doubled) and a description made of
                            ' date, document number and amount.
                            Dim A = RecordVuotoMysql("accessioperazioni", Conn, "id", 0)
                            Conn.Execute("update  accessioperazioni set data=now(),utente='" &
                                                Replace(nomeutente & " " & cassan, "'", "''") &
                                                "',tipooperazione='Chiusura partita partitario',destinatario='" & Rp(griglia.CurrentRow.Cells("data").Value & " " & griglia.CurrentRow.Cells("numdoc").Value & " " & Importo.ToString) &
                                                "' where id=" & A)
                        End If


                        If IsDate(MyForm.DataChiusura.Text) Then MyForm.ImportoAChiudere.Text = CdblX(MyForm.ImportoAChiudere.Text) - Importo


                        If FrmContRegistrazione_Visible Then
                            ' This appends "^date;numdoc;resto" to
                            ' FrmPartClienti_PagatoAdessonote. The resto here is the cell's value
                            ' before it is recalculated further down.
                            FrmPartClienti_PagatoAdessonote &= "^" & griglia.CurrentRow.Cells("data").Value & ";" & griglia.CurrentRow.Cells("numdoc").Value & ";" & CdblX(griglia.CurrentRow.Cells("resto").Value).ToString

                        End If
                        If Not Pag Is Nothing AndAlso Pag.importo <> 0 Then
                            ' Pag is never Nothing at this point, so the amount alone decides. The
                            ' new row goes directly under the item and carries the item's idnum,
                            ' so the Delete path treats it as a payment.
                            griglia.Rows.Insert(griglia.CurrentRow.Index + 1)

                            griglia.Rows.Item(griglia.CurrentRow.Index + 1).Cells("idnum").Value = IDDocumento
                            griglia.Rows.Item(griglia.CurrentRow.Index + 1).Cells("idpagamento").Value = Pag.id
                            griglia.Rows.Item(griglia.CurrentRow.Index + 1).Cells("codcliente").Value = TT.codcliente
                            griglia.Rows.Item(griglia.CurrentRow.Index + 1).Cells("Scadenza").Value = Pag.data.Value.ToShortDateString
                            griglia.Rows.Item(griglia.CurrentRow.Index + 1).Cells("Pagato").Value = Format(Pag.importo, SFormato)
                            griglia.Rows.Item(griglia.CurrentRow.Index + 1).Cells("note").Value = Pag.note
                            griglia.Rows.Item(griglia.CurrentRow.Index + 1).DefaultCellStyle.BackColor = Color.LightYellow
                        End If
                        ' The balance is re-read from the database so that it includes the payment
                        ' just saved.
                        Dim Z = (From x In Conn0.Partitarios Where x.Idnum = IDDocumento).SelectMany(Function(x) x.PartitarioPags).Sum(Function(x) x.importo)

                        griglia.Rows(rigasel).Cells("resto").Value = Format(TT.Totale - Z.GetValueOrDefault, SFormato)
                        ' aggiorna le altre righe

                        Dim IdPartite As New List(Of Integer)
                        ' Collects the idnum of every item row, skipping payment rows, that
                        ' belongs to the same customer, so the summary can total them.
                        For r As Integer = 0 To griglia.Rows.Count - 1
                            If griglia.Rows(r).Cells("codcliente").Value = TT.codcliente And CdblX(griglia.Rows(r).Cells("idpagamento").Value) = 0 And CdblX(griglia.Rows(r).Cells("idnum").Value) <> 0 Then
                                IdPartite.Add(CdblX(griglia.Rows(r).Cells("idnum").Value))
                            End If

                        Next

                        ' EIM is the customer's item totals and EP is every payment on those
                        ' items. For example, items of 100 and 200 with 130 paid show totale 300,
                        ' Pagato 130 and resto 170.
                        Dim EIM = (From x In Conn0.Partitarios Where IdPartite.Contains(x.Idnum)).Sum(Function(x) x.Totale)
                        Dim EP = (From x In Conn0.Partitarios Where IdPartite.Contains(x.Idnum)).SelectMany(Function(x) x.PartitarioPags).Sum(Function(x) x.importo)


                        ' The first row below with both idnum and idpagamento zero is taken as the
                        ' customer's summary row; Exit For leaves later summary rows untouched.
                        For r As Integer = griglia.CurrentRow.Index + 1 To griglia.Rows.Count - 1
                            If griglia.Rows(r).Cells("idnum").Value = 0 And griglia.Rows(r).Cells("idpagamento").Value = 0 Then

                                griglia("totale", r).Value = Format(EIM, SFormato)
                                griglia("Pagato", r).Value = Format(EP, SFormato)
                                griglia("resto", r).Value = Format(EIM - EP, SFormato)
                                Exit For
                            End If
                        Next
                        ColoraNotaUguale()
                    End If
                End If
                ' F3 is consumed here, whether or not a payment was made, so the grid does not act
                ' on it as well.
                e.Handled = True
                e.SuppressKeyPress = True

            End If

        End Using

    End Sub
    Private Sub griglia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles griglia.KeyPress
        ' Only Enter's character is marked handled; every other key passes through to the grid.
        If e.KeyChar = Chr(13) Then e.Handled = True

    End Sub
    Private Sub NuovoToolStripButton_Click(sender As Object, e As EventArgs)
    End Sub
End Class
