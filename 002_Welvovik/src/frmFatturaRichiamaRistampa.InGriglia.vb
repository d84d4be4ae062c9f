' Copies the invoices or delivery notes selected in the grid into the sales list (vendite) of the
' current till and sub-till when the add button is clicked. The button's Tag gives the operation
' type. That type also decides whether Module1's Sottocassan or SottocassaCn is the sub-till that
' is read and updated. With grigliavuota ticked, the first empty sub-till from 1 to 50 is chosen
' first. For each selected document, its article lines become new sales rows, a DDT also gets a
' reference line, its fatturato flag is written, and its customer becomes the active customer for
' the sub-till.
Imports ADODB

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    'AGGIUNGI IN LISTA
    Private Sub btn_ingriglia_Click(sender As Object, e As EventArgs)
        ' Without a selection there is nothing to copy, and no recordset has been opened yet.
        If griglia.SelectedRows.Count = 0 Then
            Exit Sub
        End If
        Dim rs As New ADODB.Recordset
        Dim rsf As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim Tipo As Integer
        ' Type 1 selects Sottocassan and any other value selects SottocassaCn, everywhere in this
        ' method.
        Tipo = CType(sender, Windows.Forms.Button).Tag
        If (grigliavuota.Checked = False) Then
            rs.Open("select * from vendite where tipooperazione=" & Tipo & " and cassan=" & Module1.Cassan & " and sottocassan=" & IIf(Tipo = 1, Module1.Sottocassan, Module1.SottocassaCn) & " order by idpos", Module1.Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        Else
            ' The first sub-till with no rows (BOF on open) becomes the current one, and its
            ' recordset stays open to receive the inserts. For example, if sub-tills 1 and 2 hold
            ' items and 3 is empty, sub-till 3 is used.
            For i As Integer = 1 To 50
                rs.Open("select * from vendite where tipooperazione=" & Tipo & " and cassan=" & Module1.Cassan & " and sottocassan=" & i & " order by idpos", Module1.Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                If rs.BOF Then
                    If (Tipo = 1) Then
                        Module1.Sottocassan = i
                    Else
                        Module1.SottocassaCn = i
                    End If
                    Exit For
                End If
                rs.Close()
            Next
        End If


        Dim FlagFatturato As Integer = 0
        If (tipodocumento.Text = "DDT") Then
            ' MsgBox returns 6 for Yes and 7 for No; for other document types the value stays 0,
            ' so their fatturato is written as false below.
            FlagFatturato = MsgBox("Attiva flag fatturato?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2)
        End If
        If rs.RecordCount > 0 Then
            ' Declining leaves the list untouched and stops before any document is read.
            If MsgBox("La lista contiene degli articoli, aggiungere gli articoli?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                rs.Close()
                Exit Sub
            End If
        End If
        ' Walks the selection from the highest index down to 0, so the customer written last, from
        ' row 0, is the one left active.
        For i As Integer = griglia.SelectedRows.Count - 1 To 0 Step -1
            Dim rowFatture As DataGridViewRow = griglia.SelectedRows(i)

            rsf.Open("select * from Fatturedati where idnumber=" & mylibreria.CdblX(rowFatture.Cells(0).Value), Module1.Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If tipodocumento.Text = "DDT" Then
                Dim idvendita As Long = 0
                ' The returned idpos row is filled in place by the update below with a reference
                ' line before the document's articles are appended.
                idvendita = mylibreria.RecordVuotoMysql("vendite", Module1.Conn, "idpos", 0)

                Dim scrittura As String = ""
                scrittura &= ",tipooperazione=" & Tipo
                ' Backslashes and single quotes are doubled so the text stays a valid SQL string
                ' literal.
                scrittura &= ",descrizione='" & Replace(Replace("Rif. DDT " & rsf.Fields("numdoc").Value & " del " & rsf.Fields("datadoc").Value, "\", "\\"), "'", "''") & "'"
                ' A configured VAT code of 0 falls back to 22.
                scrittura &= ",aliquota=" & IIf(Module1.Parametri.Fields("codiceivadefault").Value <> 0, Module1.Parametri.Fields("codiceivadefault").Value, 22)
                If Tipo = 1 Then
                    scrittura &= ",SottoCassaN=" & Module1.Sottocassan
                Else
                    scrittura &= ",SottoCassaN=" & Module1.SottocassaCn
                End If
                scrittura &= ",cassan=" & Module1.Cassan

                ' Substring(1) drops the leading comma of the first assignment.
                Module1.Conn.Execute("update vendite set " & scrittura.Substring(1) & " where idpos=" & idvendita)
            End If
            If Not rsf.EOF Then
                ' The Boolean comparison is concatenated as True or False, so only a Yes answer
                ' marks the document as invoiced.
                Module1.Conn.Execute("update fatturedati set fatturato=" & (FlagFatturato = 6) & " where idnumber=" & rsf.Fields("idnumber").Value)
            End If
            rs1.Open("selEct * from Fatturearticoli where numrecdati=" & rsf.Fields("Idnumber").Value & " order by idpos", Module1.Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            With rs1

                While Not rs1.EOF
                    rs.AddNew()
                    ' Each article is copied field by field, then the till fields and the source
                    ' document id are overwritten so the row lands in the chosen list and stays
                    ' linked to its document.
                    mylibreria.CopiaRecord(rs1, rs)


                    rs.Fields("tipooperazione").Value = Tipo
                    rs.Fields("SottoCassaN").Value = IIf(Tipo = 1, Module1.Sottocassan, Module1.SottocassaCn)
                    rs.Fields("CassaN").Value = Module1.Cassan
                    rs.Fields("iddocumentoriferimento").Value = rsf.Fields("Idnumber").Value
                    rs.Update()
                    rs1.MoveNext()
                End While
            End With
            Dim rv As New ADODB.Recordset
            rv.Open("select * from venditeclienteattivo where tipooperazione=" & Module1.TipoOperazioneV_A & " and  cassan=" & Module1.Cassan & " and sottocassan=" & IIf(Module1.TipoOperazioneV_A = 1, Module1.Sottocassan, Module1.SottocassaCn), Module1.Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' There is one active-customer row per operation type, till and sub-till: it is
            ' updated when present and inserted otherwise.
            If rv.BOF = False Then
                Module1.Conn.Execute("update venditeclienteattivo set idcliente=" & mylibreria.RValuta(rsf.Fields("codcliente").Value) & " where tipooperazione=" & Module1.TipoOperazioneV_A & " and  cassan=" & Module1.Cassan & " and sottocassan=" & IIf(Module1.TipoOperazioneV_A = 1, Module1.Sottocassan, Module1.SottocassaCn))
            Else
                Module1.Conn.Execute("insert into venditeclienteattivo (tipooperazione,idcliente,cassan,sottocassan) values (" & Module1.TipoOperazioneV_A & "," & mylibreria.RValuta(rsf.Fields("codcliente").Value) & "," & Module1.Cassan & "," & IIf(Module1.TipoOperazioneV_A = 1, Module1.Sottocassan, Module1.SottocassaCn) & ")")
            End If
            ' Closing each pass lets the same recordset objects be reopened for the next document.
            rv.Close()
            rs1.Close()
            rsf.Close()
        Next
        rs.Close()
        MsgBox("Operazione completata (Sottocassa=" & IIf(Tipo = 1, Module1.Sottocassan, Module1.SottocassaCn) & ")", MsgBoxStyle.Information)
    End Sub

End Class
