' Holds MySQL connection settings as an entity keyed by ID; with no Table attribute, its table
' name follows convention.
Imports System.ComponentModel.DataAnnotations
Namespace Welvovik0


Public Class MysqlParametri
    <Key>
    Public Property ID As Integer
    Public Property Driver As String
    Public Property Server As String
    Public Property Username As String
    Public Property Port As String
    Public Property Database As String
    Public Property Password As String
End Class


End Namespace
