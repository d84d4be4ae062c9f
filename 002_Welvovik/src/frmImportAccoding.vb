''' <summary>
''' Maps fields of one database table onto fields of another and copies the data across with a
''' single INSERT ... SELECT statement. Both table pickers are filled from the same schema list, and
''' choosing a table fills its field list. Each grid row pairs a source field with a destination
''' field. The mapping can be saved to, and reloaded from, a text file in the assets folder named
''' after the source table.
''' </summary>
Public Class frmImportAccoding

    Private Sub frmImportAccoding_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each mele As String In ListaTabelle(Conn, NomeSchemaMySql)
            Dallatabella.Items.Add(mele)
            Allatabella.Items.Add(mele)
        Next
        griglia.Rows.Clear()
        griglia.ColumnCount = 0
        ' The column keys "dalcampo" and "alcampo" are the names the other handlers use to read
        ' and write the cells.
        griglia.Columns.Add("dalcampo", "Dal Campo")
        griglia.Columns.Add("alcampo", "Al Campo")


        griglia.ReadOnly = True
        ' Runs after both columns are added, so the grid it receives already has its final
        ' columns.
        LeggilarghezzaColonne(griglia)
    End Sub

    Private Sub Dallatabella_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Dallatabella.SelectedIndexChanged
        If Dallatabella.Text <> "" Then
            ListBoxdalla.Items.Clear()

            For Each mele As String In ListaCampi(Conn, Dallatabella.Text)
                ListBoxdalla.Items.Add(mele)
            Next
        End If
    End Sub

    Private Sub Allatabella_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Allatabella.SelectedIndexChanged
        If Allatabella.Text <> "" Then
            ListBoxalla.Items.Clear()
            For Each mele As String In ListaCampi(Conn, Allatabella.Text)
                ListBoxalla.Items.Add(mele)
            Next
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        griglia.Rows.Add()
        ' Uses the current selection of each list box, so a side with nothing selected stores an
        ' empty string.
        griglia.Rows(griglia.RowCount - 1).Cells("dalcampo").Value = ListBoxdalla.Text
        griglia.Rows(griglia.RowCount - 1).Cells("alcampo").Value = ListBoxalla.Text
    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick
        ' Any click on cell content offers to remove the row that holds the current cell.
        If MsgBox("Eliminare la riga?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            griglia.Rows.Remove(griglia.CurrentRow)
        End If
    End Sub

    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ' The grid arrives as sender and is passed through unchanged.
        ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub griglia_ContextMenuChanged(sender As Object, e As EventArgs) Handles griglia.ContextMenuChanged

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim mystr As String
        Dim MySql As String = ""

        If Dallatabella.Text = "" Then
            Exit Sub
        End If
        If griglia.RowCount = 0 Then
            Exit Sub
        End If

        mystr = ""
        ' File layout: line one is the source table, line two the destination, then one
        ' source/destination field pair per two lines, in grid order.
        mystr &= Dallatabella.Text & vbCrLf
        mystr &= Allatabella.Text & vbCrLf


        For N As Integer = 0 To griglia.RowCount - 1
            mystr &= griglia.Rows(N).Cells("dalcampo").Value & vbCrLf
            mystr &= griglia.Rows(N).Cells("alcampo").Value & vbCrLf
        Next
        System.IO.File.WriteAllText(My.Application.Info.DirectoryPath & "\assets\" & Dallatabella.Text & ".txt", mystr)

        MySql &= "INSERT INTO " & Allatabella.Text & " ("

        mystr = ""
        For N As Integer = 0 To griglia.RowCount - 1
            mystr &= "," & griglia.Rows(N).Cells("alcampo").Value
        Next
        ' Substring(1) drops the leading comma. For example, rows (id→codice) and (nome→descr)
        ' give "INSERT INTO dest (codice,descr) SELECT src.id,src.nome FROM src".
        MySql &= mystr.Substring(1)
        MySql &= ")"

        MySql &= " SELECT "
        mystr = ""
        For N As Integer = 0 To griglia.RowCount - 1
            mystr &= "," & Dallatabella.Text & "." & griglia.Rows(N).Cells("dalcampo").Value
        Next
        MySql &= mystr.Substring(1)

        MySql &= " FROM " & Dallatabella.Text
        Try
            If chksvuota.Checked Then
                ' Runs inside a transaction with the insert, so the destination is restored if the
                ' insert then fails.
                Conn.Execute("START TRANSACTION")
                Conn.Execute("delete from " & Allatabella.Text)
            End If
            ' Without the checkbox, no transaction is opened, so this insert runs as a single
            ' statement.
            Conn.Execute(MySql)
        Catch
            If chksvuota.Checked Then Conn.Execute("ROLLBACK")
            ' The error is re-thrown after any rollback, so the "Fatto" message below appears only
            ' on success.
            Throw
        End Try
        If chksvuota.Checked Then Conn.Execute("COMMIT")
        MsgBox("Fatto", MsgBoxStyle.Information)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If Dallatabella.Text = "" Then
            Exit Sub
        End If
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\assets\" & Dallatabella.Text & ".txt") Then
            Dim strar() As String
            strar = System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\assets\" & Dallatabella.Text & ".txt")
            Dallatabella.Text = strar(0)
            Allatabella.Text = strar(1)

            griglia.Rows.Clear()
            ' Reads from index 2 two lines at a time, matching the pair layout written by Button2.
            For n As Integer = 2 To UBound(strar) Step 2
                griglia.Rows.Add()
                griglia.Rows(griglia.RowCount - 1).Cells("dalcampo").Value = strar(n)
                griglia.Rows(griglia.RowCount - 1).Cells("alcampo").Value = strar(n + 1)
            Next
        End If
    End Sub

    Private Sub ListBoxdalla_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxdalla.SelectedIndexChanged
        For n As Integer = 0 To ListBoxalla.Items.Count - 1
            ' Matches field names case-insensitively. If several destination fields match, the
            ' last one stays selected.
            If ListBoxalla.Items(n).ToString.ToUpper = ListBoxdalla.Text.ToUpper Then
                ListBoxalla.SelectedIndex = n
            End If
        Next
    End Sub
End Class
