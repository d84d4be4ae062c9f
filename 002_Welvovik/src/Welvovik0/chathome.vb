' Maps the chathome table to a plain entity keyed by Id, with no navigation properties.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
  <Table("chathome")>
  Public Class ChatHome
    <Key>
    Public Property Id As Integer
    ''' <summary>
    ''' da, a and dataora are nullable columns, so each may be empty.
    ''' </summary>
    Public Property da As System.Nullable(Of Integer)
    Public Property a As System.Nullable(Of Integer)
    Public Property dataora As System.Nullable(Of Date)
    Public Property utente As String
    Public Property testo As String
  End Class
End Namespace
