' Handles the customer, agent and operator fields of the till screen and the context menu actions
' on the sale grid. Setting the active customer loads its name, price list and discounts and
' stores its id in venditeclienteattivo for the current operation type, till and subtill. The
' subtill is Sottocassan for type 1 and SottocassaCn otherwise. Sale lines live in vendite:
' clearing the list moves the current subtill's rows to subtill 99, and ToolStripMenuItem3 copies
' those rows back. Deleting lines removes them from vendite, reverses the stock movements when a
' document is being edited, and puts the removed lines on the clipboard as JSON.
Option Explicit On

Imports ADODB
Imports Newtonsoft.Json
Imports Welvovik.Welvovik0
Imports System.ComponentModel.DataAnnotations
Imports System.Data.Entity
Imports System.Data.Entity.Migrations
Imports MySql.Data.MySqlClient

Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends a HEAD request, so no body is downloaded. The result is True only when GetResponse
    ''' returns. Any exception gives False, including a malformed URL thrown by New Uri or a
    ''' WebException for an error status. The response is disposed by Using before returning.
    ''' </summary>
    Public Function RemoteFileExists(fileurl As String) As Boolean
        Try
            Dim request As System.Net.WebRequest = System.Net.WebRequest.Create(New Uri(fileurl))
            request.Method = "HEAD"
            Using response As System.Net.WebResponse = request.GetResponse()
                Return True
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' F2 on the customer code field hands the field itself, as sender, to TabellaAnagrafica.
    ''' </summary>
    Private Sub codcliente_KeyDown(sender As Object, e As KeyEventArgs) Handles clienteattivo.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaAnagrafica(sender, "")
        End If
    End Sub

    ''' <summary>
    ''' The customer card opens modally with the numeric value of clienteattivo in its code box and
    ''' is disposed after it closes; Button1 does the same as the double click.
    ''' </summary>
    Private Sub cliente_desc_DoubleClick(sender As Object, e As EventArgs) Handles cliente_desc.DoubleClick, Button1.Click
        Dim aForm As FrmAnagrafica = New FrmAnagrafica
        aForm.codice.Text = CdblX(clienteattivo.Text)
        aForm.ShowDialog()
        aForm.Dispose()
    End Sub

    Private Sub cliente_desc_Click(sender As Object, e As EventArgs) Handles cliente_desc.Click

    End Sub

    Private Sub codicefiscale_Click(sender As Object, e As EventArgs) Handles codicefiscale.Click

    End Sub

    ' The tax code read with "\" stays with the till's active customer, for the receipt.
    Private Sub codicefiscale_TextChanged(sender As Object, e As EventArgs) Handles codicefiscale.TextChanged
        ' Runs on every text change, so each intermediate value is saved as well, not only the
        ' final one.
        SalvaClienteAttivo("codicefiscale", codicefiscale.Text)
    End Sub

    ' The operator code is checked where the sale is closed (Fattura, Fattura differita).
    Private Sub operatore_TextChanged(sender As Object, e As EventArgs) Handles operatore.TextChanged

    End Sub

    ' A double click takes the fidelity card off the sale (its field is stored empty).
    Private Sub fidelity_DoubleClick(sender As Object, e As EventArgs) Handles fidelity.DoubleClick
        fidelity.Text = ""
        fidelity.Visible = False
        ' Focus goes back to Chiave, as at the end of most handlers in this form.
        Chiave.Focus()
    End Sub

    ' The documents issued (as Anagrafica > Elenco documenti emessi), of the active customer when
    ' one is set; a document recalled for editing comes back into the list.
    Private Sub btn_modificadocumentiemessi_Click(sender As Object, e As EventArgs) Handles btn_modificadocumentiemessi.Click
        ' Users with TipoUtente 1 always pass. Any other user is stopped when the 21st character
        ' of glchiaveutente is "0".
        If TipoUtente <> 1 And Mid(glchiaveutente, 21, 1) = "0" Then Exit Sub
        Dim f As New frmFatturaRichiamaRistampa
        ' The list is filtered by customer only when the active code is nonzero.
        If CdblX(clienteattivo.Text) <> 0 Then f.idcliente.Text = clienteattivo.Text
        f.ShowDialog()
        f.Dispose()
        ' The grid is reloaded from vendite after the dialog closes, so lines written by the
        ' dialog appear.
        RiempiGrigliaVendite()
        Chiave.Focus()
    End Sub

    ' Ultime vendite: the last sales (causali of sale) of the article of the current line, to the
    ' active customer when one is set, newest first, in the printable list.
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' With no current line, or a line with no article id, nothing is shown.
        If griglia.CurrentRow Is Nothing Then Chiave.Focus() : Exit Sub
        Dim idart As Long = CLng(CdblX(griglia.CurrentRow.Cells("idarticolo").Value))
        If idart = 0 Then Chiave.Focus() : Exit Sub
        ' Movements are joined to their causale through tipomov cast to unsigned. Only causali
        ' with tipomovimento 'S' and a nonzero tipovendita count as sales.
        Dim sql As String = "select storico.data, storico.noperazione, clienti.ragione, storico.quantita, storico.prezzou from (storico left join clienti on storico.codclifor=clienti.codice)" &
            " left join causalimovimenti on CAST(storico.tipomov AS UNSIGNED)=causalimovimenti.id where causalimovimenti.tipomovimento='S' and tipovendita and storico.idarticolo=?"
        Dim valori As New List(Of String)({CStr(idart)})
        ' Parameters are positional, so valori must follow the order of the ? marks: article id
        ' first, then customer code.
        If CdblX(clienteattivo.Text) <> 0 Then sql &= " and storico.codclifor=?" : valori.Add(CStr(CdblX(clienteattivo.Text)))
        Dim f As New FrmElenco
        f.Text = "Ultime vendite " & griglia.CurrentRow.Cells("descrizione").Value
        For Each c In {"Data", "N. op.", "Cliente", "Quantità", "Prezzo"}
            f.griglia.Columns.Add(c, c)
        Next
        ' Newest date first, with idnum descending breaking ties within a day; at most 50 rows are
        ' read.
        Dim rs As Recordset = EseguiSqlParametri(sql & " order by storico.data desc, storico.idnum desc limit 50", valori)
        Do Until rs.EOF
            ' A null date or customer name shows empty, and a null quantity or price shows 0.
            ' Quantity keeps up to three decimals, e.g. 2.5 shows as "2.5" and 3 as "3"; price
            ' uses SFormato.
            f.griglia.Rows.Add(NullotoVuoto(rs.Fields(0).Value), rs.Fields(1).Value, NullotoVuoto(rs.Fields(2).Value), Format(Nulloto0(rs.Fields(3).Value), "0.###"), Format(Nulloto0(rs.Fields(4).Value), SFormato))
            rs.MoveNext()
        Loop
        rs.Close()
        f.ShowDialog()
        f.Dispose()
        Chiave.Focus()
    End Sub

    Private Sub ListaEtichetteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListaEtichetteToolStripMenuItem.Click
        Dim aForm As frmarticoloscaricoetichette = New frmarticoloscaricoetichette
        aForm.ShowDialog()
        aForm.Dispose()
    End Sub


    ''' <summary>
    ''' Same F2 lookup as the customer code, for the agent field.
    ''' </summary>
    Private Sub codagente_KeyDown(sender As Object, e As KeyEventArgs) Handles codagente.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaAnagrafica(sender, "")
        End If
    End Sub

    Private Sub codagente_TextChanged(sender As Object, e As EventArgs) Handles codagente.TextChanged
        ' Unlike clienteattivo, which passes Nothing, the agent passes agente_desc as the
        ' description target.
        IdClienteModifica(sender, agente_desc)
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Using db As DBWelvovik = New DBWelvovik
            Cursor = Cursors.WaitCursor
            ' Reads the lines held in subtill 99 for this operation type and till, ordered by
            ' IdPos.
            Dim L = (From x In db.Venditas Where x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = 99 Order By x.IdPos).ToList
            For Each v In L
                ' The JSON round trip makes a new Vendita object that the context is not tracking.
                ' Setting IdPos to 0 keeps the copy from matching its source row, so it is written
                ' as a new line. The subtill-99 rows are left in place.
                Dim nv As Vendita = JsonConvert.DeserializeObject(Of Vendita)(JsonConvert.SerializeObject(v))
                nv.IdPos = 0
                If TipoOperazioneV_A = 1 Then
                    nv.SottoCassaN = Sottocassan
                Else
                    nv.SottoCassaN = SottocassaCn
                End If
                ' Each copy goes into the current subtill, chosen by operation type as elsewhere
                ' in the form.
                db.Venditas.AddOrUpdate(nv)
            Next
            db.SaveChanges()
            RiempiGrigliaVendite()
            Cursor = Cursors.Default
            MsgBox("Fatto", MsgBoxStyle.Information)
        End Using
    End Sub
    ''' <summary>
    ''' Price list, description and agent are reset first, so a code with no match leaves NPrezzo at
    ''' 1 and both fields empty.
    ''' </summary>
    Private Sub clienteattivo_TextChanged(sender As Object, e As EventArgs) Handles clienteattivo.TextChanged
        Dim rs As Recordset = New Recordset
        Try
            IdClienteModifica(sender, Nothing)

            NPrezzo.Text = "1"
            cliente_desc.Text = ""
            codagente.Text = ""
            rs.Open("select * from clienti where codice=" & CdblX(sender.text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rs.BOF Then
                ' Example: ragione X, listino 2, sconti 5 and 0 give "X (Listino:  2 Sc. 5+0)".
                ' With listino 0 the text is "X Sc. 5+0" and NPrezzo stays 1.
                cliente_desc.Text = rs.Fields("ragione").Value & IIf(rs.Fields("listino").Value <> 0, " (Listino:  " & rs.Fields("listino").Value, "") & " Sc. " & rs.Fields("sconto1").Value & "+" & rs.Fields("sconto2").Value & IIf(rs.Fields("listino").Value <> 0, ")", "")
                ' Setting codagente fires codagente_TextChanged, which refreshes agente_desc.
                codagente.Text = Nulloto0(rs.Fields("codagente").Value)
                If rs.Fields("listino").Value <> 0 Then
                    NPrezzo.Text = rs.Fields("listino").Value
                End If
            End If
            rs.Close()
            ' At most one row per operation type, till and subtill is kept. It is updated when
            ' present and inserted otherwise, so the active customer survives a reload of the
            ' till.
            rs.Open("select * from venditeclienteattivo where tipooperazione=" & TipoOperazioneV_A & " And  cassan=" & Cassan & " And sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            If Not rs.BOF Then
                Conn.Execute("update venditeclienteattivo set idcliente=" & RValuta(CdblX(clienteattivo.Text)) & " where tipooperazione=" & TipoOperazioneV_A & " And  cassan=" & Cassan & " And sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn))
            Else
                Conn.Execute("insert into venditeclienteattivo (tipooperazione,idcliente,cassan,sottocassan) values (" & TipoOperazioneV_A & "," & RValuta(CdblX(clienteattivo.Text)) & "," & Cassan & "," & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn) & ")")
            End If
            rs.Close()
        Catch ex As Exception
            ' On any failure the recordset is closed only if open, and the error is shown; fields
            ' already reset stay reset.
            If (rs.State And ObjectStateEnum.adStateOpen) <> 0 Then rs.Close()
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    Private Sub InPreventivoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InPreventivoToolStripMenuItem.Click, ToolStripMenuItem8.Click
        Dim rs As Recordset
        rs = New Recordset
        ' When richiedioperatore is set, the operator must be non-empty and equal to
        ' codiceoperatore followed by codiceoperatore2. For example, "12" and "34" require "1234".
        ' Otherwise focus moves to operatore and no document opens.
        If Parametri.Fields("richiedioperatore").Value Then
            If operatore.Text = "" Then
                operatore.Focus()
                Exit Sub
            End If
            rs.Open("select * from NomiUtenti where concat(codiceoperatore,codiceoperatore2)='" & Rp(operatore.Text) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If rs.BOF() Then
                operatore.Focus()
                rs.Close()
                Exit Sub
            End If
            rs.Close()
        End If

        Dim aForm As FrmOrdine = New FrmOrdine
        ' FrmOrdine gets a reference back to this form.
        aForm.myform = Me
        aForm.OperatoreIns.Text = operatore.Text
        ' Type 1 opens the document as type 3 and any other type as type 4; Inserisci in ordine
        ' always opens an order (type 4).
        If TipoOperazioneV_A = 1 And sender IsNot ToolStripMenuItem8 Then
            aForm.tipo.Text = 3
            aForm.dettaglioaprezziivaesclusa.Checked = Parametri.Fields("trattamentoivaadebito").Value
        Else
            aForm.tipo.Text = 4
            aForm.dettaglioaprezziivaesclusa.Checked = Parametri.Fields("trattamentoivaadebito").Value
        End If
        ' The customer is prefilled only when the active code is nonzero.
        If CdblX(clienteattivo.Text) <> 0 Then aForm.codcli.Text = clienteattivo.Text
        Chiave.Focus()
        aForm.ShowDialog()
        aForm.Dispose()
    End Sub


    Private Sub EliminaRigaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaRigaToolStripMenuItem.Click
        Using db As DBWelvovik = New DBWelvovik
            Dim aa As Vendita
            ' A cell edit still open is closed while its line exists: closed by the removal,
            ' CellEndEdit no longer finds the line and writes an empty one in vendite.
            griglia.EndEdit()
            ' Selecting any cell of a row selects the whole row for deletion. Each row is
            ' collected once, however many of its cells are selected.
            If griglia.SelectedCells.Count > 0 Then
                Cursor = Cursors.WaitCursor
                Dim l As New List(Of Vendita)
                Dim rws As New List(Of DataGridViewRow)
                For Each DataGridCell As DataGridViewCell In griglia.SelectedCells
                    If Not rws.Contains(DataGridCell.OwningRow) Then
                        rws.Add(DataGridCell.OwningRow)
                    End If
                Next
                For q = rws.Count - 1 To 0 Step -1
                    Dim row = rws(q)
                    Dim rigaVista As VenditaGrigliaViewModel = row.DataBoundItem
                    If Not IsNothing(rigaVista) Then
                        ' The entity is read before the delete so it can go on the clipboard; it
                        ' is added even when no row matched.
                        aa = (From x In db.Venditas Where x.IdPos = rigaVista.IdPos).FirstOrDefault
                        l.Add(aa)
                        Conn.Execute("delete  from vendite where idpos=" & Val(row.Cells("idpos").Value))
                        ' When the form edits a document's lines, the linked storico movement is
                        ' undone before being deleted. The amount applied is quantita × Segno ×
                        ' -1; for example, quantita 3 with Segno -1 puts 3 back.
                        If FlagDaModificaArticoliDocumento Then
                            Dim idfa As Long = Val(row.Cells("iddocumentofatturearticoli").Value)
                            Dim rs As New Recordset
                            Dim rs1 As New Recordset
                            rs1.Open("select * from storico where idfatturearticoli=" & idfa, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                            If Not rs1.BOF Then
                                rs.Open("select * from magazz where id=" & Nulloto0(rs1.Fields("idarticolo").Value), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                If Not rs.BOF Then
                                    ' Magazzino 0 skips the per-warehouse esistenza column, but
                                    ' the size quantity in magazztaglie is still corrected.
                                    If rs1.Fields("Magazzino").Value <> 0 Then
                                        Conn.Execute("update magazz set esistenza" & rs1.Fields("Magazzino").Value & "= esistenza" & rs1.Fields("Magazzino").Value & "+" & RValuta(rs1.Fields("quantita").Value * rs1.Fields("Segno").Value * (-1)) & " where id=" & Nulloto0(rs1.Fields("idarticolo").Value))
                                    End If
                                    Conn.Execute("update magazztaglie set quantita =quantita + " & RValuta(rs1.Fields("quantita").Value * rs1.Fields("Segno").Value * (-1)) & " where idarticolo=" & rs1.Fields("idarticolo").Value & " and taglia='" & Rp(rs1.Fields("taglia").Value) & "'")

                                End If
                                rs.Close()
                                rs1.Delete()
                                rs1.Close()
                            End If
                            ' The document line is deleted even when no storico row was found.
                            Conn.Execute("delete  from fatturearticoli where idpos=" & idfa)
                        End If
                    End If
                    myBindingSource.Remove(row.DataBoundItem)
                Next
                Clipboard.Clear()
                ' The clipboard is cleared first and then holds the removed lines as a JSON array.
                Clipboard.SetText(JsonConvert.SerializeObject(l))
                ' Totals are recomputed once, after all rows are removed.
                CalcolaVendite()
            End If
            Chiave.Focus()
            Cursor = Cursors.Default
        End Using
    End Sub
    Private Sub EliminaListaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaListaToolStripMenuItem.Click
        ' Disabled while document lines are being edited.
        If FlagDaModificaArticoliDocumento Then Exit Sub
        If MsgBox("Azzerare la lista?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            ' The order matters: the old subtill-99 rows are deleted first, then the current
            ' subtill's rows are moved to 99. Reversed, the lines just moved would be deleted.
            Conn.Execute("delete  from vendite where tipooperazione=" & TipoOperazioneV_A & "  and cassan=" & Cassan & " and sottocassan=99")
            If TipoOperazioneV_A = 1 Then
                Conn.Execute("update vendite set sottocassan=99 where tipooperazione=" & TipoOperazioneV_A & "  and cassan=" & Cassan & " and sottocassan=" & Sottocassan)
            Else
                Conn.Execute("update vendite set sottocassan=99 where tipooperazione=" & TipoOperazioneV_A & "  and cassan=" & Cassan & " and sottocassan=" & SottocassaCn)
            End If

            ' The boxes, grid, picture, price list and subtill colour are reset after the move.
            PulisciCaselleVendita()
            griglia.EndEdit()
            RiempiGrigliaVendite()
            PictureBox1.Visible = False
            NPrezzo.Text = 1
            coloreSottocassa()
        End If
    End Sub
    Private Sub EliminaTuttoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaTuttoToolStripMenuItem.Click
        ' Same action as Elimina lista, confirmation included.
        EliminaListaToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub SchedaAnagraficaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SchedaAnagraficaToolStripMenuItem.Click
        Dim rs As Recordset
        rs = New Recordset
        Dim rs1 = New Recordset
        ' The first cell holds idpos; lines with no positive idpos open nothing.
        If Val(griglia.CurrentRow.Cells(0).Value) > 0 Then
            rs.Open("select * from vendite where idpos=" & Val(griglia.CurrentRow.Cells(0).Value), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rs.BOF Then
                ' The article is found by id when the line has one, otherwise by its code.
                If Nulloto0(rs.Fields("idarticolo").Value) <> 0 Then
                    rs1.Open("select * from magazz where id=" & rs.Fields("idarticolo").Value, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Else
                    rs1.Open("select * from magazz where codice='" & Rp(rs.Fields("codice").Value) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                End If
                If Not rs1.BOF Then
                    Dim aForm As FrmArticolo = New FrmArticolo
                    ' The article card receives the active customer code.
                    aForm.myclienteattivo = CdblX(clienteattivo.Text)
                    aForm.id.Text = rs1.Fields("id").Value
                    aForm.ShowDialog()
                    aForm.Dispose()
                End If
                rs1.Close()
            End If
            rs.Close()
        End If
    End Sub

End Class
