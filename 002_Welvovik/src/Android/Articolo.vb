' Holds one item record as plain auto-properties with no logic or validation; prices and cost use
' Decimal, while quantity and rate are whole numbers.
Namespace Android
Public Class Articolo

    Public Property id As Integer

    Public Property Codice As String

    Public Property CodiceBarre As String

    Public Property Descrizione As String

    Public Property Scsffale As String
    Public Property Marca As String
    Public Property CodArtFornitore As String
    Public Property UM As String
    Public Property Costo As Decimal

    Public Property Prezzo1 As Decimal

    Public Property Prezzo2 As Decimal
    Public Property Prezzo3 As Decimal

    Public Property AliquotaIva As Integer

    ''' <summary>
    ''' Integer, so fractional quantities cannot be stored here.
    ''' </summary>
    Public Property Quantita As Integer

End Class
End Namespace
