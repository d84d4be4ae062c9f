' Receives an ML.NET prediction, because ColumnName binds the model's Score output column to
' PredictedVendite.
Imports Microsoft.ML.Data

Public Class VenditePrevisione
    <ColumnName("Score")> Public Property PredictedVendite As Single
End Class
