' Maps a row of the Pagamento table to properties for object-relational mapping. Every number is
' nullable, so an empty column in the database loads as Nothing.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Table("Pagamento")>
Public Class Pagamento
    Public Property ID As Integer?
    ''' <summary>
    ''' Codice, not ID, is the key the mapping uses to identify each row. ID is kept only as an
    ''' ordinary nullable column.
    ''' </summary>
    <Key()> Public Property Codice As Integer?
    Public Property Descrizione As String
    Public Property TipoPagamento As Integer?
    Public Property NRate As Integer?
    Public Property TipoScadenza1 As Integer?
    Public Property ScadenzaGG As Integer?
    Public Property Decorrenza As Integer?
    Public Property Frequenza As Integer?
    Public Property TipoScadenza2 As Integer?
    Public Property ImportoBollo As Decimal?
    Public Property Codice_FE As String
    Public Property IbanFE As String
    Public Property IstitutoFinanziarioFE As String
End Class
End Namespace
