' Maps each row of the commesse table to an object keyed by the integer Id, with an optional
' IdArticolo.
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.ComponentModel.DataAnnotations

Namespace Welvovik0
<Table("commesse")>
Public Class Commessa
    <Key>
    Public Property Id As Integer
    Public Property IdArticolo As Integer?

    Public Property CodiceBarre As String
    Public Property Principale As Boolean


End Class
End Namespace
