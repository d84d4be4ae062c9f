' Row of sales input for ML.NET, where each LoadColumn index binds one source column, zero to
' four, to a property.
Imports Microsoft.ML.Data

Public Class ProdottoVendite
    <LoadColumn(0)> Public Property Mese As Single
    <LoadColumn(1)> Public Property Vendite As Single
    <LoadColumn(2)> Public Property IdArticolo As Integer
    <LoadColumn(3)> Public Property Codice As String
    <LoadColumn(4)> Public Property Descrizione As String
End Class
