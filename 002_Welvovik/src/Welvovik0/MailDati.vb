' Everything needed to send one message: server login, sender, recipient, subject, body, CC and
' attachments.
Namespace Welvovik0
Public Class MailDati
    Public Property Mittente As String
    Public Property Password As String
    Public Property SmtpClient As String
    Public Property Port As Integer
    Public Property From As String
    Public Property ToDest As String
    Public Property Subject As String
    Public Property Body As String
    Public Property CC As String
    ''' <summary>
    ''' Starts as Nothing.
    ''' </summary>
    Public Property Attachments As List(Of String)
    Public Property IsBodyHtml As Boolean


    ''' <summary>
    ''' Defaults to True here, while MailCredenziali defaults to False, so copied settings must set
    ''' it.
    ''' </summary>
    Public Property EnableSsl As Boolean = True
End Class
End Namespace
