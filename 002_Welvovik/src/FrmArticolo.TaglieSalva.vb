Partial Public Class FrmArticolo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sizes/colours of the article (magazztaglie) in row order, with their stock and barcode.
    ''' </summary>
    Private Sub RiempiGrigliataglie()
        ' Each call rebuilds the grid from nothing. Rows are cleared and ColumnCount is set to 0
        ' before the columns are added, so refilling never duplicates columns. The hidden id
        ' column keeps each row's magazztaglie id.
        Dim rs As New ADODB.Recordset
        grigliataglie.Rows.Clear()
        grigliataglie.ColumnCount = 0
        grigliataglie.Columns.Add("id", "id")
        grigliataglie.Columns.Add("taglia", "Taglia")
        grigliataglie.Columns.Add("colore", "Colore")
        grigliataglie.Columns.Add("quantita", "Quantità")
        grigliataglie.Columns.Add("codicebarre", "Codice barre")
        grigliataglie.Columns("id").Visible = False
        ' The article id is read from the id box through CdblX. Ordering by riga keeps the grid in
        ' the stored row order rather than by size or colour.
        rs.Open("select * from magazztaglie where idarticolo=" & CdblX(id.Text) & " order by riga", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            grigliataglie.Rows.Add(rs("id").Value, rs("taglia").Value, rs("colore").Value, rs("quantita").Value, rs("codicebarre").Value)
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>
    ''' Articles linked to this one (magazzarticolicollegati), with the description from magazz.
    ''' </summary>
    Private Sub RiempiGrigliaarticolicollegati()
        Dim rs As New ADODB.Recordset
        grigliaarticolicollegati.Rows.Clear()
        grigliaarticolicollegati.ColumnCount = 0
        grigliaarticolicollegati.Columns.Add("id", "id")
        grigliaarticolicollegati.Columns.Add("codice", "Codice")
        grigliaarticolicollegati.Columns.Add("descrizione", "Descrizione")
        grigliaarticolicollegati.Columns("id").Visible = False
        ' The left join keeps linked codes that have no article in magazz. Their description comes
        ' back null, and the ToString on the row below shows it as blank.
        rs.Open("select magazzarticolicollegati.id,magazzarticolicollegati.codice,magazz.descrizione from magazzarticolicollegati left join magazz on magazz.codice=magazzarticolicollegati.codice where magazzarticolicollegati.idarticolo=" & CdblX(id.Text) & " order by magazzarticolicollegati.id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            grigliaarticolicollegati.Rows.Add(rs("id").Value, rs("codice").Value, rs("descrizione").Value.ToString)
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Private Sub Label58_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Label60_Click(sender As Object, e As EventArgs)

    End Sub

    ' Salva (F9): scrive la scheda in magazz e chiude; Salva e continua la lascia aperta sull'articolo salvato.
    Private Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        ' The value returned by ScriviCampiDaFormMySql goes back into id. FlagModifica is cleared
        ' before Close, so FormClosing closes without asking for confirmation.
        id.Text = ScriviCampiDaFormMySql(MyTabella, Conn, Me, "id", CdblX(id.Text))
        FlagModifica = False
        Me.Close()
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        ' This does the same save as btn_salva_Click but does not close, so later saves on this
        ' form use the id just returned.
        id.Text = ScriviCampiDaFormMySql(MyTabella, Conn, Me, "id", CdblX(id.Text))
        FlagModifica = False
    End Sub

    Private Sub FrmArticolo_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Giavenuto lets this run only on the first activation. Coming back to the form from
        ' another window leaves the focus where the user had it.
        If Giavenuto Then Exit Sub
        Giavenuto = True
        Codice.Focus()
    End Sub

    Private Sub FrmArticolo_Enter(sender As Object, e As EventArgs) Handles Me.Enter

    End Sub

    ' Un tasto premuto sulla scheda (KeyPress) la segna modificata: chiudendo senza salvare si chiede conferma.
    Private Sub FrmArticolo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If FlagModifica Then
            ' vbDefaultButton2 makes No the default answer, and No cancels the close. Closing
            ' after a save skips this because FlagModifica is False.
            If MsgBox("Uscire senza salvare le modifiche?", CType(vbYesNo + vbQuestion + vbDefaultButton2, MsgBoxStyle)) = vbNo Then e.Cancel = True
        End If
    End Sub

    Private Sub FrmArticolo_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F9 runs the same code as the save button, including closing the form.
        If e.KeyCode = Keys.F9 Then btn_salva_Click(sender, e)
    End Sub

End Class
