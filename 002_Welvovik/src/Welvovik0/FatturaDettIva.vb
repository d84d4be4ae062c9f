' One VAT group of an invoice: code, rate, taxable base, tax amount, and nature and collectability
' text.
Namespace Welvovik0
Public Class FatturaDettIva
    Public Property CodiceIva As Integer
    ''' <summary>
    ''' Integer type, so the rate holds only whole numbers.
    ''' </summary>
    Public Property AliquotaIva As Integer
    Public Property Imponibile As Decimal
    Public Property Imposta As Decimal

    Public Property RiferimentoNormativo As String
    Public Property Natura As String
    Public Property EsigibilitaIVA As String

End Class
End Namespace
