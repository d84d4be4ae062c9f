''' <summary>
''' Plain holder for ShopCode, a connection string, a username and a password.
''' </summary>
Public Class ParametriProfimaxCloud
    Public Property ShopCode As String
    Public Property ConnectionString As String
    Public Property Password As String
    Public Property Username As String
End Class
