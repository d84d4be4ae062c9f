' Shows every row of the table named in mytabella in an editable grid and writes edits and
' deletions back through Conn. Load builds one column per recordset field and remembers a key
' field, which the edit and delete handlers use to find the database row. Without a key field,
' edits are not saved and deletions are cancelled. mytabella must be set before the form loads.
Imports System.Windows.Forms
Imports ADODB
Public Class frmAvanzateGriglia
    Public mytabella As String
    ''' <summary>
    ''' Name of the key field; empty means none was found.
    ''' </summary>
    Dim Campo_contatore As String = ""


    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub


    Private Sub frmtaglie_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rf As Recordset
        Dim riga As Integer

        rf = New Recordset
        rf.Open("select * from " & mytabella, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        For Each field As Field In rf.Fields

            Me.griglia.Columns.Add(field.Name, field.Name)

            ' Only a field whose Attributes equal exactly 90 becomes the key; if several match,
            ' the last one wins.
            If field.Attributes = 90 Then
                Campo_contatore = field.Name
            End If

        Next

        If Campo_contatore <> "" Then
            ' The key column is read-only so the value used to locate the row cannot be changed.
            griglia.Columns(Campo_contatore).ReadOnly = True
        End If
        LeggilarghezzaColonne(griglia)

        ' Starting at -1 means each increment gives the index of the row just added.
        riga = -1
        While rf.EOF = False
            riga = riga + 1
            griglia.Rows.Add()
            For Each field As Field In rf.Fields
                griglia.Item(field.Name, riga).Value = field.Value
            Next
            rf.MoveNext()
        End While

        rf.Close()
    End Sub

    Private Sub griglia_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellEndEdit
        Dim rf As Recordset

        rf = New Recordset
        If Campo_contatore = "" Then Exit Sub
        rf.Open("select * from " & mytabella & " where " & Campo_contatore & "=" & CdblX(griglia.CurrentRow.Cells(Campo_contatore).Value), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' BOF on the opened recordset means no record matched the key, so a new record is created
        ' instead.
        If rf.BOF Then
            rf.AddNew()
        End If

        ' The header text is the field name, because load used field.Name for both name and
        ' header.
        rf.Fields(griglia.Columns(e.ColumnIndex).HeaderText).Value = griglia.CurrentCell.Value
        rf.Update()
        ' Writes the key read after Update back into the grid, so later edits and deletes find the
        ' same record.
        griglia.CurrentRow.Cells(Campo_contatore).Value = rf.Fields(Campo_contatore).Value
        rf.Close()

    End Sub

    Private Sub griglia_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellLeave
    End Sub

    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ' Every width change saves the widths of all columns.
        ScriviLarghezzaColonne(griglia)
    End Sub

    Private Sub griglia_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles griglia.UserDeletingRow
        If Campo_contatore = "" Then
            e.Cancel = True
        ElseIf MsgBox("Sei sicuro di eliminare la riga selezionata?", vbQuestion + vbYesNo) = vbYes Then
            ' The record is deleted before the grid removes the row; answering No cancels the
            ' removal.
            Conn.Execute("delete from " & mytabella & " where " & Campo_contatore & "=" & CdblX(griglia.Rows(e.Row.Index).Cells(Campo_contatore).Value))
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub
End Class
