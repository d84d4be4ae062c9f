' Partial form logic for a ledger-search window. Selecting grid rows totals a balance for the
' current account code, a menu item emails an HTML statement to the customer matching the
' sottoconto field, and a button opens that customer's record. Each handler opens its own
' DBWelvovik context in a Using block, so no entity state carries over between calls. The email
' path checks the sottoconto, customer and address, confirms there are postings in the date range,
' builds the body from the grid's rows, sends it, and logs the outcome as an EmailInviata record.
Imports Welvovik.Welvovik0
Imports System.Data.Entity
Imports System.Data.Entity.Migrations
Imports Newtonsoft.Json

Partial Public Class frmcontricerca
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recomputes the total from zero on every selection change, so the label reflects only the
    ''' rows selected now.
    ''' </summary>
    Private Sub griglia_SelectionChanged(sender As Object, e As EventArgs) Handles griglia.SelectionChanged
        Using db As New DBWelvovik
            Dim importoDaChiudere As Decimal = 0

            For Each row In griglia.SelectedRows
                ' Column 0 holds the registration ID; Val yields 0 for empty or non-numeric cells,
                ' and the check below skips those.
                Dim id As Double = Val(row.Cells(0).Value)

                If id > 0 Then
                    Dim contreg = db.ContRegistraziones.Include("ContRegistrazioneDetts").FirstOrDefault(Function(x) x.ID = id)
                    If contreg IsNot Nothing Then
                        ' Only detail lines whose Codice matches the codice field count, each
                        ' adding dare minus avere; for example, 100 dare and 30 avere add 70.
                        importoDaChiudere += contreg.ContRegistrazioneDetts.Where(Function(x) x.Codice = codice.Text).Sum(Function(x) x.ImportoDare - x.ImportoAvere)
                    End If
                End If

            Next

            ' Shown as a magnitude, so a net of -70 and a net of +70 both display 70.
            ImportoAChiudere.Text = Math.Abs(importoDaChiudere)
        End Using
    End Sub

    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem7.Click
        Using db As New DBWelvovik
            Dim sott = mylibreria.CdblX(sottoconto.Text)
            ' A CdblX result of 0 is treated as no sottoconto entered.
            If sott = 0 Then
                MsgBox("Indicare un sottoconto", vbCritical)
                Exit Sub
            End If

            Dim client = db.Clientes.FirstOrDefault(Function(x) x.codice = sott)
            If client Is Nothing Then
                MsgBox("Indicare un sottoconto", vbCritical)
                Exit Sub
            End If
            ' A null address is replaced with an empty string before validation.
            If Funzioni.IsValidEmail(If(client.indirizzoemail, "")) = False Then
                MsgBox("Indirizzo email anagrafica non valido", vbCritical)
                Exit Sub
            End If

            ' CDate throws if either date field does not parse.
            Dim dad = CDate(dalladata.Text)
            Dim all = CDate(alladata.Text)

            ' This query only decides whether anything exists to send; the emailed table is built
            ' from the grid, not from these rows. It excludes registrations with giallo set and
            ' sorts by date, then ID.
            Dim rows = db.ContRegistrazioneDetts.Where(Function(x) x.SottoConto = sott).Where(Function(x) x.ContRegistrazione.DataRegistrazione >= dad).Where(Function(x) x.ContRegistrazione.DataRegistrazione <= all).Where(Function(x) Not x.ContRegistrazione.giallo).OrderBy(Function(x) x.ContRegistrazione.DataRegistrazione).ThenBy(Function(x) x.ID).ToList
            If rows.Count = 0 Then
                MsgBox("Non ci sono registrazioni da inviare", vbInformation)
                Exit Sub
            End If

            If MsgBox("Invio email con estratto conto all'anagrafica specificata. Continuare?", vbQuestion + vbYesNo) = vbNo Then
                Exit Sub
            End If

            ' SMTP settings come from JSON stored in ParametriObj.MailCredenziali.
            Dim CredenzialiDef = JsonConvert.DeserializeObject(Of MailCredenziali)(ParametriObj.MailCredenziali)
            Dim messaggio As New MailDati
            messaggio.Mittente = CredenzialiDef.Mittente
            messaggio.Password = CredenzialiDef.Password
            messaggio.SmtpClient = CredenzialiDef.SmtpClient
            messaggio.Port = CredenzialiDef.Port
            messaggio.ToDest = client.indirizzoemail
            messaggio.From = CredenzialiDef.From
            messaggio.Subject = "Estratto conto fatture"

            messaggio.Body = ""
            messaggio.Body += "<h5>Spett.le " & client.RagioneRagione2 & ",</br>"
            messaggio.Body += "di seguito le partite a Vs. debito nei nostri confronti:</br>"
            messaggio.Body += "</br>"

            messaggio.Body += "<table border='1'>"

            messaggio.Body += "<tr>"
            ' Takes columns 1 through 7 but skips 5, giving six header cells; the data loop skips
            ' the same column so values stay under their headers.
            For i = 1 To 7
                If i = 5 Then Continue For
                messaggio.Body += "<th>" & griglia.Columns(i).HeaderText & "</th>"
            Next
            messaggio.Body += "</tr>"

            ' Every grid row is included, not only the selected ones.
            For i = 0 To griglia.Rows.Count - 1
                messaggio.Body += "<tr>"
                For x = 1 To 7
                    If x = 5 Then Continue For
                    messaggio.Body += "<td>" & griglia.Rows(i).Cells(x).Value & "</td>"
                Next
                messaggio.Body += "</tr>"
            Next

            messaggio.Body += "</table>"

            messaggio.Body += "<h5>Cordiali saluti</h5>"
            ' Refers to an inline image by content ID; the only attachment added is the logo file.
            messaggio.Body += "<img src='cid:immagineID'/>"

            messaggio.IsBodyHtml = True
            messaggio.Attachments = New List(Of String)
            messaggio.Attachments.Add(My.Application.Info.DirectoryPath & "\assets\logo.png")

            ' Item1 is the success flag and Item2 the error message; both are stored in the log
            ' record.
            Dim esito = Funzioni.InviaEmailConLibero(messaggio)

            Dim mailInviata As New EmailInviata
            mailInviata.Data = Now
            mailInviata.CodCliente = CInt(sott)
            mailInviata.IndirizzoEmail = messaggio.ToDest
            mailInviata.Subject = messaggio.Subject
            mailInviata.Esito = esito.Item1
            mailInviata.ErrorMessage = esito.Item2

            ' The log is saved whether sending succeeded or failed.
            db.EmailInviatas.AddOrUpdate(mailInviata)
            db.SaveChanges()

            If esito.Item1 = True Then
                MsgBox("Email inviasta con successo", vbInformation)
            Else
                MsgBox("Errore nell'invio email", vbCritical)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Opens the matching customer record modally; if no customer matches, nothing happens.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Using db As New DBWelvovik
            Dim sott = mylibreria.CdblX(sottoconto.Text)
            Dim ri = db.Clientes.FirstOrDefault(Function(x) x.codice = sott)
            If ri IsNot Nothing Then
                Dim frm As New FrmAnagrafica
                ' The code is set before ShowDialog, so the form already has it when it opens.
                frm.codice.Text = ri.codice
                frm.ShowDialog()
                frm.Dispose()
            End If
        End Using
    End Sub

End Class
