' Represents one sale line for the cash register: the article's data, quantity, unit price, a flat
' discount, up to four percentage discounts, and lot, serial, VAT and department data.
' PrezzoScontato derives the net unit price from these fields.
Namespace ECR
Public Class Vendita

    Public Property Codice As String
    Public Property Descrizione As String
    Public Property UM As String
    Public Property Quantita As Single
    Public Property Prezzo As Decimal
    Public Property PrezzoIntero As Decimal
    Public Property Sconto1 As Single
    Public Property Sconto2 As Single
    Public Property Sconto3 As Single
    Public Property Sconto4 As Single
    Public Property ScontoValore As Decimal

    Public Property Lotto As String
    Public Property Scadenza As String

    Public Property NumeroSeriale As String
    Public Property DataScadenza As String

    Public Property AliquotaIva As Integer

    Public Property Esente As Boolean
    ''' <summary>
    ''' Department defaults to 1 when no value is set.
    ''' </summary>
    Public Property Reparto As Integer = 1
    Public Property PfuDifferenza As Decimal = 0

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Takes the flat ScontoValore off first, then compounds each percentage on the running total
    ''' rather than on Prezzo. For example, Prezzo 100, ScontoValore 10, Sconto1 10 and Sconto2 5
    ''' give 90, then 81, then 76.95. Quantita is not used here.
    ''' </summary>
    Public ReadOnly Property PrezzoScontato As Decimal
        Get
            Dim Tot As Decimal = 0
            Tot = Me.Prezzo - Me.ScontoValore
            Tot = Tot * (1 - CDec(Me.Sconto1) / 100)
            Tot = Tot * (1 - CDec(Me.Sconto2) / 100)
            Tot = Tot * (1 - CDec(Me.Sconto3) / 100)
            Tot = Tot * (1 - CDec(Me.Sconto4) / 100)
            ' Rounds only once, at the end, to two decimals with halves away from zero.
            Return Math.Round(Tot, 2, MidpointRounding.AwayFromZero)
        End Get
    End Property

End Class
End Namespace
