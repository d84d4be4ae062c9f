''' <summary>
''' A form that loads the table named in mytabella into the grid, filters it, writes every cell edit
''' straight back to the database, and deletes rows after asking for confirmation. Callers set
''' mytabella, myWhere, MyOrder and MyCampoFiltro before the form loads. myWhere is appended after
''' "where true", so it must begin with " and". MyOrder is appended after the filter. Every query
''' runs on MyConn. Each edit and delete finds its record through the hidden id column.
''' </summary>
Public Class frmEditTabella
    Public MyConn As New ADODB.Connection
    Public mytabella As String = ""
    Public myWhere As String = ""
    Public MyOrder As String = ""
    Public MyCampoFiltro As String = "descrizione"

    Private Sub btn_chiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

    Private Sub frmtaglie_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A New connection starts closed (state 0), so the form uses the global Conn unless the
        ' caller assigned an open connection.
        If MyConn.State = 0 Then MyConn = Conn
        If IsNothing(MyConn) Then MyConn = Conn

        Me.Text = "Edit tabella (" & mytabella & ")"
        RiempiGriglia()

    End Sub

    Public Sub RiempiGriglia()
        Dim rec As New ADODB.Recordset

        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = MyConn

        Dim sql As String = ""
        ' Starting with "where true" lets myWhere and the filter each add their clauses with "
        ' and".
        sql = "select * from " & mytabella & " where true "
        sql = sql & myWhere

        If Me.MyCampoFiltro <> "" Then
            If mylibreria.EsisteCampoDaTabella(mytabella, MyCampoFiltro, MyConn) Then

                sql = sql & " and (" & MyCampoFiltro & " like ? or " & MyCampoFiltro & " is null)"
                ' The trailing % makes this a prefix match: typing "ab" keeps "abc" and drops
                ' "xab". Rows where the column is null always stay.
                Dim valoreFiltro As String = Me.filtro.Text & "%"
                cmd.Parameters.Append(cmd.CreateParameter("filtro", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, valoreFiltro.Length), valoreFiltro))

            End If
        End If

        sql = sql & MyOrder

        cmd.CommandText = sql
        rec.Open(cmd, Type.Missing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        griglia.Visible = False
        griglia.Rows.Clear()
        ' Setting ColumnCount to 0 drops the old columns, so every reload rebuilds them from the
        ' current recordset fields.
        griglia.ColumnCount = 0

        Dim f As ADODB.Field
        For Each f In rec.Fields

            If f.Type = ADODB.DataTypeEnum.adBoolean Then
                griglia.Columns.Add(f.Name, f.Name)
            Else
                griglia.Columns.Add(f.Name, f.Name)
            End If

        Next
        ' The id column is hidden but kept, because editing and deleting read the key from it.
        If mylibreria.EsisteColonnaGriglia(griglia, "id") Then griglia.Columns("id").Visible = False

        Call mylibreria.LeggilarghezzaColonne(Me.griglia)
        ' r starts at -1 so that it holds the index of the row just added.
        Dim r As Integer = -1
        Do While Not rec.EOF
            r = r + 1
            griglia.Rows.Add()
            For Each f In rec.Fields
                If f.Type = ADODB.DataTypeEnum.adBoolean Then
                    ' Boolean fields show as 1 or 0, and null shows as an empty string.
                    griglia.Item(f.Name, r).Value = If(IsDBNull(f.Value), "", IIf(f.Value, 1, 0))
                Else
                    griglia.Item(f.Name, r).Value = f.Value.ToString
                End If
            Next
            rec.MoveNext()
        Loop
        rec.Close()

        griglia.Visible = True
    End Sub

    Private Sub griglia_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles griglia.CellEndEdit
        Dim rec As New ADODB.Recordset
        ' The record for the current row's id is reopened so the edited field's ADO type can be
        ' read.
        rec.Open("select * from " & mytabella & " where id=" & CdblX(Me.griglia.CurrentRow.Cells("id").Value), MyConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Dim idriga As Long = 0
        ' With no matching record, the id returned by mylibreria.RecordVuotoMysql becomes the
        ' row's key for the update.
        If rec.BOF Then
            idriga = mylibreria.RecordVuotoMysql(mytabella, Me.MyConn, "id", 0)
        Else
            idriga = rec.Fields("id").Value
        End If

        Dim Tipo As ADODB.Field
        ' Column headers were created from field names, so the header text finds the matching
        ' field.
        Tipo = rec.Fields(griglia.Columns(e.ColumnIndex).HeaderText)

        If Tipo.Type = ADODB.DataTypeEnum.adDBDate Or Tipo.Type = ADODB.DataTypeEnum.adDBTimeStamp Then

            ' A value that is not a date sets the column to null, so clearing a date cell empties
            ' the field.
            If IsDate(griglia.CurrentCell.Value) Then

                MyConn.Execute("update " & mytabella & " set " & griglia.Columns(e.ColumnIndex).HeaderText & "='" & str_to_date(griglia.CurrentCell.Value) & "' where id=" & idriga)

            Else

                MyConn.Execute("update " & mytabella & " set " & griglia.Columns(e.ColumnIndex).HeaderText & "=null where id=" & idriga)

            End If

        ElseIf Tipo.Type = ADODB.DataTypeEnum.adNumeric Or Tipo.Type = ADODB.DataTypeEnum.adBoolean Or Tipo.Type = ADODB.DataTypeEnum.adCurrency Or Tipo.Type = ADODB.DataTypeEnum.adDouble Or Tipo.Type = ADODB.DataTypeEnum.adSingle Or Tipo.Type = ADODB.DataTypeEnum.adInteger Or Tipo.Type = ADODB.DataTypeEnum.adSmallInt Then
            ' Numeric and boolean values go through CdblX and then RValuta before being written
            ' unquoted.
            MyConn.Execute("update " & mytabella & " set " & griglia.Columns(e.ColumnIndex).HeaderText & "=" & RValuta(CdblX(griglia.CurrentCell.Value)) & " where id=" & idriga)
        Else
            ' Every other type is sent as a text parameter.
            Dim valoreTesto As String = griglia.CurrentCell.Value.ToString
            Dim cmdUpd As New ADODB.Command
            cmdUpd.ActiveConnection = MyConn
            cmdUpd.CommandText = "update " & mytabella & " set " & griglia.Columns(e.ColumnIndex).HeaderText & "=? where id=" & idriga
            cmdUpd.Parameters.Append(cmdUpd.CreateParameter("valore", ADODB.DataTypeEnum.adLongVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, valoreTesto.Length), valoreTesto))
            cmdUpd.Execute()
        End If

        ' The id is written back to the row so later edits in the same row update the same record.
        griglia.CurrentRow.Cells("id").Value = idriga
        rec.Close()

    End Sub


    Private Sub griglia_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles griglia.CellLeave

    End Sub

    Private Sub griglia_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        'scrivi larghezza colonne
        mylibreria.ScriviLarghezzaColonne(Me.griglia)
    End Sub

    Private Sub griglia_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles griglia.UserDeletingRow
        If MsgBox("Sei sicuro di eliminare la riga selezionata?", vbQuestion + vbYesNo) = vbYes Then
            ' The delete runs before the grid removes the row. Answering No cancels the removal
            ' and touches nothing.
            MyConn.Execute("delete from " & mytabella & " where id=" & CdblX(Me.griglia.Rows(e.Row.Index).Cells("id").Value))
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub griglia_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    Private Sub filtro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles filtro.TextChanged
        ' Every keystroke in the filter box reloads the whole grid.
        Call RiempiGriglia()
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim f As New FrmElenco
        ' The grid's contents are copied into a FrmElenco, which is shown modally and disposed
        ' once it closes.
        Call DuplicaGriglia(griglia, f.griglia)
        f.ShowDialog()
        f.Dispose()
    End Sub
End Class
