' Maps the EstrazioneGiornaliera table. All columns are non-nullable value types, so unset fields
' default to zero, False or Date.MinValue.
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Table("EstrazioneGiornaliera")>
Public Class EstrazioneGiornaliera
    <System.ComponentModel.DataAnnotations.Key>
    Public Property ID() As Integer
    Public Property Data() As Date
    Public Property Numero() As Integer
    Public Property Estratto() As Boolean
    Public Property Importo() As Decimal
End Class
End Namespace
