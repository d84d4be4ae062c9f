' Settings for a winning-receipt draw: minimum spend, top number, printed text and draw count.
Namespace Welvovik0
Public Class ScontrinoVincente
    Public Property MinimaSpesa As Decimal
    Public Property MaxNumero As Integer
    Public Property TestoDaStampare As String
    Public Property NumeroEstrazioni As Integer

End Class
End Namespace
