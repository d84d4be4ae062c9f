''' <summary>
''' Plain record of one past sale: article, date and quantity, with no ML.NET column mapping.
''' </summary>
Public Class VenditaStorico
    Public Property Id As Integer
    Public Property IdArticolo As Integer
    Public Property Data As DateTime
    Public Property Quantita As Integer

End Class
