' SMTP sender settings, pre-filled with name, address, password, server, port 587, SSL off and
' empty CC.
Namespace Welvovik0
Public Class MailCredenziali
    Public Property From As String = "Nome tua azienda"
    Public Property Mittente As String = "tuamail@libero.it"
    Public Property Password As String = "1234567"
    Public Property SmtpClient As String = "smtp.libero.it"
    Public Property CC As String = ""
    Public Property Port As Integer = 587
    Public Property EnableSsl As Boolean = False


    ''' <summary>
    ''' Never initialised, so it is Nothing until a caller assigns a list.
    ''' </summary>
    Public Property Images As List(Of String)

End Class
End Namespace
