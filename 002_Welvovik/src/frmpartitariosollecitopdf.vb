' Builds a payment-reminder letter for the customer selected in the ledger grid of
' myformpartitariogriglia, then prints it, previews it as a PDF or sends it by email. On load the
' form copies that customer's block of ledger rows into its own griglia, adds Totale and Saldo
' rows, fills the company and customer headers and loads any saved letter texts. Printing tries
' the iText renderer CreaPDFSollecito first and falls back to an RDLC report or an Excel template
' if that fails. RiempiHtmlMail keeps an HTML preview in WebBrowser1 current as texts change, and
' that HTML becomes the SMTP mail body. myformpartitariogriglia must be assigned before the form
' loads.
Imports System.Data.Entity.Migrations
Imports System.IO
Imports iText.IO.Image
Imports iText.Kernel.Geom
Imports iText.Kernel.Pdf
Imports iText.Layout
Imports iText.Layout.Borders
Imports iText.Layout.Element
Imports iText.Layout.Properties
Imports Welvovik.Welvovik0
Imports Microsoft.Office.Interop
Imports Microsoft.Reporting.WinForms
Public Class frmpartitariosollecitopdf
    Dim checkPrint As Integer

    ''' <summary>
    ''' Read by CreapdfReportFattura together with flagSoloPDF: the report goes to the printer only
    ''' when both are False. The email path sets it back to False once the PDF has been created.
    ''' </summary>
    Dim flagInvioEmail As Boolean = False
    ''' <summary>
    ''' When True the form runs without prompts. The Shown handler sends the email at once and
    ''' closes the form, and the confirmation and result boxes are skipped. The invalid-address
    ''' boxes and the exception box in CreaPDFSollecito are still shown.
    ''' </summary>
    Public flagNoMsgbox As Boolean = False

    ''' <summary>
    ''' True means export only, with no printing. Button1_Click sets it, and btn_stampa_Click clears
    ''' it before its fallback so the RDLC path prints.
    ''' </summary>
    Dim flagSoloPDF As Boolean = False
    ''' <summary>
    ''' Holds the temp PDF name set in Load until CreapdfReportFattura replaces it with the file it
    ''' saved. Button1_Click passes it to Stampaxlsx and opens it if the file exists.
    ''' </summary>
    Dim NomeFilePDFPubblico As String = ""


    Public myform As Frmpartitario

    ''' <summary>
    ''' Source ledger grid. Load, Button2 and the email handler all read the customer code from its
    ''' CurrentRow, so a row must be selected there before this form opens.
    ''' </summary>
    Public myformpartitariogriglia As Frmpartitariogriglia
    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click

        Me.Close()
    End Sub
    ''' <summary>
    ''' Renders the letter through the RDLC report at assets\reportsollecito.rdlc. It passes the
    ''' header, customer, place/date, subject, opening and closing texts as report parameters and
    ''' griglia as the DataSet1 table. It prints only when neither flagSoloPDF nor flagInvioEmail is
    ''' set, and it always saves a PDF to the temp folder.
    ''' </summary>
    Private Sub CreapdfReportFattura()
        Dim reportForm As New Frmreport
        ' With no report definition the method returns without printing or saving anything, and
        ' NomeFilePDFPubblico keeps its earlier value.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\assets" & "\reportsollecito.rdlc") = False Then
            Exit Sub
        End If



        Dim joindoc As New ArrayList

        reportForm.ReportViewer1.LocalReport.EnableExternalImages = True

        Dim ps2 As New System.Drawing.Printing.PageSettings()

        ps2.Margins.Top = 0
        ps2.Margins.Bottom = 0
        ps2.Margins.Left = 0
        ps2.Margins.Right = 0

        ps2.PrinterSettings.PrinterName = cmbstampanti.Text
        reportForm.ReportViewer1.SetPageSettings(ps2)
        ps2.Margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)

        ' PaperSize units are hundredths of an inch, so 827 x 1169 is 8.27 x 11.69 in, which is
        ' A4. The settings are applied again after the size is set.
        ps2.PaperSize = New System.Drawing.Printing.PaperSize("A4", 827, 1169)
        reportForm.ReportViewer1.SetPageSettings(ps2)


        reportForm.ReportViewer1.RefreshReport()
        reportForm.ReportViewer1.SetDisplayMode(DisplayMode.PrintLayout)

        Dim index As Integer
        index = 0

        reportForm.ReportViewer1.LocalReport.ReportPath = My.Application.Info.DirectoryPath & "\assets" & "\reportsollecito.rdlc"
        Dim logopath As String = ""
        logopath = ""
        ' Despite its name, the variable holds the company header text here, which is sent as the
        ' intestazione parameter.
        logopath &= Intestazione.Text

        Dim paramIntestazione As New ReportParameter("intestazione", logopath)

        reportForm.ReportViewer1.LocalReport.SetParameters(paramIntestazione)

        ' When the logo file exists, its path goes to the report as a file URI, and intestazione
        ' is set again to an empty string. The logo therefore replaces the text header, because
        ' the later SetParameters call overwrites the earlier value.
        logopath = My.Application.Info.DirectoryPath & "\assets" & "\" & "2logo.png"
        If System.IO.File.Exists(logopath) = True Then
            Dim paramlogo As New ReportParameter("percorsoimmaginelogo", "file:///" & logopath)

            reportForm.ReportViewer1.LocalReport.SetParameters(paramlogo)

            Dim paramIntestazione0 As New ReportParameter("intestazione", "")

            reportForm.ReportViewer1.LocalReport.SetParameters(paramIntestazione0)

        End If

        Dim intestazionecliente0 As New ReportParameter("cliente", intestazionecliente.Text)
        reportForm.ReportViewer1.LocalReport.SetParameters(intestazionecliente0)
        Dim luogoedata0 As New ReportParameter("luogoedata", luogoedata.Text)
        reportForm.ReportViewer1.LocalReport.SetParameters(luogoedata0)
        Dim oggetto0 As New ReportParameter("oggetto", oggetto.Text)
        reportForm.ReportViewer1.LocalReport.SetParameters(oggetto0)
        Dim premessa0 As New ReportParameter("premessa", premessa.Text)
        reportForm.ReportViewer1.LocalReport.SetParameters(premessa0)
        Dim chiusura0 As New ReportParameter("chiusura", chiusura.Text)
        reportForm.ReportViewer1.LocalReport.SetParameters(chiusura0)

        Dim DtsDataSet As DataSet = New DataSet()
        Dim tabella As New DataTable()
        Dim row As DataRow
        ' The column names are the fields the report binds to. Each griglia row supplies cells 0
        ' to 6 by position, including the blank, Totale and Saldo rows, so griglia needs at least
        ' seven columns.
        tabella.TableName = "tabella0"
        tabella.Columns.Add(New DataColumn("codice", Type.GetType("System.String")))
        tabella.Columns.Add(New DataColumn("descrizione", Type.GetType("System.String")))
        tabella.Columns.Add(New DataColumn("um", Type.GetType("System.String")))
        tabella.Columns.Add(New DataColumn("prezzo", Type.GetType("System.String")))
        tabella.Columns.Add(New DataColumn("quantita", Type.GetType("System.String")))
        tabella.Columns.Add(New DataColumn("sconto", Type.GetType("System.String")))
        tabella.Columns.Add(New DataColumn("prezzot", Type.GetType("System.String")))
        For Each r1 As DataGridViewRow In griglia.Rows
            row = tabella.NewRow
            row("codice") = r1.Cells(0).Value
            row("descrizione") = r1.Cells(1).Value
            row("um") = r1.Cells(2).Value
            row("prezzo") = r1.Cells(3).Value
            row("quantita") = r1.Cells(4).Value
            row("sconto") = r1.Cells(5).Value
            row("prezzot") = r1.Cells(6).Value
            tabella.Rows.Add(row)
        Next
        DtsDataSet.Tables.Add(tabella)


        ' The data source name DataSet1 is how the report definition locates this table.
        Dim Ds As ReportDataSource = New ReportDataSource("DataSet1", tabella)

        reportForm.ReportViewer1.LocalReport.DataSources.Clear()

        reportForm.ReportViewer1.ProcessingMode = ProcessingMode.Local

        reportForm.ReportViewer1.LocalReport.DataSources.Add(Ds)

        reportForm.ReportViewer1.RefreshReport()

        ' Export renders the report before either the print or the save step. The print step runs
        ' only for a plain print. SavePDF runs every time, so each call leaves a new PDF in the
        ' temp folder and updates NomeFilePDFPubblico.
        Using stp As New StampaReportdemo()
            stp.Export(reportForm.ReportViewer1.LocalReport)

            If flagSoloPDF = False And flagInvioEmail = False Then

                stp.Print(cmbstampanti.Text)
                stp.Dispose()
            End If

            Dim nomefileout As String = System.IO.Path.GetTempPath & "\" & "documento_" & IdentificativoPc & "_" & adessorovescio() & ".pdf"
            stp.SavePDF(reportForm.ReportViewer1, nomefileout)
            NomeFilePDFPubblico = nomefileout
        End Using

        reportForm.Dispose()


    End Sub


    ''' <summary>
    ''' Fills the form from the customer on the current row of myformpartitariogriglia. It runs
    ''' after the constructor, so saved texts replace the defaults. It then copies the customer's
    ''' ledger rows into griglia, adds totals and builds the first email preview.
    ''' </summary>
    Private Sub frmpartitariosollecito_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim str As String = ""

        Using dbx = New DBWelvovik
            Dim codcliente As Double
            ' The customer code is read from the codcliente column of the selected source row. It
            ' drives both the Clientes lookup and the row scan below.
            codcliente = CdblX(myformpartitariogriglia.griglia("codcliente", myformpartitariogriglia.griglia.CurrentRow.Index).Value)


            Dim i As Integer = 0

            NomeFilePDFPubblico = System.IO.Path.GetTempPath & "\" & "documento_" & IdentificativoPc & "_" & adessorovescio() & ".pdf"
            ' Each saved text file overrides the matching default set in New. Files that are
            ' missing leave the default in place. Button3 writes these files.
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\assets" & "\sollecitooggetto.txt") Then
                oggetto.Text = System.IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\assets" & "\sollecitooggetto.txt")
            End If
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\assets" & "\sollecitopremessa.txt") Then
                premessa.Text = System.IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\assets" & "\sollecitopremessa.txt")
            End If
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\assets" & "\sollecitochiusura.txt") Then
                chiusura.Text = System.IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\assets" & "\sollecitochiusura.txt")


            End If

            str = ""

            ' Company header: one ParametriObj field per line, with postcode, city and province
            ' sharing a line.
            str = ParametriObj.RagioneSoc & vbCrLf
            str &= ParametriObj.tipoattività & vbCrLf
            str &= ParametriObj.Indirizzo & vbCrLf
            str &= ParametriObj.cap & " " & ParametriObj.città & " " & ParametriObj.provincia & vbCrLf
            str &= "Partita iva " & ParametriObj.PartitaIva & vbCrLf
            str &= "" & ParametriObj.Riga6 & vbCrLf

            Intestazione.Text = str

            ' Place and date: the company city plus today's date in the current culture's short
            ' format.
            str = ParametriObj.città & " " & Today.ToShortDateString

            luogoedata.Text = str

            Dim clienteSel As Cliente
            ' If no Cliente has this code, FirstOrDefault returns Nothing and the customer header
            ' stays empty.
            clienteSel = (From x In dbx.Clientes Where x.codice = codcliente).FirstOrDefault

            If clienteSel IsNot Nothing Then


                str = "Spett.le" & vbCrLf
                str &= clienteSel.ragione & vbCrLf
                str &= clienteSel.ragione2 & vbCrLf
                str &= clienteSel.indirizzo & " " & clienteSel.numerocivico & vbCrLf
                str &= clienteSel.cap & " " & clienteSel.citta & " " & clienteSel.provincia & vbCrLf
                str &= "Tel. " & clienteSel.TELEFONO & vbCrLf

                intestazionecliente.Text = str

            End If


            '****************************************************
            'carico la griglia

            Dim remark As String
            Dim i1 As Integer
            Dim i2 As Integer
            Dim riga As Integer
            Dim ListaElementix As List(Of Partitario)

            remark = ""
            ' Clears columns as well as rows, so the headers added below start from an empty grid.
            griglia.ColumnCount = 0
            griglia.Rows.Clear()

            ListaElementix = (From x In dbx.Partitarios
                                                Where x.codcliente = codcliente
                                                Order By x.data, x.idnum).ToList


            i1 = -1
            i2 = -1
            ' Builds the local columns from source column 4 onward. An N.RATA column is skipped,
            ' and the loop stops after adding the PAGATO column. Each header text is used as both
            ' column name and header.
            For i = 4 To myformpartitariogriglia.griglia.ColumnCount - 1

                If myformpartitariogriglia.griglia.Columns(i).HeaderText.ToUpper = "N.RATA" Then

                Else

                    griglia.Columns.Add(myformpartitariogriglia.griglia.Columns(i).HeaderText, myformpartitariogriglia.griglia.Columns(i).HeaderText)

                End If

                If myformpartitariogriglia.griglia.Columns(i).HeaderText.ToUpper = "PAGATO" Then
                    Exit For
                End If
            Next

            Dim totaleFattura As Decimal
            Dim pagato As Decimal


            riga = myformpartitariogriglia.griglia.CurrentRow.Index

            ' Walks up from the selected row to the first row of this customer's contiguous block.
            ' Example: selected row 7, rows 5–7 belong to the customer and row 4 does not, so riga
            ' becomes 5. If no other customer is met, riga ends at 0.
            For k = riga To 0 Step -1
                If CdblX(myformpartitariogriglia.griglia.Rows(k).Cells("codcliente").Value) <> codcliente Then
                    riga = k + 1
                    Exit For
                End If
                riga = k

            Next


            totaleFattura = 0
            pagato = 0
            ' Copies rows down from the start of the block until another customer appears. The
            ' upper bound is RowCount − 6, so the last five source rows are never scanned.
            For k = riga To myformpartitariogriglia.griglia.RowCount - 6

                If CdblX(myformpartitariogriglia.griglia.Rows(k).Cells("codcliente").Value) <> codcliente Then Exit For

                i2 += 1
                griglia.Rows.Add()

                i1 = -1
                ' Repeats the column rules of the header loop, so i1 counts the same columns and
                ' each value lands under its matching header.
                For i = 4 To myformpartitariogriglia.griglia.ColumnCount - 1

                    If myformpartitariogriglia.griglia.Columns(i).HeaderText.ToUpper = "N.RATA" Then
                    Else
                        i1 += 1
                        griglia.Item(i1, i2).Value = myformpartitariogriglia.griglia.Item(i, k).Value

                    End If

                    If myformpartitariogriglia.griglia.Columns(i).HeaderText.ToUpper = "PAGATO" Then

                        Exit For
                    End If

                Next

                ' Totals are read by column name ("totale", "Pagato") from the source grid, not
                ' from the copied cells.
                totaleFattura += CdblX(myformpartitariogriglia.griglia.Item("totale", k).Value)

                pagato += CdblX(myformpartitariogriglia.griglia.Item("Pagato", k).Value)


            Next
            ' Adds one empty separator row, then the Totale row. The invoice total goes in column
            ' 5 and the paid total in column 6, formatted with SFormato.
            i2 += 1
            griglia.Rows.Add()
            i2 += 1
            griglia.Rows.Add()
            griglia.Item(1, i2).Value = "Totale"
            griglia.Item(5, i2).Value = Format(totaleFattura, SFormato)
            griglia.Item(6, i2).Value = Format(pagato, SFormato)

            i2 += 1
            griglia.Rows.Add()
            griglia.Item(1, i2).Value = "Saldo"
            ' Saldo is the total minus the amount paid. Example: 1500 invoiced and 400 paid gives
            ' a Saldo of 1100 in column 5.
            griglia.Item(5, i2).Value = Format(totaleFattura - pagato, SFormato)

        End Using


        ' Runs after griglia is filled, because the email preview is built from its rows.
        RiempiHtmlMail()
    End Sub

    ''' <summary>
    ''' Sets up the printer list and the default subject, opening and closing texts. Load may later
    ''' replace these with the saved files.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().


        RiempiStampanti(cmbstampanti)
        oggetto.Text = "OGGETTO: Sollecito di pagamento"


        premessa.Text = "Ci permettiamo di richiamare la Vs. attenzione sulle fatture in calce elencate regolarmente scadute:"

        chiusura.Text = "Vi saremo grati se vorrete disporre la relativa copertura con cortese sollecitudine, se nel frattempo aveste già disposto in merito, ritenete privo di effetto il presente sollecito." & vbCrLf & vbCrLf &
            "Nell'attesa di ricevere notizie in merito, cogliamo l'occasione per porgerVi i ns. migliori saluti."

    End Sub

    ''' <summary>
    ''' Opens the customer record form for the code on the selected source row, as a modal dialog.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim myform As FrmAnagrafica
        myform = New FrmAnagrafica
        Dim codcliente As Double
        codcliente = CdblX(myformpartitariogriglia.griglia("codcliente", myformpartitariogriglia.griglia.CurrentRow.Index).Value)

        myform.codice.Text = codcliente
        myform.ShowDialog()
        myform.Dispose()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

        flagSoloPDF = True

        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\filecampione" & "\reportsollecito.xlsx") = False Then
            CreapdfReportFattura()

        Else


            Dim arrPdf As New List(Of String)
            Stampaxlsx(My.Application.Info.DirectoryPath & "\filecampione" & "\reportsollecito.xlsx", Me, arrPdf, cmbstampanti.Text, True, NomeFilePDFPubblico, True, 1, False)

        End If

        If System.IO.File.Exists(NomeFilePDFPubblico) = True Then

            System.Diagnostics.Process.Start(NomeFilePDFPubblico)

        End If

    End Sub

    ''' <summary>
    ''' Prints the letter. It first renders it with iText to a temp file and sends that file to the
    ''' chosen printer. Only if that fails does it fall back to the Excel template, when present, or
    ''' otherwise to the RDLC report.
    ''' </summary>
    Private Sub btn_stampa_Click(sender As Object, e As EventArgs) Handles btn_stampa.Click

        ' In VB, + binds tighter than &, so the sum is computed first and gives the milliseconds
        ' since midnight. Example: 10:30:15.250 gives 36000000 + 1800000 + 15000 + 250 = 37815250,
        ' so the file is output37815250.pdf.
        Dim nomefileout As String = System.IO.Path.GetTempPath & "\" & "output" & Now.Millisecond + Now.Second * 1000 + Now.Minute * 60 * 1000 + Now.Hour * 60 * 60 * 1000 & ".pdf"


        ' CreaPDFSollecito returns False only after catching an exception, which it has already
        ' shown to the user.
        If CreaPDFSollecito(nomefileout) = True Then

            Funzioni.PrintPDF(cmbstampanti.Text, "", nomefileout, 1)
            Exit Sub
        Else
            flagSoloPDF = False

            'DICEMBRE 2023
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\filecampione" & "\reportsollecito.xlsx") = False Then
                CreapdfReportFattura()

            Else

                Stampaxlsx(My.Application.Info.DirectoryPath & "\filecampione" & "\reportsollecito.xlsx", Me, Nothing, cmbstampanti.Text, flagSoloPDF, "", True, 1, False)

            End If

        End If



    End Sub


    ''' <summary>
    ''' Emails the letter PDF to the selected customer. It validates every address, asks for
    ''' confirmation unless flagNoMsgbox is set, and creates the PDF. It then sends either through
    ''' Outlook or through SMTP, depending on ParametriObjB.inviotramiteoutlook. SMTP sends are
    ''' recorded in EmailInviatas.
    ''' </summary>
    Public Sub btn_invioemail_Click(sender As Object, e As EventArgs) Handles btn_invioemail.Click

        Using dbx = New DBWelvovik


            ' Rebuilds the preview first, because the SMTP path uses WebBrowser1.DocumentText as
            ' the mail body.
            RiempiHtmlMail()

            Dim codcliente As Double

            codcliente = CdblX(myformpartitariogriglia.griglia("codcliente", myformpartitariogriglia.griglia.CurrentRow.Index).Value)

            Dim clienteSel As Cliente

            clienteSel = (From x In dbx.Clientes Where x.codice = codcliente).FirstOrDefault


            If clienteSel Is Nothing Then

                MsgBox("Indirizzo email errato: " & vbCrLf & codcliente, MsgBoxStyle.Critical)
                Exit Sub

            End If

            ' Concatenating with "" turns a Nothing address into an empty string. Several
            ' addresses may be separated by semicolons, and every part must pass IsValidEmail or
            ' nothing is sent.
            Dim arr = (clienteSel.indirizzoemail & "").Split(";")


            If arr.Length = 0 Then

                MsgBox("Indirizzo email errato: " & vbCrLf & clienteSel.ragione, MsgBoxStyle.Critical)
                Exit Sub

            End If


            For Each p In arr

                If Funzioni.IsValidEmail(p) = False Then
                    MsgBox("Indirizzo email errato: " & vbCrLf & clienteSel.ragione, MsgBoxStyle.Critical)
                    Exit Sub

                End If
            Next

            If flagNoMsgbox = False Then
                If MsgBox("Invia il documento a: " & clienteSel.indirizzoemail & "?", vbQuestion + vbYesNo) = vbNo Then Exit Sub
            End If

            Dim NomeFilePDFEstrattocontoExcel As String

            ' The name uses the same milliseconds-since-midnight suffix as the print file, with
            ' the prefix Estrattoconto.
            NomeFilePDFEstrattocontoExcel = System.IO.Path.GetTempPath & "\" & "Estrattoconto" & Now.Millisecond + Now.Second * 1000 + Now.Minute * 60 * 1000 + Now.Hour * 60 * 60 * 1000 & ".pdf"

            If CreaPDFSollecito(NomeFilePDFEstrattocontoExcel) = True Then

                flagInvioEmail = False

                Select Case NomeFilePDFEstrattocontoExcel

                    Case ""
                        If System.IO.File.Exists(NomeFilePDFEstrattocontoExcel) = False Then

                        End If


                    Case Else
                        If System.IO.File.Exists(NomeFilePDFEstrattocontoExcel) = True Then

                            ' The Outlook path gets a plain-text body built from the company name,
                            ' subject, opening and closing texts. It does not use the HTML
                            ' preview.
                            If ParametriObjB.inviotramiteoutlook = True Then

                                InvioEmailFileMessaggio(clienteSel.indirizzoemail, oggetto.Text, ParametriObj.RagioneSoc & vbCrLf & vbCrLf & oggetto.Text & vbCrLf & vbCrLf & premessa.Text & vbCrLf & vbCrLf & chiusura.Text, Me, "",
                                                    New String() {NomeFilePDFEstrattocontoExcel}, False)

                            Else


                                Dim credenziali As MailCredenziali
                                Dim datiMail As MailDati


                                ' The SMTP settings are stored as JSON in
                                ' ParametriObj.MailCredenziali. The sender, server, port, SSL flag
                                ' and CC address all come from there.
                                credenziali = Newtonsoft.Json.JsonConvert.DeserializeObject(Of MailCredenziali)(ParametriObj.MailCredenziali)
                                datiMail = New MailDati With {.Mittente = credenziali.Mittente,
                                    .Password = credenziali.Password,
                                    .SmtpClient = credenziali.SmtpClient,
                                    .Port = credenziali.Port,
                                    .ToDest = clienteSel.indirizzoemail,
                                    .From = credenziali.From,
                                    .CC = credenziali.CC,
                                    .Subject = oggetto.Text,
                                    .Body = WebBrowser1.DocumentText,
                                    .EnableSsl = credenziali.EnableSsl,
                                    .IsBodyHtml = True,
                                    .Attachments = New List(Of String)
                                }
                                ' Each configured image gets an img tag whose cid is the image's
                                ' file name without extension, and the file itself is added as an
                                ' attachment after the PDF.
                                datiMail.Body &= "</br>"

                                datiMail.Attachments.Add(NomeFilePDFEstrattocontoExcel)

                                If credenziali.Images IsNot Nothing Then

                                    For Each p As String In credenziali.Images
                                        datiMail.Body &= "<div>" & "<img style=""max-width: 400px;height: auto;""  src='cid:" & System.IO.Path.GetFileNameWithoutExtension(p) & "'/></div>"
                                        datiMail.Attachments.Add(p)
                                    Next

                                End If

                                ' The result is a pair: Item1 is the success flag and Item2 is the
                                ' error message, and both are stored in the log row.
                                Dim result = Funzioni.InviaEmailConLibero(datiMail)

                                ' A log row is written whether or not the send succeeded.
                                Dim codem As New EmailInviata
                                codem.Data = Now()
                                codem.CodCliente = codcliente
                                codem.IndirizzoEmail = datiMail.ToDest
                                codem.Subject = datiMail.Subject
                                codem.Esito = result.Item1
                                codem.ErrorMessage = result.Item2

                                dbx.EmailInviatas.AddOrUpdate(codem)
                                dbx.SaveChanges()

                                If result.Item1 = True Then
                                    If flagNoMsgbox = False Then
                                        MsgBox("Email inviata con successo", vbInformation)
                                    End If

                                Else
                                    If flagNoMsgbox = False Then
                                        MsgBox("Errore nell'invio email", vbCritical)
                                    End If
                                End If


                            End If


                        Else


                            ' Reached only when CreaPDFSollecito returned True but the file is not
                            ' on disk.
                            If flagNoMsgbox = False Then
                                MsgBox("Errore nella creazione del file PDF", vbExclamation)
                            End If

                        End If

                End Select


            End If

        End Using


    End Sub

    ''' <summary>
    ''' Saves the three letter texts to the asset files that Load reads, so they become the defaults
    ''' for later reminders.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        System.IO.File.WriteAllText(My.Application.Info.DirectoryPath & "\assets" & "\sollecitooggetto.txt", oggetto.Text)
        System.IO.File.WriteAllText(My.Application.Info.DirectoryPath & "\assets" & "\sollecitopremessa.txt", premessa.Text)
        System.IO.File.WriteAllText(My.Application.Info.DirectoryPath & "\assets" & "\sollecitochiusura.txt", chiusura.Text)

        MsgBox("Salvataggio effettuato", vbInformation)

    End Sub

    ''' <summary>
    ''' Renders the letter with iText to a temp file and opens it with the program associated with
    ''' .pdf files.
    ''' </summary>
    Private Sub BtnPDF_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim nomefileout As String = System.IO.Path.GetTempPath & "\" & "output" & Now.Millisecond + Now.Second * 1000 + Now.Minute * 60 * 1000 + Now.Hour * 60 * 60 * 1000 & ".pdf"


        If CreaPDFSollecito(nomefileout) = True Then

            Dim proc As New Process()
            proc.StartInfo.FileName = nomefileout
            proc.Start()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Builds the letter as an HTML page with the same layout as the iText version. It converts the
    ''' page to PDF with Funzioni.ConvertHtmlToPdf and opens the result. If the conversion fails, it
    ''' shows the HTML in FrmBrowser instead.
    ''' </summary>
    Private Function CreaPDFSollecitoHTML(nomeFile As String) As Boolean
        Dim Chtml As String = ""
        Dim riga As Short = 0
        Dim titolo As String = ""
        Dim strsede As String = ""

        Chtml &= "<html>"
        Chtml &= "<head>"
        Chtml &= "<style>"
        Chtml &= ".container {"
        Chtml &= "Width: 760px;"
        Chtml &= "vertical-align: top;"
        Chtml &= "}"
        Chtml &= "Table {"
        Chtml &= "Width: 100%" & ";"
        Chtml &= "border-collapse: collapse" & ";"
        Chtml &= "}"
        Chtml &= ".senzaBordo td {"
        Chtml &= "border: 0px solid black" & ";"
        Chtml &= "}"
        Chtml &= ".intestazione {"
        Chtml &= "Font-family: Verdana, Geneva, sans-serif" & ";"
        Chtml &= "Font-Size:  12pt;"
        Chtml &= "Text-align: Left;"
        Chtml &= "}"
        Chtml &= "th {"
        Chtml &= "vertical-align: top;"
        Chtml &= "background-color: lightgray" & ";"
        Chtml &= "Font-family: Verdana, Geneva, sans - serif" & ";"
        Chtml &= "Font-Size:  8pt;"
        Chtml &= "border: 1px solid black" & ";"
        Chtml &= "padding: 8px;"
        Chtml &= "Text-align: Left;"
        Chtml &= "}"
        Chtml &= "td {"
        Chtml &= "vertical-align: top;"
        Chtml &= "Font-family: Verdana, Geneva, sans - serif" & ";"
        Chtml &= "Font-Size:  8pt;"
        Chtml &= "border: 1px solid black" & ";"
        Chtml &= "padding: 8px;"
        Chtml &= "Text-align: Left;"
        Chtml &= "}"
        Chtml &= "</style>"
        Chtml &= "</head>"
        Chtml &= "<body>"

        Chtml &= "<div class=" & Chr(34) & "container" & Chr(34) & ">"

        ' A borderless two-column table. Row 1 holds the logo or company header, row 2 is blank,
        ' and row 3 has the place/date on the left and the customer address on the right.
        Chtml &= "<table class=" & Chr(34) & "senzaBordo" & Chr(34) & ">"
        Chtml &= "<tr>"

        Chtml &= "<td class=" & Chr(34) & "intestazione" & Chr(34) & " " & "style=" & Chr(34) & "width: 50%" & Chr(34) & ">"

        strsede = My.Application.Info.DirectoryPath & "\assets" & "\" & "logo00.png"

        ' Uses the local logo file path as the img source. Without the logo, the text header is
        ' used, with line breaks turned into br tags.
        If System.IO.File.Exists(strsede) = True Then
            Chtml = Chtml & String.Format("<img src=" & Chr(34) & "{0}" & Chr(34) & ">", strsede)
        Else
            Chtml = Chtml & Intestazione.Text.Replace(vbCrLf, "</br>")
        End If

        Chtml &= "</td>"
        Chtml &= "<td style=" & Chr(34) & "width: 50%" & Chr(34) & ">&nbsp;</td>"
        Chtml &= "</tr>"
        Chtml &= "<tr>"

        Chtml &= "<td style=" & Chr(34) & "width: 50%" & Chr(34) & ">&nbsp;</td>"
        Chtml &= "<td style=" & Chr(34) & "width: 50%" & Chr(34) & ">&nbsp;</td>"

        Chtml &= "</tr>"
        Chtml &= "<tr>"

        Chtml &= "<td style=" & Chr(34) & "width: 50%" & Chr(34) & ">"

        Chtml &= luogoedata.Text.Replace(vbCrLf, "</br>")

        Chtml &= "</td>"
        Chtml &= "<td style=" & Chr(34) & "width: 50%" & Chr(34) & ">"

        Chtml &= intestazionecliente.Text.Replace(vbCrLf, "</br>")

        Chtml &= "</td>"
        Chtml &= "</tr>"

        Chtml &= "</table>"

        Chtml &= "<div>"
        Chtml &= "&nbsp;"
        Chtml &= "</div>"

        Chtml &= "<div>"
        Chtml &= oggetto.Text.Replace(vbCrLf, "</br>")
        Chtml &= "</div>"

        Chtml &= "<div>"
        Chtml &= "&nbsp;"
        Chtml &= "</div>"

        Chtml &= "<div>"
        Chtml &= premessa.Text.Replace(vbCrLf, "</br>")
        Chtml &= "</div>"
        Chtml &= "<div>"
        Chtml &= "&nbsp;"
        Chtml &= "</div>"

        Chtml &= "<table>"

        Chtml &= "<tr>"

        Dim c As Int16

        ' Column headers come from griglia in order, with no columns skipped.
        For c = 0 To griglia.ColumnCount - 1

            Chtml &= "<th>"

            Chtml &= (griglia.Columns(c).HeaderCell.Value.ToString)
            Chtml &= "</th>"

        Next

        Chtml &= "</tr>"

        Dim r As Int16

        For r = 0 To griglia.RowCount - 1


            Chtml &= "<tr>"
            For c = 0 To griglia.ColumnCount - 1

                Chtml &= "<td>"

                ' Concatenating with "" turns a Nothing cell, such as one in the blank separator
                ' row, into an empty string.
                Chtml &= (griglia.Rows(r).Cells(c).Value & "")
                Chtml &= "</td>"

            Next
            Chtml &= "</tr>"

        Next

        Chtml &= "</table>"

        Chtml &= "<div>"
        Chtml &= "&nbsp;"
        Chtml &= "</div>"

        Chtml &= "<div>"
        Chtml &= chiusura.Text.Replace(vbCrLf, "</br>")
        Chtml &= "</div>"


        'fine intestazione

        Chtml &= "</div>"
        Chtml &= "</body>"
        Chtml &= "</html>"


        Dim outputfile As String

        ' The output path is built here from the time of day, using the same
        ' milliseconds-since-midnight pattern as the other temp files.
        outputfile = System.IO.Path.GetTempPath & "documento" & Now.Hour * 60 * 60 * 1000 + Now.Minute * 60 * 1000 + Now.Second * 1000 + Now.Millisecond & ".Pdf"

        If Funzioni.ConvertHtmlToPdf(Chtml, outputfile) = False Then
            Dim myform As New FrmBrowser
            myform.WebBrowser1.DocumentText = Chtml
            myform.ShowDialog()
            myform.Dispose()
        Else

            Process.Start(outputfile)

        End If

    End Function


    ''' <summary>
    ''' Writes the letter to nomeFile with iText. The layout is a two-column header table,
    ''' one-column tables for the subject and opening text, a seven-column table for griglia, and
    ''' then the closing text. It returns True once the document is closed. On any exception it
    ''' shows the message and returns False, which callers treat as a cue to fall back or stop.
    ''' </summary>
    Private Function CreaPDFSollecito(nomeFile As String) As Boolean
        Dim writer As PdfWriter = Nothing
        Try


            ' Specify the destination path for the PDF file
            writer = New PdfWriter(nomeFile)

            ' Create PdfDocument instance
            Dim pdf = New PdfDocument(writer)

            ' Create Document instance
            Dim doc = New Document(pdf)

            ' Set document margins (optional)
            doc.SetMargins(10, 10, 10, 10)

            ' The usable width is the default page width minus both 10-point margins. On A4, 595 −
            ' 20 = 575 points, so each header column is 287.5.
            Dim pageWidth = doc.GetPdfDocument().GetDefaultPageSize().GetWidth() - doc.GetLeftMargin() - doc.GetRightMargin()

            ' Create an array of column widths, each being half the width of the page
            Dim columnWidths = New Single(1) {pageWidth / 2, pageWidth / 2}

            ' Cells fill left to right in pairs: (header, blank), (blank, blank), (place/date,
            ' blank), (blank, customer), (blank, blank). So the customer address sits on the
            ' right, one row below the date.
            Dim tabellaPdf = New iText.Layout.Element.Table(UnitValue.CreatePointArray(columnWidths))


            'V2 Logo
            Dim urlimmaginelogo = My.Application.Info.DirectoryPath & "\assets" & "\logo00.png"

            If System.IO.File.Exists(urlimmaginelogo) = True Then
                Dim sedeagenteLogo = New iText.Layout.Element.Image(ImageDataFactory.Create(urlimmaginelogo))

                tabellaPdf.AddCell(New Cell().Add(sedeagenteLogo).SetBorder(Border.NO_BORDER))

            Else
                tabellaPdf.AddCell(New Cell().Add(New iText.Layout.Element.Paragraph(Intestazione.Text).SetMultipliedLeading(0.9)).SetFontSize(12).SetBorder(Border.NO_BORDER).SetTextAlignment(TextAlignment.LEFT).SetPaddingBottom(5))

            End If


            ' Add cells to the table

            tabellaPdf.AddCell(New Cell().Add(New iText.Layout.Element.Paragraph(" ")).SetBorder(Border.NO_BORDER).SetFontSize(14))
            tabellaPdf.AddCell(New Cell().Add(New iText.Layout.Element.Paragraph(" ")).SetBorder(Border.NO_BORDER))


            tabellaPdf.AddCell(New iText.Layout.Element.Cell().Add(New iText.Layout.Element.Paragraph(" ")).SetBorder(Border.NO_BORDER))
            tabellaPdf.AddCell(New iText.Layout.Element.Cell().Add(New iText.Layout.Element.Paragraph(luogoedata.Text)).SetFontSize(12).SetBorder(Border.NO_BORDER))

            tabellaPdf.AddCell(New iText.Layout.Element.Cell().Add(New iText.Layout.Element.Paragraph(" ")).SetBorder(Border.NO_BORDER))
            tabellaPdf.AddCell(New iText.Layout.Element.Cell().Add(New iText.Layout.Element.Paragraph(" ")).SetFontSize(12).SetBorder(Border.NO_BORDER))

            tabellaPdf.AddCell(New Cell().Add(New iText.Layout.Element.Paragraph(intestazionecliente.Text).SetMultipliedLeading(0.9)).SetFontSize(12).SetBorder(Border.NO_BORDER))


            ' Add cells to the table
            tabellaPdf.AddCell(New iText.Layout.Element.Cell().Add(New iText.Layout.Element.Paragraph(" ")).SetFontSize(12).SetBorder(Border.NO_BORDER))

            tabellaPdf.AddCell(New iText.Layout.Element.Cell().Add(New iText.Layout.Element.Paragraph(" ")).SetBorder(Border.NO_BORDER))

            ' Add the table to the document
            doc.Add(tabellaPdf)


            'Create table with one column taking the whole page width
            Dim columnWidths2 = New Single() {pageWidth}

            ' Single full-width tables let the subject and opening text use the whole line width,
            ' each followed by a blank spacer cell.
            tabellaPdf = New iText.Layout.Element.Table(UnitValue.CreatePointArray(columnWidths2))
            tabellaPdf.AddCell(New iText.Layout.Element.Cell().Add(New iText.Layout.Element.Paragraph(oggetto.Text).SetMultipliedLeading(0.9)).SetFontSize(12).SetBorder(Border.NO_BORDER).SetTextAlignment(TextAlignment.LEFT).SetPaddingBottom(5))

            tabellaPdf.AddCell(New iText.Layout.Element.Cell().Add(New iText.Layout.Element.Paragraph(" ")).SetBorder(Border.NO_BORDER))
            ' Add the table to the document
            doc.Add(tabellaPdf)

            columnWidths2 = New Single() {pageWidth}

            tabellaPdf = New iText.Layout.Element.Table(UnitValue.CreatePointArray(columnWidths2))
            tabellaPdf.AddCell(New iText.Layout.Element.Cell().Add(New iText.Layout.Element.Paragraph(premessa.Text).SetMultipliedLeading(0.9)).SetFontSize(12).SetBorder(Border.NO_BORDER).SetTextAlignment(TextAlignment.LEFT).SetPaddingBottom(5))
            tabellaPdf.AddCell(New iText.Layout.Element.Cell().Add(New iText.Layout.Element.Paragraph(" ")).SetBorder(Border.NO_BORDER))

            ' Add the table to the document
            doc.Add(tabellaPdf)

            ' Seven equal columns of about 82 points each on A4. Cells wrap to a new row every
            ' seven, so the grid's own column count decides how rows line up.
            columnWidths2 = New Single() {pageWidth / 7, pageWidth / 7, pageWidth / 7, pageWidth / 7, pageWidth / 7, pageWidth / 7, pageWidth / 7}

            ' Create the table with new column widths
            tabellaPdf = New iText.Layout.Element.Table(UnitValue.CreatePointArray(columnWidths2))

            ' Add headers
            For c = 0 To griglia.ColumnCount - 1

                ' Columns 3, 5 and 6 are right-aligned in both headers and data. In the totals
                ' rows, columns 5 and 6 hold the formatted amounts.
                tabellaPdf.AddCell(New iText.Layout.Element.Cell().Add(New iText.Layout.Element.Paragraph(griglia.Columns(c).HeaderCell.Value.ToString)).SetFontSize(12).SetBackgroundColor(iText.Kernel.Colors.ColorConstants.LIGHT_GRAY).SetTextAlignment(IIf(New Integer() {3, 5, 6}.Contains(c), TextAlignment.RIGHT, TextAlignment.LEFT)).SetPaddingBottom(5))

            Next

            ' Add data rows
            For r = 0 To griglia.RowCount - 1

                For c = 0 To griglia.ColumnCount - 1
                    tabellaPdf.AddCell(New iText.Layout.Element.Cell().Add(New iText.Layout.Element.Paragraph(NullotoVuoto(griglia.Rows(r).Cells(c).Value))).SetFontSize(12).SetTextAlignment(IIf(New Integer() {3, 5, 6}.Contains(c), TextAlignment.RIGHT, TextAlignment.LEFT)).SetPaddingBottom(5))

                Next

            Next

            ' Add the table to the document
            doc.Add(tabellaPdf)

            ' Add a paragraph to the document
            doc.Add(New iText.Layout.Element.Paragraph(" "))
            doc.Add(New iText.Layout.Element.Paragraph(chiusura.Text))
            ' Close the document
            doc.Close()

            ' Return true if the PDF file was successfully created
            Return True
        Catch ex As Exception
            ' Closes the writer so the partly written file is released before returning False.
            If writer IsNot Nothing Then writer.Close()
            MsgBox(ex.Message, vbCritical)
            Return False

        End Try


    End Function

    Private Sub chiusuraEmail_TextChanged(sender As Object, e As EventArgs)
        RiempiHtmlMail()
    End Sub

    ''' <summary>
    ''' Builds the HTML email preview: company name, subject and opening text, a table of griglia,
    ''' then the closing HTML from assets\sollecitochiusuraemail.txt when that file exists. It
    ''' writes the result to WebBrowser1, whose DocumentText later becomes the SMTP body. The text
    ''' boxes' change handlers call it so the preview stays current.
    ''' </summary>
    Private Sub RiempiHtmlMail()
        Dim sStringa As String = ""
        sStringa &= "<div>"
        sStringa &= (ParametriObj.RagioneSoc & vbCrLf & vbCrLf & oggetto.Text & vbCrLf & vbCrLf & premessa.Text & vbCrLf).Replace(vbCrLf, "</br>")
        sStringa &= "</br>"
        sStringa &= "<table border='0'>"
        sStringa &= "<tr>"
        ' Columns 0 and 1 are not shown on their own, and column 3 is left out. Column 2 gets the
        ' header Documento, and the remaining columns keep their grid headers.
        For i = 2 To griglia.ColumnCount - 1
            If i = 3 Then
                Continue For
            End If

            If i = 2 Then
                sStringa &= "<th style=" & Chr(34) & "background-color: lightgray;min-width:120px" & Chr(34) & ">" & "Documento" & "</th>"
            Else
                sStringa &= "<th style=" & Chr(34) & "background-color: lightgray" & Chr(34) & ">" & griglia.Columns(i).HeaderText & "</th>"
            End If

        Next
        sStringa &= "</tr>"
        For j = 0 To griglia.Rows.Count - 1
            sStringa &= "<tr>"

            For i = 2 To griglia.ColumnCount - 1
                If i = 3 Then
                    Continue For
                End If

                If i = 2 Then
                    ' The Documento cell stacks cell 1, cell 0 and cell 2 of the row on separate
                    ' lines.
                    sStringa &= "<td style=" & Chr(34) & "padding: 2px 0 2px 0" & Chr(34) & ">" & griglia.Rows(j).Cells(1).Value & "</br>" & griglia.Rows(j).Cells(0).Value & "</br>" & griglia.Rows(j).Cells(2).Value & "</td>"

                Else

                    ' Columns 5 and 6, the amount columns of the totals rows, are right-aligned
                    ' with a minimum width.
                    sStringa &= "<td style=" & Chr(34) & "padding: 2px 0 2px 0;" & IIf(i = 5 Or i = 6, "text-align: right;min-width:80px", "") & Chr(34) & ">" & griglia.Rows(j).Cells(i).Value & "</td>"
                End If

            Next
            sStringa &= "</tr>"

        Next

        sStringa &= "</table>"
        sStringa &= "</br>"

        ' This HTML fragment is edited through Button5, and it is appended as-is, without turning
        ' line breaks into br tags.
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\assets" & "\sollecitochiusuraemail.txt") Then
            sStringa &= System.IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\assets" & "\sollecitochiusuraemail.txt")
        End If
        sStringa &= "</div>"


        WebBrowser1.DocumentText = sStringa

    End Sub

    ''' <summary>
    ''' Each text-box change rebuilds the email preview.
    ''' </summary>
    Private Sub Intestazione_TextChanged(sender As Object, e As EventArgs) Handles Intestazione.TextChanged
        RiempiHtmlMail()

    End Sub

    Private Sub intestazionecliente_TextChanged(sender As Object, e As EventArgs) Handles intestazionecliente.TextChanged
        RiempiHtmlMail()

    End Sub

    Private Sub oggetto_TextChanged(sender As Object, e As EventArgs) Handles oggetto.TextChanged
        RiempiHtmlMail()

    End Sub

    Private Sub luogoedata_TextChanged(sender As Object, e As EventArgs) Handles luogoedata.TextChanged
        RiempiHtmlMail()

    End Sub

    Private Sub premessa_TextChanged(sender As Object, e As EventArgs) Handles premessa.TextChanged
        RiempiHtmlMail()

    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    ''' <summary>
    ''' Renders the letter through the HTML route and opens the file only when CreaPDFSollecitoHTML
    ''' returns True.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click

        Dim nomefileout As String = System.IO.Path.GetTempPath & "\" & "output" & Now.Millisecond + Now.Second * 1000 + Now.Minute * 60 * 1000 + Now.Hour * 60 * 60 * 1000 & ".pdf"


        If CreaPDFSollecitoHTML(nomefileout) = True Then

            Dim proc As New Process()
            proc.StartInfo.FileName = nomefileout
            proc.Start()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Opens an editor on the HTML closing file that RiempiHtmlMail appends to the email.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        Dim myform As New frmparametriModuli
        myform.MyPercorso = My.Application.Info.DirectoryPath & "\assets" & "\sollecitochiusuraemail.txt"
        myform.Titolo = "Chiusura sollecito email html  etichetta"
        myform.ShowDialog()
        myform.Dispose()
    End Sub

    ''' <summary>
    ''' With flagNoMsgbox set before the form is shown, the form sends the email as soon as it
    ''' appears and then closes itself.
    ''' </summary>
    Private Sub frmpartitariosollecitopdf_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        If flagNoMsgbox = True Then
            btn_invioemail_Click(Nothing, Nothing)
            Me.Close()

        End If
    End Sub
End Class
