' Defines an extension that appends each item of a sequence to a SortableBindingList, in
' enumeration order.
Imports System.Runtime.CompilerServices

Public Module Extensions
    <Extension()>
    Public Sub AddRange(Of T)(list As SortableBindingList(Of T), items As IEnumerable(Of T))
        For Each item In items
            list.Add(item)
        Next
    End Sub
End Module
