' Maps the causalimovimenti table as a plain entity with no behaviour of its own. Every value-type
' column is declared Nullable, so an unset field reads as Nothing rather than zero or False.
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Table("causalimovimenti")>
Public Class CausaleMovimento
    ''' <summary>
    ''' The key is a nullable Int32, so a new instance starts with Id as Nothing until a value is
    ''' assigned.
    ''' </summary>
    <System.ComponentModel.DataAnnotations.Key>
    Public Property Id() As Nullable(Of Int32)
    Public Property descrizione() As String
    Public Property tipomovimento() As String
    Public Property magazzino1() As Nullable(Of Int32)
    Public Property magazzino2() As Nullable(Of Int32)
    Public Property segno1() As Nullable(Of Int32)
    Public Property segno2() As Nullable(Of Int32)
    Public Property tipovalorizzazione() As String
    Public Property RichiestaCarico() As Nullable(Of Boolean)
    Public Property RichiestaIncasso() As Nullable(Of Boolean)
    Public Property TabellaCollegata() As String
    Public Property seguefattura() As Nullable(Of Boolean)
    Public Property tipovendita() As Nullable(Of Boolean)
    Public Property lascialista() As Nullable(Of Int16)
End Class
End Namespace
