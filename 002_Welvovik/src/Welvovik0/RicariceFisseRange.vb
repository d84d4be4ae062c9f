' Plain data holder; its Decimal fields are not nullable, so they start at zero.
Namespace Welvovik0
Public Class RicariceFisseRange
    Public Property DalPrezzo As Decimal
    Public Property AlPrezzo As Decimal
    Public Property CifreArrotondamento As Decimal
    Public Property Categoria As String
End Class
End Namespace
