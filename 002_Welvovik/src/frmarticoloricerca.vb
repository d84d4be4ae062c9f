Imports ADODB
Public Class frmarticoloricerca

    Private Sub btn_cerca_Click(sender As Object, e As EventArgs) Handles btn_cerca.Click
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        ' The code matches by prefix and the description anywhere in the text. An empty search
        ' gives "%" for both and lists every article.
        cmd.CommandText = "select id,codice,descrizione,prezzo1,esistenza1 from magazz where codice like ? or descrizione like ? order by descrizione"
        ' The parameter sizes are derived from the length of the search text, so the added
        ' wildcards fit.
        cmd.Parameters.Append(cmd.CreateParameter("codice", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(ricerca.Text) + 2, ricerca.Text & "%"))
        cmd.Parameters.Append(cmd.CreateParameter("descrizione", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Len(ricerca.Text) + 3, "%" & ricerca.Text & "%"))
        Dim rs As New Recordset
        rs.Open(cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        RiempiGrigliaFromRst(rs, griglia)
        rs.Close()
        ' The id stays hidden in the grid because the article card is opened by it.
        griglia.Columns("id").Visible = False
    End Sub

    Private Sub ricerca_KeyDown(sender As Object, e As KeyEventArgs) Handles ricerca.KeyDown
        ' Enter in the search box runs the same search as the button.
        If e.KeyCode = Keys.Enter Then btn_cerca_Click(btn_cerca, e)
    End Sub

    Private Sub btn_scheda_Click(sender As Object, e As EventArgs) Handles btn_scheda.Click
        ' Without a selected row there is no id to open.
        If griglia.CurrentRow Is Nothing Then Exit Sub
        Dim f As New FrmArticolo
        ' The article form receives the id through its id text box before it is shown.
        f.id.Text = griglia.CurrentRow.Cells("id").Value
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        ' Double-clicking the header (row index -1) opens nothing.
        If e.RowIndex >= 0 Then btn_scheda_Click(btn_scheda, e)
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
End Class
