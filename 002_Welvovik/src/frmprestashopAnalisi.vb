' Lists each table in the database selected on the Prestashop connection, with its row count, and
' opens a table editor when a row is double-clicked. The button handler stores the connection in a
' shared field, and the double-click handler hands that field to the editor.
Imports ADODB

Public Class frmprestashopAnalisi
    Dim ConnPS As New Connection

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click

        Dim rs As New Recordset
        Dim rs2 As New Recordset
        Dim s As New TestoG

        Button1.Enabled = False
        Try
        ConnPS = ConnettiAPrestashop()


        Dim sql As String = "SELECT * FROM INFORMATION_SCHEMA.TABLES where table_schema=database()"
        rs.Open(sql, ConnPS, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        griglia.Rows.Clear()

        griglia.ColumnCount = 0
        griglia.Columns.Add("table_name", "Table_Name")
        griglia.Columns.Add("recordcount", "recordcount")
        ' Starts at -1 so the first increment matches the row index 0 just added.
        Dim i As Int32 = -1
        While rs.EOF = False
            i += 1
            griglia.Rows.Add()
            griglia.Item("table_name", i).Value = rs.Fields("Table_Name").Value

            ' Doubling backticks keeps the quoted identifier intact, e.g. a`b becomes `a``b`.
            rs2.Open("select count(*) as c from `" & Replace(CStr(rs.Fields("Table_Name").Value), "`", "``") & "`", ConnPS, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            griglia.Item("recordcount", i).Value = rs2.Fields("c").Value
            rs2.Close()


            ' Lets the form repaint between per-table count queries.
            Application.DoEvents()
            rs.MoveNext()
        End While
        rs.Close()

        MsgBox("Fatto")
        Finally
            ' Runs in Finally so the button is usable again even after an error.
            Button1.Enabled = True
        End Try
    End Sub

    Private Sub griglia_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    Private Sub griglia_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        ' A negative index means a header cell was double-clicked.
        If e.RowIndex < 0 Then Exit Sub
        Dim f As New frmEditTabella
        f.mytabella = griglia.Item("table_name", e.RowIndex).Value
        f.MyConn = ConnPS

        f.ShowDialog()
        f.Dispose()
    End Sub
End Class
