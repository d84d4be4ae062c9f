' Menu handlers of this form that print, show and email documents built from the rows of griglia.
' Each handler reads an idnum or codcliente from the grid and looks up the Partitarios record in a
' fresh DBWelvovik context. From that record it builds one of three outputs: an iText PDF list, an
' HTML or PDF rendering of the stored electronic-invoice XML made through the XSLT in the assets
' folder, or emails carrying that rendering and logged in EmailInviatas. The reminder handlers
' hand off to frmpartitariosollecitopdf, passing this form and first checking or moving the grid's
' current row, while printing goes through PrintDocument1.
Imports System.Data.Entity
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net.Mail
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports System.Xml
Imports System.Xml.Xsl
Imports iText.Layout.Element
Imports Welvovik.Welvovik0
Imports Microsoft.Office.Interop.Excel
Imports Newtonsoft.Json

Partial Public Class Frmpartitariogriglia
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a PDF listing every visible grid row, in grid order, then opens it with the program
    ''' associated with .pdf files.
    ''' </summary>
    Private Sub StampaElencoFattureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StampaElencoFattureToolStripMenuItem.Click


        Using db As New Welvovik.Welvovik0.DBWelvovik
            ' Each print gets its own name, so a PDF still open in the viewer is not overwritten.
            Dim percorsooutput = Path.Combine(Path.GetTempPath, "output_" & Guid.NewGuid().ToString("N") & ".pdf")

            ' The writer and PDF document live only inside this block, so the file is complete on
            ' disk before the viewer is started below.
            Using pdfDocument As iText.Kernel.Pdf.PdfDocument = New iText.Kernel.Pdf.PdfDocument(New iText.Kernel.Pdf.PdfWriter(percorsooutput))

            Dim document As iText.Layout.Document = New iText.Layout.Document(pdfDocument)
            document.SetMargins(10, 10, 10, 10)

            ' Ottieni la larghezza utilizzabile della pagina
            Dim pageWidth = document.GetPdfDocument().GetDefaultPageSize().GetWidth() - document.GetLeftMargin() - document.GetRightMargin()
            ' Twelfths of the usable width; the six column widths below use 4+2+1+2+1+2 = 12
            ' units, so the table fills the line exactly, e.g. 575 usable points give units of
            ' about 47.9.
            Dim UnitaMisura = pageWidth / 12

            'Aggiungi il logo aziendale
            Dim data = {pageWidth}
            ' A single full-width, borderless column holding the page heading.
            Dim table = New iText.Layout.Element.Table(iText.Layout.Properties.UnitValue.CreatePointArray(data))
            Dim ImmaginePath = My.Application.Info.DirectoryPath & "\assets\logo00.png"
            ' Without the logo file, the heading falls back to NoteF3InAlto when it has text,
            ' otherwise to the form caption.
            If IO.File.Exists(ImmaginePath) Then
                Dim logoImage = New iText.Layout.Element.Image(iText.IO.Image.ImageDataFactory.Create(ImmaginePath))
                table.AddCell(New iText.Layout.Element.Cell().Add(logoImage).SetBorder(iText.Layout.Borders.Border.NO_BORDER))
            Else
                Dim Testaintestazione = Me.Text
                If NoteF3InAlto.Text <> "" Then Testaintestazione = NoteF3InAlto.Text
                table.AddCell(New iText.Layout.Element.Cell().Add(New Paragraph(Testaintestazione).SetMultipliedLeading(0.9F)).SetFontSize(12).SetBorder(iText.Layout.Borders.Border.NO_BORDER).SetTextAlignment(iText.Layout.Properties.TextAlignment.CENTER).SetPaddingBottom(5))
            End If
            document.Add(table)


            Dim fontSize As Integer = 10
            Dim headers = {"Ditta", "Tipo", "Data", "Numero", "Importo", "Note"}
            ' Entries pair with headers by index. Importo is RIGHT, like the amount cells below; the
            ' other columns are LEFT, like their text cells.
            Dim alignment = {iText.Layout.Properties.TextAlignment.LEFT, iText.Layout.Properties.TextAlignment.LEFT, iText.Layout.Properties.TextAlignment.LEFT, iText.Layout.Properties.TextAlignment.LEFT, iText.Layout.Properties.TextAlignment.RIGHT, iText.Layout.Properties.TextAlignment.LEFT}

            Dim data2 = {UnitaMisura * 4, UnitaMisura * 2, UnitaMisura * 1, UnitaMisura * 2, UnitaMisura * 1, UnitaMisura * 2}
            table = New iText.Layout.Element.Table(iText.Layout.Properties.UnitValue.CreatePointArray(data2)) ' Definisci larghezze colonne

            For index = 0 To headers.Length - 1
                Dim cell = New iText.Layout.Element.Cell().Add(New Paragraph(headers(index))).SetFontSize(12).SetBackgroundColor(iText.Kernel.Colors.ColorConstants.LIGHT_GRAY).SetTextAlignment(alignment(index)).SetPaddingBottom(5)
                table.AddCell(cell)
            Next
            ' Rows whose idnum is empty (read as 0) or has no record add no cells, so every added
            ' record contributes exactly six cells and the table keeps its columns aligned.
            For i = 0 To griglia.RowCount - 1
                Dim idnum = CInt(If(griglia.Rows(i).Cells(0).Value, 0))
                Dim row = db.Partitarios.Where(Function(x) x.Idnum = idnum).FirstOrDefault
                If row IsNot Nothing Then
                    ' The max height keeps a long client name from growing the row beyond about
                    ' one line at font size 10.
                    table.AddCell(New iText.Layout.Element.Cell().Add(New Paragraph(row.Cliente.RagioneRagione2).SetFontSize(fontSize).SetMaxHeight(15).SetTextAlignment(iText.Layout.Properties.TextAlignment.LEFT)).SetPaddingBottom(2))
                    table.AddCell(New iText.Layout.Element.Cell().Add(New Paragraph(row.tipodocumento).SetFontSize(fontSize).SetTextAlignment(iText.Layout.Properties.TextAlignment.LEFT)).SetPaddingBottom(2))
                    table.AddCell(New iText.Layout.Element.Cell().Add(New Paragraph(row.data).SetFontSize(fontSize).SetTextAlignment(iText.Layout.Properties.TextAlignment.LEFT)).SetPaddingBottom(2))
                    table.AddCell(New iText.Layout.Element.Cell().Add(New Paragraph(row.numdoc).SetFontSize(fontSize).SetTextAlignment(iText.Layout.Properties.TextAlignment.LEFT)).SetPaddingBottom(2))
                    table.AddCell(New iText.Layout.Element.Cell().Add(New Paragraph(Format(row.Totale, SFormato)).SetFontSize(fontSize).SetTextAlignment(iText.Layout.Properties.TextAlignment.RIGHT)).SetPaddingBottom(2))
                    ' A missing note becomes a single space so the paragraph always has text.
                    table.AddCell(New iText.Layout.Element.Cell().Add(New Paragraph(If(row.note, " ")).SetFontSize(fontSize).SetTextAlignment(iText.Layout.Properties.TextAlignment.LEFT)).SetPaddingBottom(2))
                End If
            Next

            document.Add(table)
            document.Add(New Paragraph(" "))
            document.Add(New Paragraph(" "))

            'Apro visualizzazione del documento
            document.Close()
            End Using
            ' Opening the path itself rather than a program lets Windows choose the PDF viewer.
            Dim processo As New Process()
            processo.StartInfo.FileName = percorsooutput
            processo.Start()

        End Using
    End Sub


    Private Sub StampaSollecitoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles StampaSollecitoToolStripMenuItem1.Click
        ' Only rows that carry a client code can produce a reminder; a code read as 0 stops here.
        If CdblX(griglia.Item("codcliente", griglia.CurrentRow.Index).Value) = 0 Then
            MsgBox("Selezionare una riga con partita", vbExclamation)
            Return
        End If
        ' The reminder form gets this form as well as MyForm, and is disposed as soon as its modal
        ' session ends.
        Dim frm = New frmpartitariosollecitopdf
        frm.myform = MyForm
        frm.myformpartitariogriglia = Me
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the electronic invoice of the current row: stored XML, then XSLT to HTML, then PDF
    ''' when conversion succeeds, otherwise the HTML in FrmBrowser.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Using db As New DBWelvovik

            Dim idnum = Val(griglia.CurrentRow.Cells("idnum").Value)
            Dim row = db.Partitarios.Where(Function(x) x.Idnum = idnum).FirstOrDefault
            If row Is Nothing Then
                MsgBox("Selezionare una partita", vbInformation)
                Return
            End If

            ' With VB string comparison, a Nothing file name equals "", so records without a name
            ' stop here too.
            If row.NomeFileXML = "" Then
                MsgBox("Nessuna fattura disponibile", vbInformation)
                Return
            End If

            Dim nomefilexml = row.NomeFileXML
            Dim xsltPath = My.Application.Info.DirectoryPath & "\assets\fatturaelettronica.xsl"
            ' The temporary HTML copy is named after the stored XML file, so viewing the same
            ' invoice again overwrites it.
            Dim htmlPath = System.IO.Path.GetTempPath() & "\" & Path.GetFileNameWithoutExtension(nomefilexml) & ".html"

            'Carica il file XML originale
            Dim xmlDoc As New XmlDocument()
            ' The XML is parsed from the text stored in the record, not from the file named in
            ' NomeFileXML.
            xmlDoc.LoadXml(row.XML)

            ' Carica il file XSLT
            Dim xslt As New XslCompiledTransform()
            xslt.Load(xsltPath)

            ' Applica la trasformazione e salva l'output in memoria come stringa
            Using stringWriter As New StringWriter()
                ' The XML writer is closed before the string is read, so all transformed output
                ' has been flushed into stringWriter.
                Using writer As New XmlTextWriter(stringWriter)
                    xslt.Transform(xmlDoc, Nothing, writer)
                End Using

                ' Ottieni la stringa HTML trasformata
                Dim htmlString As String = stringWriter.ToString()

                ' Salva la stringa HTML trasformata in un file
                File.WriteAllText(htmlPath, htmlString)

                'trasformo html in pdf e lo visualizzo
                Dim ff = Funzioni.HTMLtoPDF(htmlString)
                ' An empty path from HTMLtoPDF means no PDF was produced, and the HTML is shown
                ' instead.
                If ff = "" Then
                    Dim frm = New FrmBrowser
                    frm.WebBrowser1.DocumentText = htmlString
                    frm.ShowDialog()
                    frm.Dispose()
                Else
                    System.Diagnostics.Process.Start(ff)
                End If

            End Using
        End Using
    End Sub


    ''' <summary>
    ''' Emails the electronic invoice of each selected row to its client, logging every attempt, and
    ''' reports how many sends succeeded.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Using db As New DBWelvovik
            Dim righeviste = New List(Of Integer)
            Dim listaidnumxinviare = New List(Of Integer)

            'determino quante partite mi mancano l'indirizzo email
            Dim conteggioindirizzoemailmancante As Int16 = 0
            Dim cella As DataGridViewCell
            ' A selection holds cells, not rows; righeviste keeps each row from being counted or
            ' queued more than once when several of its cells are selected.
            For Each cella In griglia.SelectedCells
                If Not righeviste.Contains(cella.RowIndex) Then
                    righeviste.Add(cella.RowIndex)
                    Dim idnum = Val(griglia.Rows(cella.RowIndex).Cells("idnum").Value)
                    Dim rowpartitario = db.Partitarios.Where(Function(x) x.Idnum = idnum).FirstOrDefault
                    If rowpartitario IsNot Nothing Then
                        Dim emails = (rowpartitario.Cliente.indirizzoemail & "").Split(";")
                        If Not Funzioni.IsValidEmail(emails(0)) Then conteggioindirizzoemailmancante += 1
                        listaidnumxinviare.Add(idnum)
                    End If
                End If
            Next

            ' The prompt reads queued/invalid, e.g. "Inviare 5/1" means five invoices queued, one
            ' with an unusable first address.
            If MsgBox("Inviare " & listaidnumxinviare.Count & "/" & conteggioindirizzoemailmancante & " copie di Fatture elettroniche via email?", vbQuestion + vbYesNo) = vbNo Then Return

            Dim cc As Int16 = 0
            For Each idnum In listaidnumxinviare
                Dim row = db.Partitarios.Where(Function(x) x.Idnum = idnum).FirstOrDefault
                ' Either check returning here abandons the rest of the batch; emails already sent
                ' remain logged.
                If row Is Nothing Then
                    MsgBox("Selezionare una partita", vbInformation)
                    Return
                End If

                If row.NomeFileXML = "" Then
                    MsgBox("Nessuna fattura disponibile", vbInformation)
                    Return
                End If

                Dim nomefilexml = row.NomeFileXML
                Dim xsltPath = My.Application.Info.DirectoryPath & "\assets\fatturaelettronica.xsl"
                Dim htmlPath = System.IO.Path.GetTempPath() & "\" & Path.GetFileNameWithoutExtension(nomefilexml) & ".html"

                'Carica il file XML originale
                Dim xmlDoc As New XmlDocument()
                xmlDoc.LoadXml(row.XML)

                ' Carica il file XSLT
                Dim xslt As New XslCompiledTransform()
                xslt.Load(xsltPath)

                ' Applica la trasformazione e salva l'output in memoria come stringa
                Using stringWriter As New StringWriter()
                    Using writer As New XmlTextWriter(stringWriter)
                        xslt.Transform(xmlDoc, Nothing, writer)
                    End Using

                    ' Ottieni la stringa HTML trasformata
                    Dim htmlString As String = stringWriter.ToString()

                    ' Salva la stringa HTML trasformata in un file
                    File.WriteAllText(htmlPath, htmlString)

                    'trasformo html in pdf
                    Dim ff = Funzioni.HTMLtoPDF(htmlString)
                    ' When PDF conversion fails, the HTML file written above is attached in its
                    ' place.
                    If ff <> "" Then
                        htmlPath = ff
                    End If

                    'prepara email
                    Dim cliente = db.Clientes.Where(Function(x) x.codice = row.codcliente).FirstOrDefault
                    ' Sender account, server and optional footer images come from the JSON kept in
                    ' ParametriObj.MailCredenziali.
                    Dim credenziali = JsonConvert.DeserializeObject(Of MailCredenziali)(ParametriObj.MailCredenziali)
                    Dim DatiMail As New MailDati With {.Mittente = credenziali.Mittente, .Password = credenziali.Password, .SmtpClient = credenziali.SmtpClient, .Port = credenziali.Port}
                    DatiMail.ToDest = cliente.indirizzoemail
                    DatiMail.From = credenziali.From
                    DatiMail.Subject = "Fattura " & row.numdoc
                    DatiMail.IsBodyHtml = True
                    DatiMail.Body = ""

                    ' CR is stripped and LF becomes a break, so "A" & vbCrLf & vbCrLf & "Fattura
                    ' n. 5" becomes "A</br></br>Fattura n. 5".
                    DatiMail.Body &= (ParametriObj.RagioneSoc & vbCrLf & vbCrLf & "Fattura n. " & row.numdoc & " del " & row.data?.ToShortDateString).Replace(vbCr, "").Replace(vbLf, "</br>")
                    DatiMail.Body &= "</br>"
                    DatiMail.Body &= "</br>"
                    DatiMail.Body &= "</br>"
                    DatiMail.Attachments = New List(Of String)
                    DatiMail.Attachments.Add(htmlPath)
                    'Verifico se ce qualche immagine da aggiungere in coda della mail
                    If credenziali.Images IsNot Nothing Then
                        For Each imgpath In credenziali.Images
                            ' Each image is referenced by cid using its file name without
                            ' extension and is also added to the attachments.
                            DatiMail.Body &= "<div><img style=""max-width: 400px;height: auto;"" src='cid:" & Path.GetFileNameWithoutExtension(imgpath) & "'/><div>"
                            DatiMail.Attachments.Add(imgpath)
                        Next
                    End If
                    Dim ok = Funzioni.InviaEmailConLibero(DatiMail)

                    'Tracciatura invio email
                    Dim record1 As New EmailInviata With {.Data = Now, .CodCliente = row.codcliente, .IndirizzoEmail = row.Cliente.indirizzoemail, .Subject = DatiMail.Subject, .Esito = ok.Item1, .ErrorMessage = ok.Item2}
                    ' Saving after every message keeps the log complete for the emails already
                    ' sent, even if a later one throws.
                    db.EmailInviatas.AddOrUpdate(record1)
                    db.SaveChanges()

                    If ok.Item1 Then
                        cc += 1
                    End If
                End Using

            Next
            ' Counts only sends whose result reported success, out of all queued invoices.
            MsgBox("Email inviasta con successo " & cc & "/" & listaidnumxinviare.Count, vbInformation)
        End Using

    End Sub

    Private Sub SelezionaTuttoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelezionaTuttoToolStripMenuItem.Click
        ' Selects every cell, so the email handler queues every grid row.
        griglia.SelectAll()
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Try
            ' Any text other than VERTICALE, compared case-insensitively, prints landscape.
            If UCase(Orientamento.Text) = "VERTICALE" Then
                PrintDocument1.DefaultPageSettings.Landscape = False
            Else
                PrintDocument1.DefaultPageSettings.Landscape = True
            End If
            ' The printer is chosen by the name shown in CMBSTAMPANTI.
            PrintDocument1.DefaultPageSettings.PrinterSettings.PrinterName = CMBSTAMPANTI.Text
            PrintDocument1.Print()

        Catch ex As Exception
            ' Any failure while setting up or printing ends in this one message.
            MsgBox("Impossibile stamparerred while trying to load the  ", MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Sollecito per tutti: per ogni cliente della griglia apre la scheda sollecito con flagNoMsgbox,
    ''' che invia l'email senza domande e si chiude.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        ' Holds the last client processed, so consecutive rows of one client open only one
        ' reminder.
        Dim precedente As Double = 0
        For Each r As DataGridViewRow In griglia.Rows
            Dim codice As Double = CdblX(r.Cells("codcliente").Value)
            ' Only adjacent repeats are skipped: codes 5, 5, 0, 7, 5 open reminders for 5, 7 and
            ' 5.
            If codice = 0 Or codice = precedente Then Continue For
            precedente = codice
            ' Moves the grid's current row to r before the reminder form opens with a reference to
            ' this form.
            griglia.CurrentCell = r.Cells("numdoc")
            Dim frm = New frmpartitariosollecitopdf
            frm.myform = MyForm
            frm.myformpartitariogriglia = Me
            frm.flagNoMsgbox = True
            frm.ShowDialog()
            frm.Dispose()
        Next
    End Sub

End Class
