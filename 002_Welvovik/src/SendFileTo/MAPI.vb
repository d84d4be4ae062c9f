Namespace SendFileTo
    ''' <summary>
    ''' Invio di un messaggio con allegati. Non c'è un client di posta MAPI: il messaggio parte
    ''' per SMTP con le credenziali di posta dei parametri (ParametriObj.MailCredenziali), sia
    ''' "diretto" sia "popup".
    ''' </summary>
    Public Class MAPI
        ''' <summary>
        ''' Recipients pile up across AddRecipientTo calls and nothing here clears them, so each
        ''' later send on the same instance goes to every address added so far.
        ''' </summary>
        Private ReadOnly destinatari As New List(Of String)
        Private ReadOnly allegati As New List(Of String)

        ''' <summary>
        ''' Any string is accepted, blanks and duplicates included, and the result is always True.
        ''' </summary>
        Public Function AddRecipientTo(email As String) As Boolean
            destinatari.Add(email)
            Return True
        End Function

        ''' <summary>
        ''' The path is stored as given, and nothing here checks that the file exists.
        ''' </summary>
        Public Function AddAttachment(strAttachmentFileName As String) As Boolean
            allegati.Add(strAttachmentFileName)
            Return True
        End Function

        Public Function SendMailPopup(strSubject As String, strBody As String) As Integer
            Return SendMail(strSubject, strBody)
        End Function

        Public Function SendMailDirect(strSubject As String, strBody As String) As Integer
            Return SendMail(strSubject, strBody)
        End Function

        ''' <summary>
        ''' Returns 0 on success. On failure it returns 1, after showing the failure reason in a
        ''' message box.
        ''' </summary>
        Private Function SendMail(oggetto As String, testo As String) As Integer
            ' The credentials are parsed from the JSON parameter on every send, so a changed
            ' parameter applies to the next message.
            Dim credenziali = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Welvovik0.MailCredenziali)(Module1.ParametriObj.MailCredenziali)
            ' The recipients are joined with semicolons, so "a" and "b" become "a;b". The body
            ' always goes out as plain text.
            Dim dati As New Welvovik0.MailDati With {
                .Mittente = credenziali.Mittente,
                .Password = credenziali.Password,
                .SmtpClient = credenziali.SmtpClient,
                .Port = credenziali.Port,
                .EnableSsl = credenziali.EnableSsl,
                .From = credenziali.From,
                .CC = credenziali.CC,
                .ToDest = String.Join(";", destinatari),
                .Subject = oggetto,
                .Body = testo,
                .IsBodyHtml = False,
                .Attachments = allegati
            }
            ' Item1 of the result tells whether the send succeeded, and Item2 carries the text
            ' shown when it did not.
            Dim esito = Funzioni.InviaEmailConLibero(dati)
            If Not esito.Item1 Then
                MsgBox("Invio e-mail non riuscito: " & esito.Item2, MsgBoxStyle.Exclamation)
                Return 1
            End If
            Return 0
        End Function
    End Class
End Namespace
