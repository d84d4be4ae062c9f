' Adds invoice-list actions to the reprint form: turning a chosen invoice into a credit note,
' turning each selected invoice into a credit note plus a new invoice, opening the VAT and payment
' code tables, and showing a three-year revenue table per client. The document actions follow one
' path. They copy the fatturedati header into a fresh empty record and take the next number from
' the matching Progressivi1 counter row. They then rewrite the copy's fields and copy every
' fatturearticoli line, pointing it at the new header. Afterwards CurrentPage is reset and
' RiempiGriglia reloads the grid so the new documents show.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.Drawing.Printing
Imports System.Web
Imports ADODB
Imports iTextSharp.text.pdf
Imports iTextSharp.text.pdf.parser
Imports Welvovik.OrderCardModels
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word
Partial Public Class frmFatturaRichiamaRistampa
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds one credit note from the grid's current row, after the user confirms; a row with no
	''' idnumber does nothing.
	''' </summary>
	Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim rs As New ADODB.Recordset
		Dim rs1 As New ADODB.Recordset
		If IsNothing(griglia.CurrentRow) Then Exit Sub
		Dim d1 As Long = CdblX(griglia.CurrentRow.Cells("idnumber").Value)
		If d1 = 0 Then Exit Sub
		Dim RisI As Integer = MsgBox("Questa funzione crea una nota di credito da un documento emesso in precedenza, assegnandogli il progressivo successivo. Sarà possibile cambiare successivamewnte la natura del nuovo documento. Continuare?", vbQuestion + vbYesNo)
		If RisI = vbNo Then Exit Sub

		' The empty header is created and filled with the source's values before any number is
		' taken, so a failure at the counter step must delete it again.
		Dim idNewPN As Long = RecordVuotoMysql("fatturedati", Conn, "idnumber")
		CopiaRecordMySql("fatturedati", "fatturedati", Conn, "idnumber", d1, idNewPN)
		Dim tipodoc As String = "IMMEDIATA"
		' tipodoc starts as IMMEDIATA whatever the source type is, so the number always comes from
		' the IMMEDIATA counter, or from the DIFFERITA one when NumerazioneFattureunica is set.
		If tipodoc = "IMMEDIATA" And Parametri.Fields("NumerazioneFattureunica").Value Then tipodoc = "DIFFERITA"
		Dim d As String = Today.ToShortDateString
		Dim numero As Integer = 0
		Dim lett As String = ""
		' The letter and the storno text are read from the untouched source record d1, not from
		' the copy.
		rs.Open("Select * from fatturedati where idnumber=" & d1, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		lett = rs.Fields("lettera").Value
		Dim causaleaggiuntiva As String = "Storno fattura del " & Format(rs.Fields("datadoc").Value, "d") & " n. " & rs.Fields("nfattura_completo").Value
		rs.Close()

		Dim numdoccomplete As String = ""
		' Picks the counter for the document type and letter that belongs to warehouse 0 or to
		' MagazzinoMain.
		rs1.Open("select * from Progressivi1 WHERE TIPO='" & Rp(tipodoc) & "' and lettera='" & Rp(lett) & "' and (magazzino=0 or magazzino=" & MagazzinoMain & ") order by lettera", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		If rs1.BOF Then
			MsgBox("Progressivo documento inesistente. Impossibile continuare", MsgBoxStyle.Exclamation)
			' No lines have been copied yet, so deleting the header copy is enough to undo the
			' action.
			EseguiComando("delete from fatturedati where idnumber=?", idNewPN)
			Exit Sub
		End If
		If Not rs1.BOF Then
			numero = rs1.Fields("numero").Value
			lett = rs1.Fields("lettera").Value
		End If
		' The counter is raised and saved right away, before the document is written, so the
		' number is used up even if a later step fails.
		numero = numero + 1
		If Not rs1.BOF Then
			rs1.Fields("numero").Value = numero
			rs1.Update()
		End If
		rs1.Close()
		If Parametri.Fields("giustificanumerifattura").Value Then
			numdoccomplete = lett & giust(numero, "0", 7)
		Else
			' Without justification, a one-digit number gets a leading zero and a non-empty letter
			' is added after a slash: numero 7 with letter "B" gives "07/B", and numero 45 with no
			' letter gives "45".
			numdoccomplete = IIf(Len(Trim(numero)) = 1, "0", "").ToString & numero & IIf(lett <> "", "/" & lett, "")
		End If
		' Marks the copy as an electronic-invoice TD04 credit note dated today and clears
		' nomefilexml, so the copy keeps no XML file name taken from the source.
		Conn.Execute("update fatturedati set tipodocumentofe='TD04',Causaleaggiuntivafe='" & Rp(causaleaggiuntiva) & "',dizione='Nota di credito',datadoc=" & str_to_date(d) & ",nfattura_completo='" & Rp(numdoccomplete) & "',numdoc=" & numero & ",nomefilexml='',lettera='" & Rp(lett) & "'where idnumber = " & idNewPN)
		' Each source line gets its own fresh idpos. It is then moved to the new header through
		' numrecdati, and the source lines stay as they were.
		rs.Open("Select * from fatturearticoli where numrecdati=" & d1, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		Do Until rs.EOF
			Dim idpos As Long = RecordVuotoMysql("fatturearticoli", Conn, "idpos")
			CopiaRecordMySql("fatturearticoli", "fatturearticoli", Conn, "idpos", rs.Fields("idpos").Value, idpos)
			Conn.Execute("update fatturearticoli set numrecdati=" & idNewPN & " where idpos=" & idpos)
			rs.MoveNext()
		Loop
		rs.Close()
		CurrentPage = 0
		RiempiGriglia()
		MsgBox("Operazione completata", MsgBoxStyle.Information)
	End Sub


	''' <summary>
	''' Opens the VAT code table modally and disposes of it when it closes.
	''' </summary>
	Private Sub TabellaCodiciIvaToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim frm As New frmCodiceIva
		frm.ShowDialog()
		frm.Dispose()
	End Sub

	''' <summary>
	''' Opens the payment code table modally and disposes of it when it closes.
	''' </summary>
	Private Sub TabellaCodiciPagamentoToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim frm As New frmpagamento
		frm.ShowDialog()
		frm.Dispose()
	End Sub

	''' <summary>
	''' Goes back to the first page, because the filter change can shrink the result set.
	''' </summary>
	Private Sub vchk_verificascaricomagazzino_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
		CurrentPage = 0
		RiempiGriglia()
	End Sub

	Private Sub MenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)

	End Sub

	''' <summary>
	''' Fills a separate list form with each client's net amount to pay, by month, for the current
	''' year and the two before it, after the user agrees to a possibly long run.
	''' </summary>
	Private Sub ToolStripMenuItem8_Click_1(sender As Object, e As EventArgs)
		Dim frm As FrmElenco
		Dim StrSql As String
		Dim Riga As Integer
		Dim Colore_Flag As Boolean

		If MsgBox("Questa operazione potrebbe richiedere diversi minuti. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
		Dim RS As New ADODB.Recordset
		Dim RS1 As New ADODB.Recordset
		Cursor = Cursors.WaitCursor

		frm = New FrmElenco
		Dim griglia As DoubleBufferedDataGridView = frm.griglia
		' The grid is cleared and its columns are rebuilt on each call.
		griglia.RowCount = 0
		griglia.ColumnCount = 0
		frm.Text = "Fatturato per cliente"
		frm.griglia.AlternatingRowsDefaultCellStyle.BackColor = Nothing

		griglia.Columns.Add("Codice", "Codice")
		griglia.Columns.Add("Cliente", "Cliente")
		griglia.Columns.Add("Fatturato", "Fatturato")
		griglia.Columns.Add("Anno", "Anno")
		griglia.Columns("Anno").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
		For I As Integer = 1 To 12
			griglia.Columns.Add("mese" & I.ToString, "Mese " & I.ToString)
			griglia.Columns("mese" & I.ToString).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
			griglia.Columns("mese" & I.ToString).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
		Next
		griglia.Columns("Fatturato").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

		StrSql = "SELECT clienti.codice,clienti.ragione,"
		' zz runs 0, -1, -2, and the alias suffix is zz+2, so the current year Y maps to Anno_2
		' and Mese_2_*, and year Y-2 maps to Anno_0 and Mese_0_*.
		For zz As Integer = 0 To -2 Step -1
			StrSql &= " sum(case when year(datadoc) = " & (zz + Today.Year) & " then nettodapagare else 0 end) Anno_" & (zz + 2).ToString & ","
			For m As Integer = 1 To 12
				StrSql &= " sum(case when month(datadoc) = " & m & " and year(datadoc) = " & (zz + Today.Year) & " then nettodapagare else 0 end) Mese_" & (zz + 2).ToString & "_" & giust(m, "0", 2) & ","
			Next
		Next
		StrSql &= " sum(nettodapagare) nettodapagare "
		StrSql &= " from (fatturedati left join clienti on clienti.codice=fatturedati.codcliente) "
		' "where true" lets each later condition start with "and".
		StrSql &= "  where true "
		' Only IMMEDIATA and DIFFERITA documents count toward revenue.
		StrSql &= "  and (tipodocumento='IMMEDIATA' or tipodocumento='DIFFERITA')"
		StrSql &= " and year(datadoc)>=year(curdate())-2"
		StrSql &= " and year(datadoc)<=year(curdate())"
		' With a client code in idcliente the query is limited to that client; otherwise all
		' clients are listed.
		If CdblX(idcliente.Text) <> 0 Then StrSql &= "and codCliente = " & CdblX(idcliente.Text)
		StrSql &= " group by clienti.codice,clienti.ragione "
		StrSql &= " order by clienti.ragione,clienti.codice "
		Cursor = Cursors.WaitCursor
		RS.Open(StrSql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
		' MoveLast gives a reliable RecordCount on the static cursor for sizing the progress bar.
		' MoveFirst then goes back for the loop.
		If RS.BOF = False Then
			RS.MoveLast()
			ProgressBar1.Maximum = RS.RecordCount + 1
			ProgressBar1.Value = 0
			RS.MoveFirst()
		End If
		Riga = -1
		Colore_Flag = False
		' Each client fills three grid rows. The first row holds code, name, the three-year total
		' and the current year's months. J = -1 and -2 add one row for each earlier year.
		Do While Not RS.EOF
			Riga = Riga + 1
			griglia.Rows.Add()
			ProgressBar1.Value = ProgressBar1.Value + 1
			griglia.Item("Codice", Riga).Value = RS.Fields("Codice").Value
			griglia.Item("Cliente", Riga).Value = RS.Fields("ragione").Value
			griglia.Item("Fatturato", Riga).Value = Format(RS.Fields("nettodapagare").Value, SFormato)
			For J As Integer = 0 To -2 Step -1
				If J <> 0 Then
					Riga = Riga + 1
					griglia.Rows.Add()

				End If
				griglia.Item("Anno", Riga).Value = Today.Year + J
				Dim fatt As Integer = 0
				For K As Integer = 1 To 12
					' The column names are built here the same way as their aliases in the query,
					' so both sides must change together.
					fatt += RS.Fields("mese_" & (J + 2).ToString & "_" & giust(K, "0", 2).ToString).Value
					griglia.Item("mese" & K.ToString, Riga).Value = Format(RS.Fields("mese_" & (J + 2).ToString & "_" & giust(K, "0", 2).ToString).Value, SFormato)
				Next
				' Colore_Flag flips once per client, so all three rows of every other client are
				' yellow.
				If Colore_Flag = False Then frm.griglia.Rows(Riga).DefaultCellStyle.BackColor = Color.Yellow
			Next
			Colore_Flag = Not Colore_Flag
			RS.MoveNext()
		Loop
		RS.Close()
		Cursor = Cursors.Default
		' When the query returns no clients, the list form is never shown.
		If Riga = -1 Then Exit Sub
		frm.ShowDialog()
		frm.Dispose()
		griglia = Nothing
	End Sub

	''' <summary>
	''' For each selected row, creates two new documents from the same source: a TD04 credit note (J
	''' = 1) and then a copy that keeps the source type (J = 2). Each takes its own consecutive
	''' number from the counter.
	''' </summary>
	Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim rs As New ADODB.Recordset
		Dim rs1 As New ADODB.Recordset
		If MsgBox("N. " & griglia.SelectedRows.Count & " documenti selezionati. Questa funzione crea una nota di credito (TD04) e una fattura (TD01) da un documento emesso in precedenza, assegnandogli il progressivo successivo. Sarà possibile cambiare successivamewnte la natura del nuovo documento. Continuare?", vbQuestion + vbYesNo) = vbNo Then Exit Sub
		' Rows are walked from the last selected one back to the first.
		For I As Integer = griglia.SelectedRows.Count - 1 To 0 Step -1
			If Not IsNothing(griglia.SelectedRows(I)) Then
				Dim d1 As Long = CdblX(griglia.SelectedRows(I).Cells("idnumber").Value)
				If d1 <> 0 Then
					For J As Integer = 1 To 2
						Dim idNewPN As Long = RecordVuotoMysql("fatturedati", Conn, "idnumber")
						CopiaRecordMySql("fatturedati", "fatturedati", Conn, "idnumber", d1, idNewPN)
						Dim tipodoc As String = ""
						Dim d As String = Today.ToShortDateString
						Dim numero As Integer = 0
						Dim lett As String = ""
						rs.Open("Select * from fatturedati where idnumber=" & d1, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
						' Unlike the single-note action, the counter follows the source's own
						' document type here.
						tipodoc = rs.Fields("tipodocumento").Value
						lett = rs.Fields("lettera").Value
						Dim causaleaggiuntiva As String = "Storno fattura del " & Format(rs.Fields("datadoc").Value, "d") & " n. " & rs.Fields("nfattura_completo").Value
						rs.Close()
						If tipodoc = "IMMEDIATA" And Parametri.Fields("NumerazioneFattureunica").Value Then tipodoc = "DIFFERITA"

						Dim numdoccomplete As String = ""
						rs1.Open("select * from Progressivi1 WHERE TIPO='" & Rp(tipodoc) & "' and lettera='" & Rp(lett) & "' and (magazzino=0 or magazzino=" & MagazzinoMain & ") order by lettera", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
						If rs1.BOF Then
							MsgBox("Progressivo documento inesistente. Impossibile continuare", MsgBoxStyle.Exclamation)
							EseguiComando("delete from fatturedati where idnumber=?", idNewPN)
							' A missing counter stops the whole batch. Documents already made for
							' earlier rows stay, and the grid is not reloaded.
							Exit Sub
						End If
						If Not rs1.BOF Then
							numero = rs1.Fields("numero").Value
							lett = rs1.Fields("lettera").Value
						End If
						numero = numero + 1
						If Not rs1.BOF Then
							rs1.Fields("numero").Value = numero
							rs1.Update()
						End If
						rs1.Close()
						If Parametri.Fields("giustificanumerifattura").Value Then
							numdoccomplete = lett & giust(numero, "0", 7)
						Else
							numdoccomplete = IIf(Len(Trim(numero)) = 1, "0", "").ToString & numero & IIf(lett <> "", "/" & lett, "")
						End If
						If J = 1 Then
							Conn.Execute("update fatturedati set tipodocumentofe='TD04',Causaleaggiuntivafe='" & Rp(causaleaggiuntiva) & "',dizione='Nota di credito',datadoc=" & str_to_date(d) & ",nfattura_completo='" & Rp(numdoccomplete) & "',numdoc=" & numero & ",nomefilexml='',lettera='" & Rp(lett) & "'where idnumber = " & idNewPN)
						Else
							' The second copy keeps the source's type and XML file name, clears
							' esigibilitaiva, and gets today's date and the new number.
							Conn.Execute("update fatturedati set esigibilitaiva='',datadoc=" & str_to_date(d) & ",nfattura_completo='" & Rp(numdoccomplete) & "',numdoc=" & numero & ",lettera='" & Rp(lett) & "' where idnumber=" & idNewPN)
						End If
						rs.Open("Select * from fatturearticoli where numrecdati=" & d1, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
						Do Until rs.EOF
							Dim idpos As Long = RecordVuotoMysql("fatturearticoli", Conn, "idpos")
							CopiaRecordMySql("fatturearticoli", "fatturearticoli", Conn, "idpos", rs.Fields("idpos").Value, idpos)
							Conn.Execute("update fatturearticoli set numrecdati=" & idNewPN & " where idpos=" & idpos)
							rs.MoveNext()
						Loop
						rs.Close()
					Next
				End If
			End If
		Next
		' Reloads from the first page so the new documents show.
		CurrentPage = 0
		RiempiGriglia()
		MsgBox("Operazione completata", MsgBoxStyle.Information)
	End Sub

	Private Sub codicecig_KeyDown(sender As Object, e As KeyEventArgs)
		' F2 calls TabellaDistinct with the field that has focus and the fatturedati table.
		If e.KeyCode = Keys.F2 Then TabellaDistinct(sender, "fatturedati")
	End Sub

	Private Sub codicecig_TextChanged(sender As Object, e As EventArgs)

	End Sub
End Class
