Namespace Android
''' <summary>
''' Parametri dell'app Android (JSON in ParametriObj.OrarioApp): orario in cui l'app lavora.
''' </summary>
Public Class Parametri
    Public Property OraInizio As String
    Public Property OraFine As String
End Class
End Namespace
