' Orders DataGridView rows by the first run of digits in their "numero" cell, so "A10" sorts after
' "A9" (10 against 9). The SortOrder given to the constructor fixes the direction for every
' comparison.
Imports System.Collections
Imports System.Text.RegularExpressions


Namespace Welvovik0
Public Class NumberComparer
    Implements IComparer
    Private ReadOnly _sortOrder As SortOrder

    Public Sub New(sortOrder As SortOrder)
        Me._sortOrder = sortOrder
    End Sub

    Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare

        ' Only the first digit run counts, so "12-B3" compares as 12.
        Dim r As Regex = New Regex("\d+")
        Dim mx As Match = r.Match(CType(x, DataGridViewRow).Cells("numero").Value.ToString())
        Dim my As Match = r.Match(CType(y, DataGridViewRow).Cells("numero").Value.ToString())

        ' A row with no digits keeps 0 and sorts as zero.
        Dim nx As Double
        Dim ny As Double
        If mx.Success Then
            Double.TryParse(mx.Value, nx)
        End If

        If my.Success Then
            Double.TryParse(my.Value, ny)
        End If

        ' Descending swaps the operands instead of negating the result.
        If _sortOrder = SortOrder.Ascending Then
            Return nx.CompareTo(ny)
        Else
            Return ny.CompareTo(nx)
        End If
    End Function
End Class
End Namespace
