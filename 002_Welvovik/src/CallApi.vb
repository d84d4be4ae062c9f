' Sends filter-based requests to a remote HTTP service and emails a file as an attachment over
' SMTP. GetJson serializes the filter given to the constructor into a form field. It posts that
' field to a path chosen by the service name and returns the reply as text. SendMail reads every
' setting from a ParametriMail object, so callers fill that object first.
Imports Welvovik.Welvovik0
Imports System.IO
Imports System.Net

Public Class CallApi
    Private ListadaStampare As New List(Of String)
    Private filtro As New Filtro
    Private servizio As String


    ''' <summary>
    ''' The field initializer's Filtro is replaced here by the caller's instance.
    ''' </summary>
    Public Sub New(_servizio As String, _filtro As Filtro)
        filtro = _filtro
        servizio = _servizio
    End Sub

    ''' <summary>
    ''' With this constructor GetJson serializes Nothing, which Json.NET writes as the text null,
    ''' and posts to the bare service path.
    ''' </summary>
    Public Sub New()
        filtro = Nothing
        servizio = ""
    End Sub

    Public Function GetJson() As String
        Using wb As New WebClient()

            Dim data As New Collections.Specialized.NameValueCollection()
            data.Add("key", "YOUR_API_KEY")

            Dim json_string As String
            json_string = Newtonsoft.Json.JsonConvert.SerializeObject(filtro)

            data.Add("body", json_string)

            ' UploadValues sends the pairs form-URL-encoded, and the raw byte reply is decoded as
            ' UTF-8 below.
            Dim response2 As Byte() = wb.UploadValues("http://www.service.example/service/" & servizio, "POST", data)
            Return Text.Encoding.UTF8.GetString(response2)

        End Using



    End Function

    Public Sub SendMail(parametriMail As ParametriMail)
        Dim mail As New System.Net.Mail.MailMessage
        mail.From = New System.Net.Mail.MailAddress(parametriMail.MailFrom)
        mail.To.Add(parametriMail.MailTo)
        mail.Headers.Add("Message-Id", String.Format("<{0}@{1}>", Guid.NewGuid.ToString(), parametriMail.ServerUscita))


        mail.Subject = parametriMail.Oggetto
        mail.Body = parametriMail.Messaggio
        mail.IsBodyHtml = True

        ' A relative attachment path resolves against the process's current directory.
        Dim percorsoAllegato As String = Path.GetFullPath(parametriMail.Allegato)

        mail.Attachments.Add(New System.Net.Mail.Attachment(percorsoAllegato))

        Dim smtp As New System.Net.Mail.SmtpClient()
        smtp.UseDefaultCredentials = False
        smtp.Credentials = New System.Net.NetworkCredential(parametriMail.NomeUtente, parametriMail.Password)
        smtp.EnableSsl = True
        smtp.Port = parametriMail.PortaUscita
        smtp.Host = parametriMail.ServerUscita
        ' Finally disposes the message and the client whether or not Send throws, and a send error
        ' still reaches the caller.
        Try
            smtp.Send(mail)
        Finally
            mail.Dispose() : smtp.Dispose()
        End Try

    End Sub
End Class


Public Class ParametriMail
    Public Property MailFrom As String
    Public Property MailTo As String
    Public Property ServerUscita As String
    Public Property Oggetto As String
    Public Property Messaggio As String
    Public Property Allegato As String
    Public Property PortaUscita As Integer
    Public Property NomeUtente As String
    Public Property Password As String
End Class
