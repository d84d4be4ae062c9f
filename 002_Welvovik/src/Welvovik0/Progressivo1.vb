' Maps a row of the progressivi1 table to properties. Unlike Pagamento, every numeric property
' here is non-nullable, so each of those columns is expected to hold a value.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Table("progressivi1")>
Public Class Progressivo1
    ''' <summary>
    ''' id is the key that the mapping uses to identify each row.
    ''' </summary>
    <Key()> Public Property id As Integer
    Public Property tipo As String
    Public Property numero As Integer
    Public Property lettera As String
    Public Property dicituradocumento As String
    Public Property nomefilemodulo As String
    Public Property InvertifunzionePrezziIva As Integer
    Public Property ncopie As Integer
    Public Property magazzino As Integer
    Public Property priorita As Integer
End Class
End Namespace
