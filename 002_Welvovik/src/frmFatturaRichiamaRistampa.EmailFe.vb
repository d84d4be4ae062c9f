' Event handlers for the invoice reprint form: they render stored electronic-invoice XML, email
' it, and support grid display, paging and the inactivity timer. Both invoice handlers turn an
' invoice's stored XML into HTML with the fatturaelettronica.xsl stylesheet from the application's
' assets folder and write that HTML to the temp folder. They then try to convert it to PDF. The
' single-invoice handler opens the result. The batch handler attaches it to an email and records
' each send attempt in EmailInviatas, which the log handler lists. Paging handlers move
' CurrentPage within the bounds set by PageSize and contaTutti, then reload the grid through
' RiempiGriglia.
Imports System.Data.Entity.Migrations
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Xml
Imports System.Xml.Xsl
Imports Excel = Microsoft.Office.Interop.Excel
Imports Welvovik.Welvovik0


Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the invoice in the grid's current row: a PDF opens with its associated program, and if
    ''' no PDF is produced the HTML is shown in a modal FrmBrowser instead.
    ''' </summary>
    Private Sub ToolStripMenuItem19_Click(sender As Object, e As EventArgs)
        Using db As New DBWelvovik
            ' Val yields 0 for a non-numeric cell, so such a row finds no invoice and falls into
            ' the "select" message below.
            Dim IdNumber As Double = Val(griglia.CurrentRow.Cells("idnumber").Value)
            Dim resultsf = (From x In db.Fatturas Where x.idnumber = IdNumber).FirstOrDefault
            If resultsf Is Nothing Then
                MsgBox("Selezionare una partita", MsgBoxStyle.Information)
                Exit Sub
            End If
            If resultsf.nomefilexml = "" Then
                MsgBox("Nessuna fattura disponibile", MsgBoxStyle.Information)
                Exit Sub
            End If
            Dim fileName As String = resultsf.nomefilexml
            Dim xslPath As String = My.Application.Info.DirectoryPath & "\assets\fatturaelettronica.xsl"
            ' The HTML copy is named after the XML file name with its extension swapped, so
            ' reprinting the same invoice overwrites the same temp file.
            Dim outputPath As String = Path.GetTempPath & "\" & Path.GetFileNameWithoutExtension(fileName) & ".html"

            ' Load the XML document
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(resultsf.XML)

            ' Create an XSL transform object
            Dim xslTransform As New XslCompiledTransform()
            xslTransform.Load(xslPath)

            Using sw As New StringWriter()
                Using writer As New XmlTextWriter(sw)
                    ' No XSLT arguments are passed, so the stylesheet gets only the invoice XML as
                    ' input.
                    xslTransform.Transform(xmlDoc, Nothing, writer)
                End Using

                Dim htmlContent As String = sw.ToString()

                File.WriteAllText(outputPath, htmlContent)
                ' HTMLtoPDF's return value is used as a file path, and an empty string is taken to
                ' mean no PDF was made.
                Dim pdf As String = Funzioni.HTMLtoPDF(htmlContent)
                If pdf = "" Then
                    Dim browser As New FrmBrowser
                    browser.WebBrowser1.DocumentText = htmlContent
                    browser.ShowDialog()
                    browser.Dispose()
                Else
                    Process.Start(pdf)
                End If
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Emails the invoices of every selected row in two passes. The first pass collects invoice ids
    ''' and counts customers whose first address is not valid, for the confirmation prompt. The
    ''' second pass renders, sends and logs each one.
    ''' </summary>
    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs)
        Using db As New DBWelvovik
            Dim IndiciInteressati As New List(Of Integer)
            Dim ListaRS As New List(Of Integer)
            Dim emailassenti As Int16 = 0
            ' SelectedCells can hold several cells of the same row, so IndiciInteressati keeps
            ' each row from being counted twice.
            For Each cella As DataGridViewCell In griglia.SelectedCells
                If Not IndiciInteressati.Contains(cella.RowIndex) Then
                    IndiciInteressati.Add(cella.RowIndex)
                    Dim Idranumber As Double = Val(griglia.Rows(cella.RowIndex).Cells("idnumber").Value)
                    Dim resultsf = (From x In db.Fatturas.Include("Cliente") Where x.idnumber = Idranumber).FirstOrDefault
                    If resultsf IsNot Nothing Then
                        If Not Funzioni.IsValidEmail((resultsf.Cliente.indirizzoemail & "").Split(";")(0)) Then emailassenti += 1
                        ListaRS.Add(Idranumber)
                    End If
                End If
            Next
            ' The prompt shows selected invoices over invalid addresses, e.g. "Inviare 5/1" for
            ' five invoices where one customer's first address failed validation.
            If MsgBox("Inviare " & ListaRS.Count & "/" & emailassenti & " copie di Fatture elettroniche via email?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
            Dim inviate As Int16 = 0
            For Each idra In ListaRS
                Dim resultsf = (From x In db.Fatturas.Include("Cliente") Where x.idnumber = idra).FirstOrDefault
                ' Exit Sub here stops the whole batch, and invoices processed before this one keep
                ' their sends and log rows.
                If resultsf Is Nothing Then
                    MsgBox("Selezionare una partita", MsgBoxStyle.Information)
                    Exit Sub
                End If
                If resultsf.nomefilexml = "" Then
                    MsgBox("Nessuna fattura disponibile", MsgBoxStyle.Information)
                    Exit Sub
                End If
                Dim fileName As String = resultsf.nomefilexml
                Dim xslPath As String = My.Application.Info.DirectoryPath & "\assets\fatturaelettronica.xsl"
                Dim outputPath As String = Path.GetTempPath & "\" & Path.GetFileNameWithoutExtension(fileName) & ".html"

                ' Load the XML document
                Dim xmlDoc As New XmlDocument
                xmlDoc.LoadXml(resultsf.XML)

                ' Create an XSL transform object
                Dim xslTransform As New XslCompiledTransform()
                xslTransform.Load(xslPath)

                Using sw As New StringWriter()
                    Using writer As New XmlTextWriter(sw)
                        xslTransform.Transform(xmlDoc, Nothing, writer)
                    End Using

                    Dim htmlContent As String = sw.ToString()

                    File.WriteAllText(outputPath, htmlContent)
                    Dim pdf As String = Funzioni.HTMLtoPDF(htmlContent)
                    If pdf <> "" Then
                        ' The attachment is the PDF when conversion succeeded, otherwise the HTML
                        ' file written just above.
                        outputPath = pdf
                    End If
                    Dim cliente = (From x In db.Clientes Where x.codice = resultsf.codcliente).FirstOrDefault
                    Dim jss As String = Module1.ParametriObj.MailCredenziali
                    ' The SMTP settings are stored as JSON in the parameters and are deserialized
                    ' again for each invoice.
                    Dim MailCredenziali As MailCredenziali = Newtonsoft.Json.JsonConvert.DeserializeObject(Of MailCredenziali)(jss)

                    Dim DatiMail As New MailDati With
                    {
                        .Mittente = MailCredenziali.Mittente,
                        .Password = MailCredenziali.Password,
                        .SmtpClient = MailCredenziali.SmtpClient,
                        .Port = MailCredenziali.Port,
                        .ToDest = cliente.indirizzoemail,
                        .From = MailCredenziali.From,
                        .Subject = "Fattura " & resultsf.numdoc,
                        .IsBodyHtml = True,
                        .EnableSsl = MailCredenziali.EnableSsl,
                        .Body = ""
                        }
                    ' Carriage returns are stripped before line feeds become </br>, so each CRLF
                    ' yields one HTML break instead of two.
                    DatiMail.Body &= (Module1.ParametriObj.RagioneSoc & vbCrLf & vbCrLf & "Fattura n. " & resultsf.numdoc & " del " & resultsf.Datadoc.Value.ToShortDateString()).Replace(vbCr, "").Replace(vbLf, "</br>")
                    DatiMail.Body &= ("</br>")
                    DatiMail.Body &= ("</br>")
                    DatiMail.Body &= ("</br>")
                    DatiMail.Attachments = New List(Of String)
                    DatiMail.Attachments.Add(outputPath)
                    If MailCredenziali.Images IsNot Nothing Then
                        For Each image In MailCredenziali.Images
                            ' Each configured image is referenced by a content id equal to its
                            ' file name without extension and is also added as an attachment.
                            DatiMail.Body &= ("<div><img style=""max-width: 400px;height: auto;"" src='cid:" & Path.GetFileNameWithoutExtension(image) & "'/><div>")
                            DatiMail.Attachments.Add(image)
                        Next
                    End If

                    ' The result is a pair: Item1 is the success flag and Item2 the error message,
                    ' and both go into the log row.
                    Dim ris = Funzioni.InviaEmailConLibero(DatiMail)
                    Dim em As New EmailInviata
                    em.Data = Now
                    em.CodCliente = resultsf.codcliente
                    em.IndirizzoEmail = resultsf.Cliente.indirizzoemail
                    em.Subject = DatiMail.Subject
                    em.Esito = ris.Item1
                    em.ErrorMessage = ris.Item2
                    ' Every attempt is saved at once, success or failure, so the log survives an
                    ' abort later in the batch.
                    db.EmailInviatas.AddOrUpdate(em)
                    db.SaveChanges()
                    If ris.Item1 Then
                        inviate += 1
                    Else
                    End If
                End Using
            Next
            MsgBox("Email inviasta con successo " & inviate & "/" & ListaRS.Count, MsgBoxStyle.Information)
        End Using
    End Sub

    Private Sub ToolStripMenuItem21_Click(sender As Object, e As EventArgs)
        Using db As New DBWelvovik
            Dim frm As New FrmElenco
            ' Shows the email send log with the newest attempts first.
            Dim resultss = (From x In db.EmailInviatas Order By x.Data Descending).ToList
            frm.griglia.DataSource = resultss
            frm.ShowDialog()
            frm.Dispose()
        End Using
    End Sub

    ''' <summary>
    ''' Lists invoices dated within the last 30 days that have a detail code appearing at least
    ''' twice.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click_1(sender As Object, e As EventArgs)
        Using db As New DBWelvovik
            Dim dataa As DateTime = Now.AddDays(-30)
            Dim ris = (From x In db.Fatturas Where x.Datadoc > dataa).ToList
            Dim frm As New FrmElenco
            Dim result As New List(Of Fattura)
            For Each fa In ris
                ' Empty or missing codes are dropped before grouping, so repeated blank rows never
                ' qualify an invoice.
                Dim ListDescription = fa.FatturaDetts.Where(Function(y) Not String.IsNullOrEmpty(y.Codice)).Select(Function(x) x.Codice).GroupBy(Function(r) r)
                ' With detail codes A, B, A, group A has a count of 2, so the invoice is listed.
                ' With A, B, C, every count is 1 and it is not.
                Dim Listcounts = ListDescription.Select(Function(g) New With {.Codice = g.Key, .Conteggio = g.Count()}).Any(Function(group) group.Conteggio >= 2)
                If Listcounts Then result.Add(fa)
            Next
            frm.griglia.DataSource = result
            frm.ShowDialog()
            frm.Dispose()
        End Using
    End Sub
    Private Sub frmFatturaRichiamaRistampa_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        If Not Module1.ParametriObjB.ControlloInattivita Then Exit Sub
        ' The timer is not reset when the user type is not 1 and the 23rd character (Mid is
        ' 1-based) of glchiaveutente is "0".
        If TipoUtente <> 1 And Mid(glchiaveutente, 23, 1) = "0" Then Exit Sub
        Call InactivityMonitor.ResetInactivityTime()
    End Sub

    ''' <summary>
    ''' Keyboard counterpart of the mouse handler above, with the same conditions for resetting the
    ''' inactivity timer.
    ''' </summary>
    Private Sub frmFatturaRichiamaRistampa_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If Not Module1.ParametriObjB.ControlloInattivita Then Exit Sub
        If TipoUtente <> 1 And Mid(glchiaveutente, 23, 1) = "0" Then Exit Sub
        Call InactivityMonitor.ResetInactivityTime()
    End Sub

    Private Sub griglia_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs)
        ' A negative index is passed for the header row, which has no data cells to colour.
        If e.RowIndex < 0 Then Exit Sub
        Dim row As DataGridViewRow = griglia.Rows(e.RowIndex) ' Get the row for the passed value 
        Dim tipo As String = row.Cells("colore").Value
        ' The colore value is compared numerically: 1 paints the row light green and 2 paints it
        ' red, and any other value leaves the existing colours.
        If tipo = 1 Then
            For Each pp As DataGridViewCell In row.Cells
                pp.Style.BackColor = System.Drawing.Color.LightGreen
            Next
        End If
        If tipo = 2 Then
            For Each pp As DataGridViewCell In row.Cells
                pp.Style.BackColor = System.Drawing.Color.Red
            Next
        End If
    End Sub

    Private Sub griglia_DataError(sender As Object, e As DataGridViewDataErrorEventArgs)
        ' Handling the event with Cancel set stops the grid from raising its default error for
        ' cell values it cannot format or parse.
        e.Cancel = True
    End Sub

    Private Sub griglia_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
        Exit Sub
    End Sub

    Private Sub tipodocumento_SelectedIndexChanged(sender As Object, e As EventArgs)
        Exit Sub
    End Sub

    ''' <summary>
    ''' CurrentPage is zero-based, so the back button stops at the first page.
    ''' </summary>
    Private Sub Indietro_Click(sender As Object, e As EventArgs)
        If CurrentPage > 0 Then
            CurrentPage -= 1
            RiempiGriglia()
        End If
    End Sub

    Private Sub Avanti_Click(sender As Object, e As EventArgs)
        ' Moves forward only if the next page starts before contaTutti. With PageSize 50 and 120
        ' rows, page 1 can advance because 2*50=100<120, but page 2 stops because 150 is not below
        ' 120.
        If (CurrentPage + 1) * PageSize < contaTutti Then
            CurrentPage += 1
            RiempiGriglia()
        End If
    End Sub



End Class
