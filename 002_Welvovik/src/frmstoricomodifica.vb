''' <summary>
''' Edits or deletes one storico row, keyed by idnum, while keeping stock in step. It adjusts the
''' per-warehouse esistenza columns of magazz and the per-taglia quantita of magazztaglie by first
''' reversing the row's stored quantita times Segno and then applying any new amount. Typing a
''' nonzero id into idstorico fills the controls from the row. The Ok and delete buttons then act on
''' that row and on the row named by its idstoricocollegato column. Afterwards they update the
''' StoricoViewModel list behind Myform's grid, so Myform must be set and a grid row selected before
''' either button is used.
''' </summary>
Public Class frmstoricomodifica
    ''' <summary>
    ''' Set by the caller: delete and Ok read the first selected row of its griglia and change
    ''' _entityStoricos through it.
    ''' </summary>
    Public Myform As FrmElenco
    ''' <summary>
    ''' Table name given to LeggiCampiToFormMySql and ScriviCampiDaFormMySql and used in the reload
    ''' query of btn_ok_Click.
    ''' </summary>
    Dim mytabella As String = "storico"
    Private Sub costototale_TextChanged(sender As Object, e As EventArgs) Handles prezzou.TextChanged

    End Sub

    Private Sub idstorico_Click(sender As Object, e As EventArgs) Handles idstorico.Click

    End Sub

    Private Sub idstorico_TextChanged(sender As Object, e As EventArgs) Handles idstorico.TextChanged
        Dim myrs As New ADODB.Recordset

        ' Val gives 0 for empty or non-numeric text, so clearing idstorico (as Button2_Click does)
        ' passes nothing to LeggiCampiToFormMySql; any nonzero id is passed with key column idnum.
        If Val(idstorico.Text) <> 0 Then
            Call LeggiCampiToFormMySql(mytabella, Conn, Me, "idnum", CdblX(idstorico.Text))
        End If

    End Sub

    Private Sub btn_elimina_Click(sender As Object, e As EventArgs) Handles btn_elimina.Click
        ' Permission gate: the handler goes on when TipoUtente is 1 or the 12th character of
        ' glchiaveutente is not "0". Mid returns "" for a shorter key, so such a key also passes;
        ' otherwise it returns with no message.
        If TipoUtente <> 1 And Mid(glchiaveutente, 12, 1) = "0" Then Exit Sub
        Dim myrs As New ADODB.Recordset
        Dim myrsa As New ADODB.Recordset
        Dim myrsm As New ADODB.Recordset
        Dim recset As New ADODB.Recordset
        Dim n As Double
        Dim ris As MsgBoxResult
        Dim idcollegato As Long = 0

        ris = MsgBox("Sei sicuro di voler eliminare la riga corrente?", vbQuestion + vbYesNo)
        If ris = MsgBoxResult.Yes Then
            n = CdblX(idstorico.Text)

            myrs.Open("select * from storico where idnum=" & n, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' Read before the Delete below, since the linked id cannot be taken from the record
            ' once it is gone.
            idcollegato = Convert.ToInt64(Nulloto0(myrs.Fields("idstoricocollegato").Value))
            ' With EliminaSenzaReintegro checked, the row is deleted and no stock column is
            ' touched.
            If EliminaSenzaReintegro.Checked = False Then
                myrsa.Open("select * from magazz where id=" & Nulloto0(myrs.Fields("idarticolo").Value), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If myrsa.BOF = False Then
                    ' A Magazzino of 0 means there is no esistenza column to reverse, so both
                    ' updates are skipped.
                    If (Nulloto0(myrs.Fields("Magazzino").Value)) <> 0 Then
                        ' Reversal of the stored movement: with Magazzino 3, quantita 5 and Segno
                        ' 1, the SQL adds RValuta(-5) to esistenza3. With Segno -1 it adds 5 back.
                        Conn.Execute("update magazz set esistenza" & myrs.Fields("Magazzino").Value & "=esistenza" & myrs.Fields("Magazzino").Value & "+" & RValuta(myrs.Fields("quantita").Value * myrs.Fields("Segno").Value * -1) & " where id=" & Nulloto0(myrs.Fields("idarticolo").Value))
                        ' The same reversed amount goes to the magazztaglie row for this article
                        ' and taglia; if no such row exists, the update changes nothing.
                        Conn.Execute("update magazztaglie set quantita=quantita + " & RValuta(myrs.Fields("quantita").Value * myrs.Fields("Segno").Value * -1) & " where idarticolo=" & Nulloto0(myrs.Fields("idarticolo").Value) & " and taglia='" & Rp(myrs.Fields("taglia").Value.ToString) & "'")
                    End If
                End If
                myrsa.Close()


            End If
            ' On this optimistic-lock recordset the Delete is sent at once, before the linked row
            ' is looked at.
            myrs.Delete()
            myrs.Close()
            ' The recordset is reused for the linked row; when no row has idnum equal to
            ' idcollegato, BOF is true and this whole step is skipped.
            myrs.Open("select * from storico where idnum=" & idcollegato, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If myrs.BOF = False Then
                ' The linked row is removed only on a second confirmation, with the same reversal
                ' rule and the same EliminaSenzaReintegro choice as the main row.
                If MsgBox("Esistente movimento di magazzino collegato. Eliminarlo?", vbQuestion + vbYesNo) = MsgBoxResult.Yes Then
                    If EliminaSenzaReintegro.Checked = False Then
                        myrsa.Open("select * from magazz where id=" & Nulloto0(myrs.Fields("idarticolo").Value), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If myrsa.BOF = False Then
                            If myrs.Fields("Magazzino").Value <> 0 Then
                                Conn.Execute("update magazz set esistenza" & myrs.Fields("Magazzino").Value & "=esistenza" & myrs.Fields("Magazzino").Value & "+" & RValuta(myrs.Fields("quantita").Value * myrs.Fields("Segno").Value * -1) & " where id=" & Nulloto0(myrs.Fields("idarticolo").Value))
                                Conn.Execute("update magazztaglie set quantita=quantita + " & RValuta(myrs.Fields("quantita").Value * myrs.Fields("Segno").Value * -1) & " where idarticolo=" & Nulloto0(myrs.Fields("idarticolo").Value) & " and taglia='" & Rp(myrs.Fields("taglia").Value) & "'")
                            End If
                        End If
                        myrsa.Close()
                    End If
                    myrs.Delete()
                End If
            End If
            myrs.Close()

            ' Assumes at least one selected grid row; its bound item is the one deleted above.
            Dim o As Welvovik0.StoricoViewModel = Me.Myform.griglia.SelectedRows(0).DataBoundItem
            Me.Myform._entityStoricos.Remove(o)

            ' Looks for the first grid row whose IdNum cell equals idcollegato and removes its
            ' bound item. Any exception in the search is swallowed so the form still closes.
            Try
                For i = 0 To Myform.griglia.RowCount - 1
                    If Myform.griglia.Rows(i).Cells("IdNum").Value = idcollegato Then
                        Dim z As Welvovik0.StoricoViewModel = Me.Myform.griglia.Rows(i).DataBoundItem
                        Me.Myform._entityStoricos.Remove(z)
                        Exit For
                    End If
                Next
            Catch ex As Exception

            End Try

            Me.Close()

        End If
    End Sub

    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click
        ' Same permission gate as the delete button.
        If TipoUtente <> 1 And Mid(glchiaveutente, 12, 1) = "0" Then Exit Sub
        Dim myrs As New ADODB.Recordset
        Dim myrsT As New ADODB.Recordset
        Dim myrsm As New ADODB.Recordset
        Dim recset As New ADODB.Recordset
        Dim myrsartsegna As New ADODB.Recordset
        Dim idmovimento As Long = 0
        Dim nometabella As String
        Dim id As Long()
        ' Rebuilt from tipomov on each pass: magazzino1/segno1 apply to the edited row and
        ' magazzino2/segno2 to its linked row.
        Dim recordmovimento As CausaleMovimento

        ' Only slots 1 to 3 are used. id(1) is the edited row, id(2) receives its
        ' idstoricocollegato on pass 1, and id(3) receives the linked row's own link on pass 2.
        ReDim id(3)
        Dim js As Integer

        id(1) = CdblX(idstorico.Text)

        ' Pass 1 handles the edited row and pass 2 the linked row. When id(2) matches no row, pass
        ' 2 only closes the recordset.
        For js = 1 To 2
            myrs.Open("select * from storico where idnum=" & id(js), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If myrs.BOF = False Then
                recordmovimento = New CausaleMovimento(CdblX(tipomov.Text))

                id(js + 1) = Convert.ToInt64(Nulloto0(myrs("IDSTORICOCOLLEGATO").value))

                myrsm.Open("select * from magazz where id=" & myrs.Fields("idarticolo").Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If myrsm.BOF = False Then
                    '     RICALCOLO DI TUTTO IN STORICO
                    If myrs("Magazzino").Value <> 0 Then
                        Dim stringainsert As String = ""
                        ' SET clauses are gathered, each with a leading comma that Substring(1)
                        ' strips before the UPDATE. Example: stored Magazzino 1, quantita 4, Segno
                        ' -1, new magazzino1 2, segno1 -1 and quantita.Text 6 give ",esistenza1 =
                        ' esistenza1 + (4),esistenza2 = esistenza2 + (-6)", each number formatted
                        ' by RValuta.
                        stringainsert &= ",esistenza" & myrs("Magazzino").Value & " = esistenza" & myrs("Magazzino").Value & " + (" & RValuta(myrs("quantita").Value * myrs("Segno").Value * -1) & ")"
                        ' The new amount always comes from quantita.Text; only the warehouse and
                        ' sign depend on which side of the causale the pass uses.
                        If js = 1 Then
                            If recordmovimento.magazzino1 <> 0 Then
                                stringainsert = stringainsert + ",esistenza" & recordmovimento.magazzino1 & " = esistenza" & recordmovimento.magazzino1 & " + (" & RValuta(CdblX(quantita.Text) * recordmovimento.segno1) & ")"
                            End If
                        Else
                            If recordmovimento.magazzino2 <> 0 Then
                                stringainsert = stringainsert + ",esistenza" & recordmovimento.magazzino2 & " = esistenza" & recordmovimento.magazzino2 & " + (" & RValuta(CdblX(quantita.Text) * recordmovimento.segno2) & ")"
                            End If
                        End If

                        ' The old quantity for the row's size is reversed first, and then the new
                        ' quantity is added with the sign of the chosen causale.
                        Conn.Execute("update magazztaglie set quantita=quantita + " & RValuta(myrs.Fields("quantita").Value * myrs("Segno").Value * -1) & " where idarticolo=" & Nulloto0(myrs.Fields("idarticolo").Value) & " and taglia='" & Rp(myrs.Fields("taglia").Value.ToString) & "'")

                        ' The new amount uses the stored taglia and article, so a change of
                        ' article or size typed into the form does not move size stock.
                        Conn.Execute("update magazztaglie set quantita=quantita + " & RValuta(CdblX(quantita.Text) * If(js = 1, recordmovimento.segno1, recordmovimento.segno2)) & " where idarticolo=" & Nulloto0(myrs.Fields("idarticolo").Value) & " and taglia='" & Rp(myrs.Fields("taglia").Value.ToString) & "'")

                        ' Only for rows whose tipomov equals IdCausaleAcquistoMain, and only when
                        ' the NonAggiornareAnagraficadacarico parameter is 0, can the article's
                        ' costo change.
                        If (myrs.Fields("tipomov").Value = IdCausaleAcquistoMain) And (Parametri.Fields("NonAggiornareAnagraficadacarico").Value = 0) Then
                            'ultimo record su magazziom
                            myrsartsegna.Open("select * from storico where tipomov=2 and idarticolo=" & myrs.Fields("idarticolo").Value & " order by data desc,idnum desc", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            ' The query returns the newest tipomov=2 row first, ordered by data
                            ' and then idnum. costo is set from costou only when that row is the
                            ' one being edited, so editing an older one leaves costo alone.
                            If myrsartsegna.BOF = False Then
                                If myrsartsegna.Fields("idnum").Value = myrs.Fields("idnum").Value Then
                                    stringainsert = stringainsert + ",costo = " + RValuta(CdblX(costou.Text))
                                End If
                            End If
                            myrsartsegna.Close()
                        End If

                        ' One UPDATE applies the reversal, the new movement and any costo change
                        ' to the article's magazz row.
                        Conn.Execute("update magazz set " & stringainsert.Substring(1) & " where id=" & myrsm.Fields("id").Value)
                    End If
                End If
                myrsm.Close()
                myrs.Close()

                nometabella = "select * from " & mytabella & " where idnum=" & id(js)
                ' Reopened after the stock updates so the fields are written only when the row
                ' still exists.
                myrsT.Open(nometabella, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                If myrsT.BOF = False Then
                    ' Called on both passes with the same form, so the linked row gets the form's
                    ' values too, under its own idnum.
                    Call ScriviCampiDaFormMySql(mytabella, Conn, Me, "idnum", id(js))

                    ' segno and magazzino are stored from the causale because a later edit or
                    ' delete reverses stock from exactly these two columns.
                    If js = 1 Then
                        Conn.Execute("update storico set segno=" & recordmovimento.segno1 & " where idnum=" & myrsT.Fields("idnum").Value)
                        Conn.Execute("update storico set magazzino=" & recordmovimento.magazzino1 & " where idnum=" & myrsT.Fields("idnum").Value)
                    Else
                        Conn.Execute("update storico set segno=" & recordmovimento.segno2 & " where idnum=" & myrsT.Fields("idnum").Value)
                        Conn.Execute("update storico set magazzino=" & recordmovimento.magazzino2 & " where idnum=" & myrsT.Fields("idnum").Value)
                    End If


                    ' When the causale typed is 2, every tipomov=1 row of this article dated on or
                    ' after the form's data gets costou recomputed by CostoFifo from its own
                    ' quantity and date.
                    If tipomov.Text = "2" Then 'RICALCOLO SE MODIFICO TIPO MOV=CARICO
                        myrsartsegna.Open("select * from storico where tipomov=1 and idarticolo=" & myrsT.Fields("idarticolo").Value & " and data>=" & str_to_date(data.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        Dim costoCalcolato As Decimal
                        While myrsartsegna.EOF = False
                            costoCalcolato = CostoFifo(myrsartsegna.Fields("idarticolo").Value, myrsartsegna.Fields("quantita").Value, myrsartsegna.Fields("data").Value)
                            Conn.Execute("update storico set costou= " & RValuta(costoCalcolato) & " where idnum=" & myrsartsegna.Fields("idnum").Value)
                            myrsartsegna.MoveNext()
                        End While
                        myrsartsegna.Close()
                    End If

                    myrsT.Close()
                End If

                Dim y As Welvovik0.StoricoViewModel
                ' Runs on both passes, writing the same form values into the item of the selected
                ' grid row and reassigning it at its index in _entityStoricos.
                If IsNothing(Myform) = False Then
                    y = Me.Myform.griglia.SelectedRows(0).DataBoundItem
                    Dim index As Integer = Myform._entityStoricos.IndexOf(y)

                    y.TipoMov = CdblX(tipomov.Text)
                    y.Quantità = quantita.Text
                    y.CostoU = CdblX(costou.Text)
                    y.PrezzoU = CdblX(prezzou.Text)

                    Me.Myform._entityStoricos(index) = y
                End If
            Else
                myrs.Close()
            End If
        Next

        ' Myform is used here without the IsNothing check made above.
        Me.Myform.griglia.Refresh()
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim myrs As New ADODB.Recordset


        ' The article form opens only if idarticolo names an existing magazz row.
        myrs.Open("SELECT * FROM MAGAZZ WHERE ID=" & CdblX(idarticolo.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If myrs.BOF = False Then
            Dim frm As New FrmArticolo
            frm.id.Text = CdblX(idarticolo.Text)
            frm.ShowDialog()
            frm.Dispose()
        End If
        myrs.Close()
    End Sub

    Private Sub idanagrafica_TextChanged(sender As Object, e As EventArgs) Handles codclifor.TextChanged
        ' Passes the sender and the ragioneCli label to IdClienteModifica.
        IdClienteModifica(sender, ragioneCli)
    End Sub

    Private Sub codmovimento_KeyDown(sender As Object, e As KeyEventArgs) Handles tipomov.KeyDown
        ' F2 opens the movement-causale lookup for tipomov.
        If e.KeyCode = Keys.F2 Then
            Call TabellaCausaliMovimenti(sender)
        End If
    End Sub

    Private Sub codmovimento_TextChanged(sender As Object, e As EventArgs) Handles tipomov.TextChanged
        Dim myrs As New ADODB.Recordset

        ' Shows the causale description, or blanks it when the id matches no row.
        myrs.Open("select * from cAUSALImovimenti where id=" & CdblX(tipomov.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If myrs.BOF = False Then
            DescrizioneMovimento.Text = myrs.Fields("Descrizione").Value
        Else
            DescrizioneMovimento.Text = ""
        End If
        myrs.Close()
    End Sub

    Private Sub tipodocumento_KeyDown(sender As Object, e As KeyEventArgs) Handles tipodocumento.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 opens the distinct-value lookup over storico for this field.
            Call TabellaDistinct(sender, "storico", "", True, "", "")
        End If
    End Sub

    Private Sub tipodocumento_TextChanged(sender As Object, e As EventArgs) Handles tipodocumento.TextChanged

    End Sub

    Private Sub um_KeyDown(sender As Object, e As KeyEventArgs) Handles um.KeyDown
        ' Same storico distinct lookup, for the um field.
        If e.KeyCode = Keys.F2 Then
            Call TabellaDistinct(sender, "storico", "", True, "", "")
        End If
    End Sub

    Private Sub um_TextChanged(sender As Object, e As EventArgs) Handles um.TextChanged

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim myrs As New ADODB.Recordset
        Dim myrss As New ADODB.Recordset
        Dim id As Long = 0
        Dim descrizioneArticolo As String = ""
        Dim umArticolo As String = ""

        ' imposto l'articolo storico
        myrs.Open("select * from magazz where codice='" & Rp(nuovocodice.Text) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' The new code must exist in magazz before anything is changed.
        If myrs.BOF = True Then
            MsgBox("Codice articolo inesistente", vbExclamation)
            myrs.Close()
        Else
            myrs.Close()

            id = 0
            descrizioneArticolo = ""
            umArticolo = ""
            myrss.Open("select * from storico where idnum=" & CdblX(idstorico.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            If myrss.BOF = False Then
                ' The stored movement is reversed on the old article, found by CODICE. With
                ' Magazzino 2, quantita 3 and Segno 1, that article's esistenza2 drops by 3.
                myrs.Open("select * from magazz where codice='" & Rp(CODICE.Text) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If myrs.BOF = False Then
                    If (myrss.Fields("Magazzino").Value) <> 0 Then
                        myrs.Fields("esistenza" & myrss.Fields("Magazzino").Value).Value = myrs.Fields("esistenza" & myrss.Fields("Magazzino").Value).Value + (myrss.Fields("quantita").Value * myrss.Fields("Segno").Value * -1)
                        myrs.Update()
                    End If
                End If
                myrs.Close()

                ' The same movement is applied forward on the new article; only the esistenza
                ' column changes here.
                myrs.Open("select * from magazz where codice='" & Rp(nuovocodice.Text) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If myrs.BOF = False Then
                    If (myrss.Fields("Magazzino").Value) <> 0 Then
                        myrs.Fields("esistenza" & myrss.Fields("Magazzino").Value).Value = myrs.Fields("esistenza" & myrss.Fields("Magazzino").Value).Value + (myrss.Fields("quantita").Value * myrss.Fields("Segno").Value)
                        myrs.Update()
                    End If
                    ' If the new code is no longer found, the row is repointed to id 0 with empty
                    ' description and um.
                    id = myrs.Fields("id").Value
                    descrizioneArticolo = myrs.Fields("descrizione").Value
                    umArticolo = myrs.Fields("um1").Value
                End If
                myrs.Close()

                ' Repoints the storico row itself to the new article.
                myrss.Fields("idarticolo").Value = id
                myrss.Fields("codice").Value = nuovocodice.Text
                myrss.Fields("descrizione").Value = descrizioneArticolo
                myrss.Fields("um").Value = umArticolo
                myrss.Update()
            End If
            myrss.Close()

            MsgBox("Campio codice completatao", MsgBoxStyle.Information)
            ' Clearing idstorico makes its TextChanged do nothing, puliscicampi then clears the
            ' controls, and restoring the id reloads the updated row.
            Dim varstorico As String = idstorico.Text
            idstorico.Text = ""
            Call puliscicampi(Me)
            idstorico.Text = varstorico
        End If

    End Sub

    Private Sub idarticolo_Click(sender As Object, e As EventArgs) Handles idarticolo.Click

    End Sub

    Private Sub nuovocodice_KeyDown(sender As Object, e As KeyEventArgs) Handles nuovocodice.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 opens the article lookup to fill the new code.
            Call TabellaArticoli(sender)
        End If
    End Sub

    Private Sub nuovocodice_TextChanged(sender As Object, e As EventArgs) Handles nuovocodice.TextChanged

    End Sub

    Private Sub dittatrasportatrice_KeyDown(sender As Object, e As KeyEventArgs) Handles dittatrasportatrice.KeyDown
        If e.KeyCode = Keys.F2 Then
            Call TabellaDistinct(sender, "storico", "", True, "", "")
        End If
    End Sub

    Private Sub dittatrasportatrice_TextChanged(sender As Object, e As EventArgs) Handles dittatrasportatrice.TextChanged

    End Sub

    Private Sub codfornitoreda_TextChanged(sender As Object, e As EventArgs) Handles codfornitoreda.TextChanged
        ' Passes the sender and Label20 to IdClienteModifica.
        IdClienteModifica(sender, Label20)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Opens the invoice detail for the number in IdNumberFattura.
        Call VisualizzaDettaglioFattura(CdblX(IdNumberFattura.Text))
    End Sub

    Private Sub frmstoricomodifica_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
