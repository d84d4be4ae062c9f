' Outcome holder: Esito defaults False and Messaggio empty until set.
Namespace Welvovik0
Public Class RispostaEsito
    Public Property Esito As Boolean = False
    Public Property Messaggio As String = ""
End Class
End Namespace
