' A delivery document identified by date and number, with an integer reference list.
Namespace Welvovik0
Public Class FatturaDDT
    Public Property Data As DateTime
    Public Property Numero As String
    Public Property RiferimentoNumeroLineas As List(Of Integer)

End Class
End Namespace
