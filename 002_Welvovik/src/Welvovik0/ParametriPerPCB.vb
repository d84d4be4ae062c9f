' Holds configuration values as plain properties, and it carries no table or key annotation,
' unlike the entity classes beside it.
Namespace Welvovik0
Public Class ParametriPerPCB
    Public Property ParametriTooEasyAPI() As String
    Public Property AttivaPDADiretto() As Boolean
    Public Property RitardoInvioECR() As Integer
    Public Property IPPos() As String
    Public Property PortaPos() As Integer

    Public Property TipoDocumentoDaPreventivi() As Integer

    Public Property SendDataToEcrEthVersione1() As Boolean
End Class
End Namespace
