''' <summary>
''' Parametri (JSON in ParametriPerPCB.ParametriTooEasyAPI) del collegamento a TooEasyAPI per
''' l'invio delle giacenze.
''' </summary>
Public Class ParametriTooEasyAPI
    Public Property Endpoint As String
    Public Property Username As String
    Public Property Password As String
End Class
