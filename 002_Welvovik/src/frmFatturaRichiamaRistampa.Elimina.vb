' Deletes issued invoices and documents from this form's grid, and marks each grid row with its
' stock and payment status. btn_elimina_Click logs each deletion in accessioperazioni through
' EseguiComando, then removes the rows from fatturearticoli and fatturedati. In single deletion it
' also rolls back the numbering counter and asks about ledger entries and stock movements.
' ControlloScarico reads the Entity Framework context and the passed Fattura list to fill the
' scarico and Incasso columns. Everything goes through the shared ADODB connection Conn.
Imports System.Data.Entity
Imports System.Data.SqlClient
Imports ADODB
Imports It.FattureInCloud.Sdk.Client
Imports It.FattureInCloud.Sdk.Model
Imports Welvovik.Welvovik0

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes two paths. With several rows selected it deletes only document lines and headers. With
    ''' one row it also handles the counter, client and agent ledgers, accounting entries and stock
    ''' history.
    ''' </summary>
    Private Sub btn_elimina_Click(sender As System.Object, e As System.EventArgs)

        Dim db As New Welvovik.Welvovik0.DBWelvovik
        Dim rs As Recordset = New RecordsetClass
        Dim rs3 As Recordset = New RecordsetClass
        Dim rs2 As Recordset = New RecordsetClass
        Dim rs4 As Recordset = New RecordsetClass
        Dim rs5 As Recordset = New RecordsetClass
        Dim rs6 As Recordset = New RecordsetClass
        Dim iddoc As Long = 0
        ' The selected rows are copied first, because removing rows from griglia during the loop
        ' changes SelectedRows.
        Dim listariga As List(Of DataGridViewRow) = New List(Of DataGridViewRow)
        For Each riga As DataGridViewRow In griglia.SelectedRows
            listariga.Add(riga)
        Next

        ' In the multi-row path, rows whose first cell is not above zero are skipped. Counters,
        ' ledgers, accounting and storico are left untouched.
        If griglia.SelectedRows.Count > 1 Then
            If MsgBox("Attenzione, più documenti selezionati. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            For i = 0 To listariga.Count - 1
                iddoc = listariga(i).Cells(0).Value
                If iddoc > 0 Then
                    'inserimento accesso operazione
                    Dim idacc As Long = RecordVuotoMysql("accessioperazioni", Conn, "id", 0)
                    ' RecordVuotoMysql supplies the id of the accessioperazioni row. The user and
                    ' the recipient text are bound as ? parameters, in that order.
                    EseguiComando("update  accessioperazioni set data=now(),utente=?,tipooperazione='Eliminazione documento emesso',destinatario=? where id=" & idacc,
                                  nomeutente & " " & Cassan,
                                  listariga(i).Cells("intestazione").Value.ToString & " " & Convert.ToString(listariga(i).Cells("tipodocumento").Value) & " " & listariga(i).Cells("datadoc").Value & " " & Convert.ToString(listariga(i).Cells("numdoc").Value))

                    'cancella righe griglia
                    griglia.Rows.Remove(listariga(i))

                    ' Lines are deleted before the header. Both are keyed by the same id,
                    ' numrecdati for lines and idnumber for headers.
                    Conn.Execute("delete  from fatturearticoli where numrecdati=" & iddoc)
                    Conn.Execute("delete  from fatturedati where idnumber=" & iddoc)
                End If
            Next
            MsgBox("Operazione completata", MsgBoxStyle.Information)
        Else

            ' Only the first copied row is used here, even when the single selection came from
            ' CurrentRow.
            iddoc = listariga(0).Cells(0).Value
            If iddoc > 0 Then
                ' When chkdocumentiricevuti holds, no deletion happens here. Instead the
                ' received-document form opens modally on the current row's id, and the method
                ' returns before the final message.
                If chkdocumentiricevuti Then

                    Dim frm = New frmfatturericevutemodifica()
                    frm.myform = Me
                    frm.Id.Text = CdblX(griglia.CurrentRow.Cells(0).Value)
                    frm.ShowDialog()
                    frm.Dispose()
                    Exit Sub
                Else
                    ' The header record supplies the confirmation text, the log text, the type and
                    ' letter for the counter, and the number to compare.
                    rs.Open("select * from fatturedati where idnumber=" & iddoc, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                    If MsgBox("Eliminare il documento " & rs.Fields("Dizione").Value & " n. " & rs.Fields("NumDoc").Value & " del " & rs.Fields("DataDoc").Value & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then

                        'inserimento accesso operazione
                        Dim idacc As Long = RecordVuotoMysql("accessioperazioni", Conn, "id", 0)
                        EseguiComando("update  accessioperazioni set data=now(),utente=?,tipooperazione='Eliminazione documento emesso',destinatario=? where id=" & idacc,
                                      nomeutente & " " & Cassan,
                                      Convert.ToString(listariga(0).Cells("tipodocumento").Value) & " " & rs.Fields("codcliente").Value.ToString & " " & listariga(0).Cells("datadoc").Value & " " & Convert.ToString(listariga(0).Cells("numdoc").Value))

                        Dim tipodoc = rs.Fields("TipoDocumento").Value
                        ' With unique invoice numbering, IMMEDIATA documents use the DIFFERITA
                        ' counter. The lookup then finds the shared sequence.
                        If tipodoc = "IMMEDIATA" And Parametri.Fields("NumerazioneFattureunica").Value Then
                            tipodoc = "DIFFERITA"
                        End If
                        ' Matches a counter for this type and letter that is either general
                        ' (magazzino 0) or belongs to MagazzinoMain. Only the first matching row
                        ' is checked below.
                        rs6.Open("select * from progressivi1 where tipo='" & Rp(Convert.ToString(tipodoc)) & "' and lettera='" & Rp(Convert.ToString(rs.Fields("lettera").Value)) & "' and (magazzino=0 or magazzino=" & MagazzinoMain & ")", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                        If rs6.BOF = False Then
                            ' The counter goes back only when the deleted document carries the
                            ' last issued number. With a counter of 57, deleting 57 sets it to 56,
                            ' while deleting 55 leaves it at 57.
                            If rs6.Fields("numero").Value = rs.Fields("NumDoc").Value Then
                                rs6.Fields("numero").Value -= 1
                                rs6.Update()
                                MsgBox("Decremento progressivo effettuato", MsgBoxStyle.Information)
                            End If
                        End If
                        rs6.Close()

                        Dim f As FatturaViewModel
                        ' The bound view model is removed from fatturas, not from the grid rows.
                        ' Refresh then redraws the grid from the list.
                        f = griglia.SelectedRows(0).DataBoundItem
                        fatturas.Remove(f)
                        griglia.Refresh()

                        '-----partite clienti

                        rs4.Open("select * from partitarioclienti where iddocumento=" & iddoc, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)


                        If rs4.BOF = False Then
                            If MsgBox("Ci sono partite in partitario clienti riferite a questo documento. Eliminarli?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                ' Payments are deleted through the join before their parent
                                ' entries, while the iddocumento link still exists to find them.
                                Conn.Execute("delete partitarioclientipag.* from partitarioclientipag inner join partitarioclienti on partitarioclienti.idnum=partitarioclientipag.idpartita where iddocumento=" & iddoc)
                                Conn.Execute("delete  from partitarioclienti where iddocumento=" & iddoc)
                            End If
                        End If
                        rs4.Close()

                        '-----partite agenti

                        rs4.Open("select * from partitarioagenti where iddocumento=" & iddoc, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)


                        If rs4.BOF = False Then
                            If MsgBox("Ci sono partite in partitario agenti riferite a questo documento. Eliminarli?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                                Conn.Execute("delete  from partitarioagenti where iddocumento=" & iddoc)
                            End If
                        End If
                        rs4.Close()

                        'elimina fattura articoli
                        Conn.Execute("delete  from fatturearticoli where numrecdati=" & iddoc)
                        Conn.Execute("delete  from fatturedati where idnumber=" & iddoc)
                        ' The accounting entry details are removed first, through the join on
                        ' idfatturazione. The entries themselves go in the next statement, which
                        ' would otherwise leave the details without their parent.
                        Conn.Execute("delete contregistrazionidett   from contregistrazionidett left join contregistrazioni on contregistrazioni.id=contregistrazionidett.idregistrazione where idfatturazione=" & iddoc)
                        Conn.Execute("delete  from contregistrazioni where idfatturazione=" & iddoc)
                        ' Stock history rows linked to the invoice. If the user declines, they
                        ' stay, but customer data can be cleared from them.
                        rs5.Open("select * from storico where idnumberfattura=" & iddoc, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                        If rs5.BOF = False Then
                            If MsgBox("Eliminare i movimenti di magazzinocollegati al documento da eliminare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                                Do Until rs5.EOF
                                    rs3.Open("select * from magazz where id=" & Nulloto0(rs5.Fields("idarticolo").Value), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                    If rs3.BOF = False Then
                                        If rs5.Fields("Magazzino").Value <> 0 Then
                                            ' Each movement is reversed on the column for its
                                            ' warehouse, esistenzaN. Quantity 3 with Segno -1 adds
                                            ' 3 × -1 × -1 = +3. Rows with Magazzino 0, or whose
                                            ' article is no longer in magazz, are deleted without
                                            ' any stock change.
                                            Conn.Execute("update magazz set esistenza" & rs5.Fields("Magazzino").Value & "= esistenza" & rs5.Fields("Magazzino").Value & "+" & RValuta(rs5.Fields("quantita").Value * rs5.Fields("Segno").Value * -1) & " where id=" & Nulloto0(rs5.Fields("idarticolo").Value))

                                            ' The same reversed quantity is applied to the size
                                            ' row whose taglia matches the movement. The size is
                                            ' bound as a parameter.
                                            EseguiComando("update magazztaglie set quantita=quantita+ " & RValuta(rs5.Fields("quantita").Value * rs5.Fields("Segno").Value * -1) & " where idarticolo=" & Nulloto0(rs5.Fields("idarticolo").Value) & " and taglia=?", rs5.Fields("taglia").Value.ToString)
                                        End If
                                    End If
                                    rs3.Close()
                                    ' The current storico record is deleted through the open
                                    ' recordset, then the cursor moves on until EOF.
                                    rs5.Delete(1)
                                    rs5.MoveNext()
                                Loop
                            Else
                                ' Only when the setting asks for it, the kept movements are cut
                                ' loose from the deleted document and its customer.
                                If ParametriObjB.EliminaDatiClienteDopoEliminaDocumento Then
                                    Conn.Execute("Update storico set tipodocumento='', datadoc=null, numerodoc='', codclifor=0 where idnumberfattura=" & iddoc)
                                End If

                            End If
                        End If

                        rs5.Close()

                    End If
                    rs.Close()
                End If
            End If
            ' Reached after the single-row branch whenever it did not exit early, including when
            ' the user answered No.
            MsgBox("Operazione completata", MsgBoxStyle.Information)
        End If

    End Sub
    ''' <summary>
    ''' The grid's last row works as a totals row for Incasso. The progress bar advances one step
    ''' per grid row. Any exception ends the pass silently, for example a row with no matching
    ''' Fattura. The remaining rows and the total are then left unset.
    ''' </summary>
    Private Sub ControlloScarico(ByVal fatturas As List(Of Fattura))
        Dim db As New Welvovik.Welvovik0.DBWelvovik

        Dim Incasso As Decimal = 0

        Try
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = griglia.Rows.Count
            For Each item As DataGridViewRow In griglia.Rows
                ProgressBar1.Value += 1
                Dim idnumber As Integer = CdblX(item.Cells("idnumber").Value)

                ' An Integer condition is True for any non-zero id, so rows whose id converts to 0
                ' are skipped.
                If idnumber Then
                    Dim largo = db.Storicos.Any(Function(x) x.IdNumberFattura = idnumber)

                    If largo Then
                        ' SI means at least one storico row references the invoice.
                        item.Cells("scarico").Value = "SI"
                    End If
                    Dim fattura = fatturas.Where(Function(x) x.IdNumber = idnumber).FirstOrDefault
                    If fattura.Modificato Then
                        ' The M suffix is added after SI, or after whatever the cell already held.
                        item.Cells("scarico").Value = item.Cells("scarico").Value & " M"
                    End If

                    ' Adds up the importo of every payment across all ledger entries of the
                    ' invoice. An invoice without payments gives 0.
                    Dim incassato = fattura.Partitarios.SelectMany(Function(t) t.PartitarioPags).Sum(Function(t2) t2.importo)
                    item.Cells("Incasso").Value = incassato.Value.ToString("F2")
                    Incasso += incassato.Value


                End If

            Next
            ' Writes the running sum of all rows into the last row, overwriting whatever that row
            ' held.
            griglia.Rows(griglia.Rows.Count - 1).Cells("Incasso").Value = Incasso.ToString("F2")
        Catch ex As Exception

        End Try


    End Sub


    Private Sub frmRichiamaRistampa_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saves the currently chosen document type into the parametriperpc row for
        ' IdentificativoPc.
        EseguiComando("update parametriperpc Set tipodocumentorichiamo=? where identificativopc=" & IdentificativoPc, tipodocumento.Text)
    End Sub

    ''' <summary>
    ''' Runs sql on Conn. Each value binds, in order, to one ? placeholder as an input Unicode
    ''' string, and Nothing is sent as an empty string.
    ''' </summary>
    Private Sub EseguiComando(ByVal sql As String, ParamArray valori() As String)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = sql
        For Each valore As String In valori
            Dim testo As String = If(valore, "")
            ' The declared size is the text length, but at least 1, so an empty string still gets
            ' a nonzero size.
            cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, testo.Length), testo))
        Next
        cmd.Execute()
    End Sub

End Class
