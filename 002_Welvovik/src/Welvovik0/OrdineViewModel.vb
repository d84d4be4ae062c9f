' Carries one order row as plain properties with no logic. Dates, totals and both Boolean? flags
' are nullable, so each can be Nothing as well as a value.
Namespace Welvovik0
Public Class OrdineViewModel
    Public Property Id As Integer?
    Public Property Data As Date?
    Public Property Numero As String
    Public Property Intestazione As String
    Public Property Citta As String
    Public Property TotaleQuantita As Decimal?
    Public Property TotaleDocumento As Decimal?

    Public Property DataLavorazione As Date?

    Public Property Riferimento As String

    Public Property Stato As String

    Public Property Operatore As String

    Public Property OrdineAccettato As Boolean?
    Public Property OrdineSospeso As Boolean?

End Class
End Namespace
