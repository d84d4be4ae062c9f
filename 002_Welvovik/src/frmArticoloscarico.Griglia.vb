' Handles two events of the griglia grid: a right-click on a data cell makes that cell current,
' and every column resize passes the whole grid to mylibreria.ScriviLarghezzaColonne.
Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    Private Sub griglia_CellMouseDown(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles griglia.CellMouseDown
        ' Header clicks report index -1, so only clicks on real cells move the current cell.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Me.griglia.CurrentCell = Me.griglia.Rows(e.RowIndex).Cells(e.ColumnIndex)
            End If
        End If
    End Sub

    Private Sub griglia_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        mylibreria.ScriviLarghezzaColonne(Me.griglia)
    End Sub

End Class
