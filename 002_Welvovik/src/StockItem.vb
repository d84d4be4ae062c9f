''' <summary>
''' Holds a stock item's sku and quantity as plain properties.
''' </summary>
Public Class StockItem
    Public Property sku As String
    Public Property qty As Integer
End Class
