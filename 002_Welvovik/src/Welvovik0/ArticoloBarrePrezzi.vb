' Flat record for one article: code, description, barcode, optional stock quantity and two
' optional prices.
Namespace Welvovik0
Public Class ArticoloBarrePrezzi
    Public Property Id As Integer
    Public Property Codice As String
    Public Property Descrizione As String
    Public Property CodiceBarre As String
    Public Property Esistenza1 As Nullable(Of Single)
    Public Property Prezzo1A As Nullable(Of Decimal)
    Public Property Prezzo1B As Nullable(Of Decimal)
End Class
End Namespace
