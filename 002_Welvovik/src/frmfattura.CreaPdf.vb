' Produces the printed document for the form as a PDF file at NomeFilePDFPubblico, by one of three
' routes. If the old-version flag is set and Microsoft Print to PDF exists, the PrintDocument goes
' to that printer. Otherwise, if Bullzip PDF Printer is installed, the PrintDocument prints
' through Bullzip after its settings file is rewritten. Failing both, the page is drawn directly
' with PdfSharp: every position and font size comes from a numbered Dammi entry scaled by
' FattorePointMillimeter, and the Single variable fine acts as a vertical cursor that each drawn
' line moves down. The drawing runs in order: fixed page part, one block per sale row with page
' breaks, then totals, the VAT summary, due dates and transport data, and finally the save.
Imports MadMilkman.Ini
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports PdfSharp.Pdf
Imports File = System.IO.File
Imports File2 = System.IO.File
Imports Welvovik.Welvovik0

Partial Public Class frmfattura
    Inherits System.Windows.Forms.Form


    '--questa routine stampa in formato pdf (libreria pdfsharp)


    Public Sub creafatturapdfsharp()

        Dim vecchiaversione As Boolean = False   'se impostato true è obsoleto
        Dim immageup, riferimentostampa As String
        Dim immagine As Image
        Dim destrect1 As Rectangle



        ' This branch runs only when vecchiaversione is True and the Windows PDF printer is
        ' present. It prints through PrintDocument1 to a file and returns, so none of the PdfSharp
        ' drawing below is used.
        If vecchiaversione And mylibreria.SeEsisteMicrosoftPrinttoPDF() Then
            PrintDocument1.DefaultPageSettings.PrinterSettings.PrinterName = "Microsoft Print to PDF"
            PrintDocument1.DefaultPageSettings.PrinterSettings.PrintToFile = True
            PrintDocument1.DefaultPageSettings.PrinterSettings.PrintFileName = NomeFilePDFPubblico
            PrintDocument1.Print()
            Return
        End If

        ' When Bullzip is installed, this route takes priority over PdfSharp. The printer reads
        ' its output options from its own settings.ini, so the file is rewritten first. That makes
        ' the print land silently in NomeFilePDFPubblico, with no save dialog, no preview and no
        ' overwrite prompt.
        If mylibreria.SeEsisteBullzipPDFPrinter() Then
            PrintDocument1.DefaultPageSettings.PrinterSettings.PrinterName = "Bullzip PDF Printer"
            'INI IO
            Dim IniFilePath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\PDF Writer\Bullzip PDF Printer\settings.ini"
            Dim ini As New IniFile()
            ' Load expects the settings file and its "PDF Printer" section to exist already; the
            ' keys below are assigned by name within that section.
            ini.Load(IniFilePath)
            ini.Sections("PDF Printer").Keys("output").Value = NomeFilePDFPubblico
            ini.Sections("PDF Printer").Keys("showpdf").Value = "no"
            ini.Sections("PDF Printer").Keys("confirmoverwrite").Value = "no"
            ini.Sections("PDF Printer").Keys("showsaveas").Value = "never"
            ini.Sections("PDF Printer").Keys("showsettings").Value = "never"
            ini.Save(IniFilePath)
            ' Printing starts only after Save, because the printer must pick up the new output
            ' path and suppressed dialogs.
            PrintDocument1.Print()
            Return
        End If

        Dim RsXr As New ADODB.Recordset
        Dim rSqTproddafat As New ADODB.Recordset
        Dim Ripristinatotale As Single = 0
        ' Static keeps its value across calls on this form, so the quantities added at the start
        ' of each row accumulate over every document produced.
        Static progre As Long = 0
        Dim NumeroPagine As Integer = 0
        Dim nc As Integer
        Dim ff9 As XFont
        Dim formattatoq As XStringFormat
        Dim document As PdfDocument
        Dim doc0 As PdfPage
        Dim gr As XGraphics
        Dim Regular1 As XTextFormatter

        Dim LineHeight As Single
        Dim unpezzo As Decimal

        Dim fine As Single
        Dim quantitàtotale As Single
        Dim QTotale As Decimal
        Dim prezzoarticolo, Prezzoriga As Decimal
        Dim ligmerce As Integer
        Dim rigaivaalta As Integer
        Dim testoannotazioni As String


        ' Font setup has to happen before any XFont is built from fontfatturaArial.
        ImpostaCaratteriPdf()
        ff9 = New XFont(fontfatturaArial, 10, FontStyle.Regular)
        riferimentostampa = ""

        formattatoq = New XStringFormat()

        document = New PdfDocument()

        document.Info.Title = "Documento"
        NumeroPagine = NumeroPagine + 1

        doc0 = document.AddPage()

        ' Every page, this first one included, is turned to landscape when entry 10 has x greater
        ' than 1. The same test is repeated for each page added in the loop.
        If Dammi(10).x > 1 Then doc0.Orientation = PageOrientation.Landscape
        gr = XGraphics.FromPdfPage(doc0)
        Regular1 = New XTextFormatter(gr)

        ' The fixed part is drawn once per page, here and again after each page break, and it
        ' receives the running page count.
        CreafatturapdfsharpPartefissa(document, doc0, gr, Regular1, NumeroPagine)


        ' The row cursor starts at the y of entry 150. It is reset to this value after each page
        ' break.
        fine = Dammi(150).y * FattorePointMillimeter

        quantitàtotale = 0
        QTotale = 0

        ' venditaDaGestires is read with nc - 1 because the loop counts from 1 while the
        ' collection starts at 0.
        For nc = 1 To venditaDaGestires.Count

            Dim obj_rec As Vendita = venditaDaGestires(nc - 1)
            Dim finesenzaimg = fine
            Dim fine0 As Single = fine
            Dim haStampatoImmagine As Boolean = False
            Dim saltaUMbool As Boolean = False
            ' A unit of measure equal to "*" marks a row that shows only its description and line
            ' total. The UM, quantity, unit price and discount columns are suppressed, and the
            ' description is widened.
            If NullotoVuoto(obj_rec.UM) = "*" Then
                saltaUMbool = True
            End If
            ' RsXr is opened once per row and closed near the end of the iteration. Every later
            ' check uses BOF to test whether the article row exists.
            RsXr.Open("Select * from magazz where id=" & Nulloto0(obj_rec.IdArticolo), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            progre += obj_rec.Quantità

            ff9 = New XFont(fontfatturaArial, CType(Dammi(150).car, Single), FontStyle.Regular)
            LineHeight = gr.MeasureString("A", ff9).Height
            unpezzo = 0
            ' Outside orders, the linked amount comes from the article's pfuvalore. If that is
            ' zero, it comes from prezzo1 of the article whose codice equals the pfu field, with
            ' quotes doubled for the SQL literal.
            If FlagProvenienza <> "ORDINE" Then

                If Not RsXr.BOF Then

                    unpezzo = Nulloto0(RsXr.Fields("pfuvalore").Value)
                    If unpezzo = 0 And NullotoVuoto(RsXr.Fields("pfu").Value) <> "" Then
                        rSqTproddafat.Open("Select * from magazz where codice='" & RsXr.Fields("pfu").Value.ToString().Replace("'", "''") & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not rSqTproddafat.BOF Then unpezzo = rSqTproddafat.Fields("prezzo1").Value
                        rSqTproddafat.Close()
                    End If
                End If
            End If
            unpezzo = 0
            Dim immaratt As Single = 0

            ' The picture fills the width between columns 150 and 151, less 4 units, and keeps its
            ' aspect ratio. For example, a width of 100 with a 400×200 image gives a height of 50.
            ' fine0 records the picture's bottom plus a 2-unit gap, so the row can later be pushed
            ' below it.
            If StampaImmagineArticolo.Checked Then
                If Not RsXr.BOF Then
                    If RsXr.Fields("documentofile").Value <> "" Then
                        immageup = My.Application.Info.DirectoryPath & "\docum\" & RsXr.Fields("documentofile").Value
                        If File2.Exists(immageup) Then

                            '-calcola il rettangolo della foto
                            Dim lunghimmagine As Single = (Dammi(151).x - Dammi(150).x - 4) * FattorePointMillimeter
                            immagine = Image.FromFile(immageup)
                            immaratt = lunghimmagine * immagine.Height / immagine.Width
                            destrect1 = New Rectangle(Dammi(150).x * FattorePointMillimeter, fine, lunghimmagine, immaratt)
                            gr.DrawImage(Image.FromFile(immageup), destrect1)
                            fine0 = fine + immaratt + 2 * FattorePointMillimeter
                            haStampatoImmagine = True

                        End If
                    End If
                End If

            End If
            ' Text starts at the same top as the picture, so the picture and description sit side
            ' by side.
            fine = finesenzaimg
            ' The code goes in its own column only when pictures are off. With pictures on, it is
            ' printed under the description further down.
            If StampaCodiciArticolo.Checked Then
                If Not StampaImmagineArticolo.Checked Then
                    riferimentostampa = NullotoVuoto(obj_rec.Codice)
                    ' In orders, and only when the parameter is set and the value is not blank,
                    ' the supplier's article code replaces the internal code.
                    If Not RsXr.BOF AndAlso FlagProvenienza = "ORDINE" AndAlso Parametri.Fields("codicearticolofornitoreinordineafornitore").Value AndAlso RsXr.Fields("codartfornitore").Value.ToString.Trim <> "" Then
                        riferimentostampa = RsXr.Fields("codartfornitore").Value

                    End If
                    Regular1.DrawString(riferimentostampa, ff9, Brushes.Black, New RectangleF(Dammi(150).x * FattorePointMillimeter, fine, ((Dammi(151).x - Dammi(150).x) - 3) * FattorePointMillimeter, LineHeight))

                End If
            End If
            ff9 = New XFont(fontfatturaArial, CType(Dammi(152).car, Single), FontStyle.Regular)
            LineHeight = gr.MeasureString("A", ff9).Height

            riferimentostampa = NullotoVuoto(obj_rec.UM)
            If saltaUMbool = False Then
                Regular1.DrawString(riferimentostampa, ff9, Brushes.Black, New RectangleF(Dammi(152).x * FattorePointMillimeter, fine, ((Dammi(153).x - Dammi(152).x) - 3) * FattorePointMillimeter, LineHeight), formattatoq)
            End If

            ' When the UM column is suppressed, the description runs from column 151 up to column
            ' 156 instead of column 152, taking the space of the hidden columns.
            Dim calcpos As Integer = 152
            If saltaUMbool = True Then calcpos = 156
            Dim xDescrizione2 = (Dammi(calcpos).x - Dammi(151).x - 4) * FattorePointMillimeter
            riferimentostampa = "" & obj_rec.Descrizione
            If Not RsXr.BOF AndAlso Parametri.Fields("codicearticolofornitoreinfattura").Value AndAlso RsXr.Fields("codartfornitore").Value.ToString.Trim <> "" Then
                riferimentostampa = riferimentostampa & " " & RsXr.Fields("codartfornitore").Value
            End If
            ' The height is measured for wrapped text only in descriptive mode or for rows with a
            ' blank code. Otherwise LineHeight stays the height of one line of the UM font, and
            ' longer text is cut to that box.
            If descrizionedescrittiva.Checked Or obj_rec.Codice?.ToString.Trim = "" Then
                LineHeight = GetTextHeight(gr, riferimentostampa, New System.Drawing.Font(fontfatturaArial, CType(Dammi(151).car, Single), FontStyle.Regular), xDescrizione2)
            End If

            Regular1.DrawString(riferimentostampa, New XFont(fontfatturaArial, CType(Dammi(151).car, Single), FontStyle.Regular), Brushes.Black, New RectangleF(Dammi(151).x * FattorePointMillimeter, fine, xDescrizione2, LineHeight))
            Dim yStringaDescrizione = Regular1.LayoutRectangle.Height


            ' A nonzero Quantità2 replaces Quantità as the quantity used for pricing and display.
            quantitàtotale = Nulloto0(obj_rec.Quantità)
            If Nulloto0(obj_rec.Quantità2) <> 0 Then quantitàtotale = Nulloto0(obj_rec.Quantità2)
            Ripristinatotale = Ripristinatotale + quantitàtotale

            prezzoarticolo = obj_rec.Prezzo_Unitario - unpezzo
            ' ScontoValore is a per-row amount, spread over the quantity; the divisor falls back
            ' to 1 when the quantity is 0. The four percentages then compound. For example,
            ' quantity 2, price 10, ScontoValore 4 and discounts 10 and 5 give 2 × (10 − 2) × 0.9
            ' × 0.95 = 13.68.
            Prezzoriga = quantitàtotale * (prezzoarticolo - Nulloto0(obj_rec.ScontoValore) / IIf(quantitàtotale <> 0, quantitàtotale, 1) _
           ) * (1 - Nulloto0(obj_rec.Sconto1) / 100 _
           ) * (1 - Nulloto0(obj_rec.Sconto2) / 100 _
           ) * (1 - Nulloto0(obj_rec.Sconto3) / 100 _
           ) * (1 - Nulloto0(obj_rec.Sconto4) / 100)

            If quantitàtotale <> 0 Then
                ' Str puts a leading space before positive numbers and may drop the leading zero.
                ' Trim removes the space, and a leading "." becomes "0.": for example, " .5" turns
                ' into "0.5".
                riferimentostampa = Trim(Str(quantitàtotale))
                If Microsoft.VisualBasic.Left(riferimentostampa, 1) = "." Then
                    riferimentostampa = "0" & riferimentostampa
                End If
                If Nulloto0(obj_rec.Colli) <> 0 Then
                    If Dammi(553).car <> 0 Then
                        xGiustprn(gr, CStr(Nulloto0(obj_rec.Colli)), New XFont(fontfatturaArial, CType(Dammi(553).car, Single), FontStyle.Regular), Brushes.Black, Dammi(553).x * FattorePointMillimeter, fine)
                    End If
                End If
                If Not saltaUMbool Then
                    ' With two quantities, the original Quantità goes in column 153 and the
                    ' effective quantity in column 159.
                    If Nulloto0(obj_rec.Quantità2) <> 0 Then
                        xGiustprn(gr, CStr(Nulloto0(obj_rec.Quantità)), New XFont(fontfatturaArial, CType(Dammi(153).car, Single), FontStyle.Regular), Brushes.Black, Dammi(153).x * FattorePointMillimeter, fine)
                        xGiustprn(gr, riferimentostampa, New XFont(fontfatturaArial, CType(Dammi(159).car, Single), FontStyle.Regular), Brushes.Black, Dammi(159).x * FattorePointMillimeter, fine)
                    Else
                        xGiustprn(gr, riferimentostampa, New XFont(fontfatturaArial, CType(Dammi(153).car, Single), FontStyle.Regular), Brushes.Black, Dammi(153).x * FattorePointMillimeter, fine)
                    End If
                End If

            End If

            ' Prices are printed unless the document is a DDT, order or quote without
            ' Prezziinbolla checked. Rows with a zero price are skipped either way.
            If Not ((FlagProvenienza = "DDT" Or FlagProvenienza = "ORDINE" Or FlagProvenienza = "PREVENTIVO") And Prezziinbolla.Checked = False) And prezzoarticolo <> 0 Then
                ' se non è una fattura o se è una fattura con i prezzi in bolla

                If (Prezziivainclusa.Checked And dettaglioaprezziivaesclusa.Checked = False) Or (Prezziivainclusa.Checked = False And dettaglioaprezziivaesclusa.Checked = True) Then '**8
                    If Not saltaUMbool Then
                        xGiustprn(gr, Format(prezzoarticolo, SFormatoF), New XFont(fontfatturaArial, CType(Dammi(154).car, Single), FontStyle.Regular), Brushes.Black, Dammi(154).x * FattorePointMillimeter, fine)
                    End If
                    xGiustprn(gr, Format(Prezzoriga, SFormatoF), New XFont(fontfatturaArial, CType(Dammi(156).car, Single), FontStyle.Regular), Brushes.Black, Dammi(156).x * FattorePointMillimeter, fine)
                ElseIf Prezziivainclusa.Checked = False And dettaglioaprezziivaesclusa.Checked = False Then
                    If Not saltaUMbool Then
                        xGiustprn(gr, Format(prezzoarticolo / (1 + CercaCodiceIva(obj_rec.Aliquota) / 100), SFormatoF), New XFont(fontfatturaArial, CType(Dammi(154).car, Single), FontStyle.Regular), Brushes.Black, Dammi(154).x * FattorePointMillimeter, fine)
                    End If
                    xGiustprn(gr, Format(Prezzoriga / (1 + CercaCodiceIva(obj_rec.Aliquota) / 100), SFormatoF), New XFont(fontfatturaArial, CType(Dammi(156).car, Single), FontStyle.Regular), Brushes.Black, Dammi(156).x * FattorePointMillimeter, fine)
                Else
                    If Not saltaUMbool Then
                        xGiustprn(gr, Format(prezzoarticolo * (1 + CercaCodiceIva(obj_rec.Aliquota) / 100), SFormatoF), New XFont(fontfatturaArial, CType(Dammi(154).car, Single), FontStyle.Regular), Brushes.Black, Dammi(154).x * FattorePointMillimeter, fine)
                    End If
                    xGiustprn(gr, Format(Prezzoriga * (1 + CercaCodiceIva(obj_rec.Aliquota) / 100), SFormatoF), New XFont(fontfatturaArial, CType(Dammi(156).car, Single), FontStyle.Regular), Brushes.Black, Dammi(156).x * FattorePointMillimeter, fine)
                End If

                If Not saltaUMbool Then
                    Dim scontistampa As String = ""
                    ' The discount cell reads as the value discount followed by the percentages
                    ' joined with "+". Each part appears only when it is nonzero.
                    If Nulloto0(obj_rec.ScontoValore) <> 0 Then scontistampa &= Format(Nulloto0(obj_rec.ScontoValore), "€ #.#0 ")
                    If Nulloto0(obj_rec.Sconto1) <> 0 Then scontistampa = scontistampa & IIf(Nulloto0(obj_rec.Sconto1) <> 0, Format(Nulloto0(obj_rec.Sconto1), "#.#"), "")
                    If Nulloto0(obj_rec.Sconto2) <> 0 Then scontistampa = scontistampa & IIf(Nulloto0(obj_rec.Sconto2) <> 0, "+" & Format(Nulloto0(obj_rec.Sconto2), "#.#"), "")
                    If Nulloto0(obj_rec.Sconto3) <> 0 Then scontistampa = scontistampa & IIf(Nulloto0(obj_rec.Sconto3) <> 0, "+" & Format(Nulloto0(obj_rec.Sconto3), "#.#"), "")
                    If Nulloto0(obj_rec.Sconto4) <> 0 Then scontistampa = scontistampa & IIf(Nulloto0(obj_rec.Sconto4) <> 0, "+" & Format(Nulloto0(obj_rec.Sconto4), "#.#"), "")
                    xAllineaPrn(gr, scontistampa, New XFont(fontfatturaArial, CType(Dammi(155).car, Single), FontStyle.Regular), Brushes.Black, Dammi(155).x * FattorePointMillimeter, fine)

                End If

                xAllineaPrn(gr, NullotoVuoto(obj_rec.Aliquota), New XFont(fontfatturaArial, CType(Dammi(157).car, Single), FontStyle.Regular), Brushes.Black, Dammi(157).x * FattorePointMillimeter, fine)

            End If
            ' The cursor advances by the description's height, which may cover several wrapped
            ' lines.
            fine += LineHeight
            riferimentostampa = NullotoVuoto(obj_rec.Codice)
            If StampaCodiciArticolo.Checked Then
                ' With pictures on, the article code is printed on its own line under the
                ' description, with an extra gap of 1 unit.
                If StampaImmagineArticolo.Checked Then
                    Regular1.DrawString(riferimentostampa, ff9, Brushes.Black, New RectangleF(Dammi(151).x * FattorePointMillimeter, fine, ((Dammi(152).x - Dammi(151).x) - 3) * FattorePointMillimeter, LineHeight))
                    fine += LineHeight + (1 * FattorePointMillimeter)
                End If
            End If
            ' Outside orders and quotes, a nonzero linked amount adds an extra line for the linked
            ' article. That line shows its code, its description with the article's PFU category,
            ' its UM1, the row's Quantità, and the linked amount as unit price. Its VAT
            ' conversions use the linked article's codiceiva instead of the row's rate.
            If Not (FlagProvenienza = "ORDINE" Or FlagProvenienza = "PREVENTIVO") Then
                If unpezzo <> 0 Then
                    If RsXr.Fields("pfu").Value <> "" Then
                        rSqTproddafat.Open("select * from magazz where codice='" & RsXr.Fields("pfu").Value.ToString().Replace("'", "''") & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not rSqTproddafat.BOF Then

                            riferimentostampa = rSqTproddafat.Fields("codice").Value
                            Regular1.DrawString(riferimentostampa, ff9, Brushes.Black, New RectangleF(Dammi(150).x * FattorePointMillimeter, fine, ((Dammi(151).x - Dammi(150).x) - 3) * FattorePointMillimeter, LineHeight))
                            riferimentostampa = rSqTproddafat.Fields("descrizione").Value & vbCrLf & "Categoria PFU: " & RsXr.Fields("specificapfu").Value
                            LineHeight = GetTextHeight(gr, riferimentostampa, New System.Drawing.Font(fontfatturaArial, CType(Dammi(151).car, Single), FontStyle.Regular), xDescrizione2)
                            Regular1.DrawString(riferimentostampa, New XFont(fontfatturaArial, CType(Dammi(151).car, Single), FontStyle.Regular), Brushes.Black, New RectangleF(Dammi(151).x * FattorePointMillimeter, fine, xDescrizione2, LineHeight))
                            quantitàtotale = obj_rec.Quantità
                            prezzoarticolo = unpezzo
                            Prezzoriga = quantitàtotale * prezzoarticolo
                            riferimentostampa = NullotoVuoto(rSqTproddafat.Fields("UM1").Value)
                            gr.DrawString(riferimentostampa, New XFont(fontfatturaArial, CType(Dammi(152).car, Single), FontStyle.Regular), Brushes.Black, Dammi(152).x * FattorePointMillimeter, fine)

                            If quantitàtotale <> 0 Then
                                riferimentostampa = Trim(Str(quantitàtotale))
                                If Microsoft.VisualBasic.Left(riferimentostampa, 1) = "." Then
                                    riferimentostampa = "0" & riferimentostampa
                                End If
                                xGiustprn(gr, riferimentostampa, New XFont(fontfatturaArial, CType(Dammi(153).car, Single), FontStyle.Regular), Brushes.Black, Dammi(153).x * FattorePointMillimeter, fine)
                            End If
                            ' This block tests only for a DDT without prices in the DDT, unlike
                            ' the main row, which also tests orders and quotes.
                            If Not (FlagProvenienza = "DDT" And Prezziinbolla.Checked = False) Then
                                ' se non è una fattura o se è una fattura con i prezzi in bolla
                                If prezzoarticolo <> 0 Then
                                    If (Prezziivainclusa.Checked And dettaglioaprezziivaesclusa.Checked = False) Or (Prezziivainclusa.Checked = False And dettaglioaprezziivaesclusa.Checked = True) Then '**8
                                        xGiustprn(gr, Format(prezzoarticolo, SFormatoF), New XFont(fontfatturaArial, CType(Dammi(154).car, Single), FontStyle.Regular), Brushes.Black, Dammi(154).x * FattorePointMillimeter, fine)
                                        xGiustprn(gr, Format(Prezzoriga, SFormatoF), New XFont(fontfatturaArial, CType(Dammi(156).car, Single), FontStyle.Regular), Brushes.Black, Dammi(156).x * FattorePointMillimeter, fine)
                                    ElseIf Prezziivainclusa.Checked = False And dettaglioaprezziivaesclusa.Checked = False Then
                                        xGiustprn(gr, Format(prezzoarticolo / (1 + CercaCodiceIva(rSqTproddafat.Fields("codiceiva").Value) / 100), SFormatoF), New XFont(fontfatturaArial, CType(Dammi(154).car, Single), FontStyle.Regular), Brushes.Black, Dammi(154).x * FattorePointMillimeter, fine)
                                        xGiustprn(gr, Format(Prezzoriga / (1 + CercaCodiceIva(rSqTproddafat.Fields("codiceiva").Value) / 100), SFormatoF), New XFont(fontfatturaArial, CType(Dammi(156).car, Single), FontStyle.Regular), Brushes.Black, Dammi(156).x * FattorePointMillimeter, fine)
                                    Else
                                        xGiustprn(gr, Format(prezzoarticolo * (1 + CercaCodiceIva(rSqTproddafat.Fields("codiceiva").Value) / 100), SFormatoF), New XFont(fontfatturaArial, CType(Dammi(154).car, Single), FontStyle.Regular), Brushes.Black, Dammi(154).x * FattorePointMillimeter, fine)
                                        xGiustprn(gr, Format(Prezzoriga * (1 + CercaCodiceIva(rSqTproddafat.Fields("codiceiva").Value) / 100), SFormatoF), New XFont(fontfatturaArial, CType(Dammi(156).car, Single), FontStyle.Regular), Brushes.Black, Dammi(156).x * FattorePointMillimeter, fine)

                                    End If
                                    xAllineaPrn(gr, NullotoVuoto(obj_rec.Aliquota), New XFont(fontfatturaArial, CType(Dammi(157).car, Single), FontStyle.Regular), Brushes.Black, Dammi(157).x * FattorePointMillimeter, fine)
                                End If
                            End If
                            fine += LineHeight
                        End If
                        rSqTproddafat.Close()
                    End If
                End If

                If RsXr.BOF = False Then
                    ' The tyre-label line is added only when the fuel-consumption field is not
                    ' blank. Its height is measured for wrapping within the description width.
                    If RsXr.Fields("etic_co_carburante").Value.ToString.Trim <> "" Then
                        riferimentostampa = "Etichettatura pneumativo: Consumo carburante " & RsXr.Fields("etic_co_carburante").Value & "; Ederenza sul bagnato " & RsXr.Fields("etic_ad_bagnato").Value & "; Rumore esterno del rotolamento " & RsXr.Fields("etic_rumore").Value & "dB"
                        LineHeight = GetTextHeight(gr, riferimentostampa, New System.Drawing.Font(fontfatturaArial, CType(Dammi(151).car, Single), FontStyle.Regular), xDescrizione2)
                        Regular1.DrawString(riferimentostampa, New XFont(fontfatturaArial, CType(Dammi(151).car, Single), FontStyle.Regular), Brushes.Black, New RectangleF(Dammi(151).x * FattorePointMillimeter, fine, xDescrizione2, LineHeight))
                        fine += LineHeight
                    End If
                End If
            End If

            If Parametri.Fields("gestionelotti").Value Then
                ' The lot line needs either a lot or a value that IsDate accepts as a date. Each
                ' part is included only when it is present.
                If NullotoVuoto(obj_rec.Lotto) <> "" Or IsDate(obj_rec.datascadenza) Then
                    riferimentostampa = IIf(obj_rec.Lotto <> "", "Lotto:   " & obj_rec.Lotto & " ", "") & IIf(IsDate(obj_rec.datascadenza), "Scadenza: " & obj_rec.datascadenza & " ", "")
                    LineHeight = GetTextHeight(gr, riferimentostampa, New System.Drawing.Font(fontfatturaArial, CType(Dammi(151).car, Single), FontStyle.Regular), xDescrizione2)

                    Regular1.DrawString(riferimentostampa, New XFont(fontfatturaArial, CType(Dammi(151).car, Single), FontStyle.Regular), Brushes.Black, New RectangleF(Dammi(151).x * FattorePointMillimeter, fine, xDescrizione2, LineHeight))
                    fine += LineHeight
                End If
            End If
            ' The supplier barcode line depends on the form-level parameter and on a non-empty
            ' codicebarre.
            If RsXr.BOF = False AndAlso ParametriObjB.codicebarreinfattura AndAlso RsXr.Fields("codicebarre").Value <> "" Then
                riferimentostampa = "Codice a barre fornitore; " & RsXr.Fields("codicebarre").Value
                LineHeight = GetTextHeight(gr, riferimentostampa, New System.Drawing.Font(fontfatturaArial, CType(Dammi(151).car, Single), FontStyle.Regular), xDescrizione2)
                Regular1.DrawString(riferimentostampa, New XFont(fontfatturaArial, CType(Dammi(151).car, Single), FontStyle.Regular), Brushes.Black, New RectangleF(Dammi(151).x * FattorePointMillimeter, fine, xDescrizione2, LineHeight))
                fine += LineHeight
            End If


            ligmerce = 0

            ' The recordset must be closed here because the next iteration opens it again on the
            ' same object.
            RsXr.Close()

            ' The row ends at whichever is lower on the page, the text or the picture with its
            ' gap.
            If fine0 > fine Then
                fine = fine0
            End If
            ' The break test runs after the whole row is drawn, so a row can extend past the y of
            ' entry 158. No break is made after the last row, which keeps the totals on the final
            ' page. The continuation marker is printed at slot 203 on the outgoing page.
            If fine > (Dammi(158).y * FattorePointMillimeter) And nc < venditaDaGestires.Count Then
                xStampaPrnG(gr, "SEGUE >>-->", 203)

                doc0 = document.AddPage()
                If Dammi(10).x > 1 Then doc0.Orientation = PageOrientation.Landscape
                gr = XGraphics.FromPdfPage(doc0)
                Regular1 = New XTextFormatter(gr)

                NumeroPagine += 1
                CreafatturapdfsharpPartefissa(document, doc0, gr, Regular1, NumeroPagine)
                fine = Dammi(150).y * FattorePointMillimeter
            End If

        Next nc

        testoannotazioni = annotazioni.Text
        ' The regulatory reference is appended, without a separator, only for the IMMEDIATA and
        ' DIFFERITA types.
        If riferimentonormativo.Text <> "" And (FlagProvenienza = "IMMEDIATA" Or FlagProvenienza = "DIFFERITA") Then
            testoannotazioni = testoannotazioni & riferimentonormativo.Text
        End If

        XStampaPrn(gr, testoannotazioni, 310)

        Dim aliquotax As Integer = 0
        '1)ricerca l'aliquota più alta:

        For i = 1 To NIva
            ' The >= comparison means that among equal rates, the last row in the grid wins.
            If grigliaiva.Item("aliquota", i - 1).Value >= aliquotax Then
                aliquotax = grigliaiva.Item("aliquota", i - 1).Value
                rigaivaalta = i
            End If
        Next i
        ' The totals box is skipped only for a DDT without prices.
        If (FlagProvenienza = "DDT" And Prezziinbolla.Checked = False) = False Then
            If NonStampareRiquadroiva.Checked = False Then
                xStampaPrnG(gr, totalemerce.Text, 160)
            End If
            XStampaPrn(gr, Sconto.Text, 161)
            xStampaPrnG(gr, totalesconto.Text, 162)
            ' When the parameter is off, transport, packing and other charges are shown without
            ' VAT, using the highest rate found above. For example, 122 at 22% prints as 100.
            If Parametri.Fields("TrattAMENTOIvaADebITO").Value Then
                xStampaPrnG(gr, Format(CdblX(trasporto.Text), SFormato), 163)
                xStampaPrnG(gr, Format(CdblX(imballo.Text), SFormato), 164)
                xStampaPrnG(gr, Format(CdblX(spese.Text), SFormato), 165)
            Else
                xStampaPrnG(gr, Format(CdblX(trasporto.Text) / (1 + aliquotax / 100), SFormato), 163)
                xStampaPrnG(gr, Format(CdblX(imballo.Text) / (1 + aliquotax / 100), SFormato), 164)
                xStampaPrnG(gr, Format((CdblX(spese.Text) / (1 + aliquotax / 100)), SFormato), 165)

            End If

        End If
        xStampaPrnG(gr, Format(CdblX(saldocontabile.Text), SFormato), 229)

        ' The VAT summary and document totals print for the low-accounting flag, when the
        ' total-document box is ticked, or for a DDT with prices.
        If FlagContabileBassa Or stampatotaledocumento.Checked Or (FlagProvenienza = "DDT" And Prezziinbolla.Checked = True) Then

            If NonStampareRiquadroiva.Checked = False Then
                fine = Dammi(170).y * FattorePointMillimeter

                ' The loop stops one row early because the last grid row holds the totals printed
                ' separately at slots 180 to 182.
                For i = 0 To grigliaiva.RowCount - 1 - 1
                    xAllineaPrn(gr, grigliaiva.Item("codiceiva", i).Value, New XFont(fontfatturaArial, Dammi(170).car, FontStyle.Regular), Brushes.Black, Dammi(170).x * FattorePointMillimeter, fine)

                    xGiustprn(gr, Format(CdblX(grigliaiva.Item("imponibile", i).Value), SFormato), New XFont(fontfatturaArial, Dammi(171).car, FontStyle.Regular), Brushes.Black, Dammi(171).x * FattorePointMillimeter, fine)
                    ' A row with a description, such as an exemption text, shows that text in
                    ' place of the rate. It also gets no tax or grand-total cells.
                    If grigliaiva.Item("descrizione", i).Value <> "" Then
                        xAllineaPrn(gr, grigliaiva.Item("descrizione", i).Value, New XFont(fontfatturaArial, Dammi(172).car, FontStyle.Regular), Brushes.Black, Dammi(172).x * FattorePointMillimeter, fine)
                    Else
                        xAllineaPrn(gr, grigliaiva.Item("aliquota", i).Value, New XFont(fontfatturaArial, Dammi(172).car, FontStyle.Regular), Brushes.Black, Dammi(172).x * FattorePointMillimeter, fine)

                        xGiustprn(gr, Format(CdblX(grigliaiva.Item("imposta", i).Value), SFormato), New XFont(fontfatturaArial, Dammi(173).car, FontStyle.Regular), Brushes.Black, Dammi(173).x * FattorePointMillimeter, fine)

                        ' Every "." is stripped from the grid text before conversion, and the
                        ' total is drawn only when it is nonzero.
                        Dim totaleIvato As Double = CdblX(Replace(grigliaiva.Item("imponibile", i).Value, ".", "")) + CdblX(Replace(grigliaiva.Item("imposta", i).Value, ".", ""))
                        If totaleIvato <> 0 Then
                            xGiustprn(gr, Format(totaleIvato, SFormato), New XFont(fontfatturaArial, Dammi(174).car, FontStyle.Regular), Brushes.Black, Dammi(174).x * FattorePointMillimeter, fine)
                        End If
                    End If
                    ' Each summary line's height is measured with the taxable-column font, not
                    ' with the fonts of the other columns.
                    LineHeight = gr.MeasureString("100", New XFont(fontfatturaArial, CType(Dammi(171).car, Single), FontStyle.Regular)).Height

                    fine += LineHeight

                Next i
                xStampaPrnG(gr, "€   " & Format(CdblX(grigliaiva.Item("imponibile", grigliaiva.RowCount - 1).Value), SFormato), 180)
                xStampaPrnG(gr, "€   " & Format(CdblX(grigliaiva.Item("imposta", grigliaiva.RowCount - 1).Value), SFormato), 181)
                xStampaPrnG(gr, "€   " & Format(CdblX(grigliaiva.Item("imponibile", grigliaiva.RowCount - 1).Value) + CdblX(grigliaiva.Item("imposta", grigliaiva.RowCount - 1).Value), SFormato), 182)

            End If
            xStampaPrnG(gr, "€   " & Format(CdblX(totalefattura.Text), SFormato), 200)

            ' The withholding amount and rate are each printed only when nonzero.
            If CdblX(importoritenuta.Text) <> 0 Then
                xStampaPrnG(gr, Format(CdblX(importoritenuta.Text), SFormato), 240)
            End If
            If CdblX(aliquotaritenuta.Text) <> 0 Then
                xStampaPrnG(gr, Format(CdblX(aliquotaritenuta.Text), SFormato), 241)
            End If


            xStampaPrnG(gr, Format(CdblX(PagSuFatt.Text), SFormato), 201)
        End If

        If FlagScadenze Then
            If grigliascadenze.RowCount > 0 Then
                fine = Dammi(230).y * FattorePointMillimeter
                xAllineaPrn(gr, "Scadenze: ", New XFont(fontfatturaArial, Dammi(230).car, FontStyle.Regular), Brushes.Black, Dammi(230).x * FattorePointMillimeter, fine)
                For x As Integer = 0 To grigliascadenze.RowCount - 1
                    If IsDate(grigliascadenze.Item("Scadenza", x).Value) Then

                        ' Due dates sit on one line and their amounts on the next, with the
                        ' columns offset by 20 units each. Grid row 0 sits at x + 20, row 1 at x +
                        ' 40, and so on. The second line reuses whatever LineHeight was last
                        ' measured.
                        xAllineaPrn(gr, grigliascadenze.Item("Scadenza", x).Value, New XFont(fontfatturaArial, Dammi(230).car, FontStyle.Regular), Brushes.Black, (Dammi(230).x + (x + 1) * 20) * FattorePointMillimeter, fine)

                    End If
                Next x
                fine = Dammi(230).y * FattorePointMillimeter + LineHeight

                For x As Integer = 0 To grigliascadenze.RowCount - 1

                    If CdblX(grigliascadenze.Item("Importo", x).Value) <> 0 Then
                        xAllineaPrn(gr, Format(CdblX(grigliascadenze.Item("Importo", x).Value), SFormato), New XFont(fontfatturaArial, Dammi(230).car, FontStyle.Regular), Brushes.Black, (Dammi(230).x + (x + 1) * 20) * FattorePointMillimeter, fine)
                    End If

                Next x


            End If
        End If
        'stampa dati trasporto

        If flagdatiddt.Checked Then
            If opt_mittente.Checked Then
                XStampaPrn(gr, Dammi(210).testo, 210)
            End If

            If opt_destinatario.Checked Then
                XStampaPrn(gr, Dammi(211).testo, 211)
            End If
            If opt_vettore.Checked Then
                XStampaPrn(gr, Dammi(212).testo, 212)
            End If

            XStampaPrn(gr, aspettoesteriore.Text, 213)
            XStampaPrn(gr, Ncolli.Text, 214)
            XStampaPrn(gr, peso.Text, 215)
            ' The carrier block is drawn only if something remains after trimming and removing
            ' line breaks. It is laid out as a paragraph 75 units wide, starting at entry 220.
            If Trim(dativettore.Text).Replace(vbNewLine, "") <> "" Then
                Dim ffx As XFont
                ffx = New XFont(fontfatturaCurier, Dammi(220).car, FontStyle.Regular)
                xAllineaPrnPar(gr, Regular1, dativettore.Text, ffx, XBrushes.Black, Dammi(220).x * FattorePointMillimeter, Dammi(220).y * FattorePointMillimeter,
            (Dammi(220).x + 75) * FattorePointMillimeter, 0)
            End If
            XStampaPrn(gr, datapartenza.Text, 223)
            XStampaPrn(gr, orapartenza.Text, 224)

        End If


        ' On non-DDT documents, the net to pay appears only when the total-document box is ticked.
        ' On a DDT, slot 203 is given the net only with prices, and an empty string otherwise.
        ' Slot 204 is given "Segue fattura " or an empty string the same way.
        If (FlagProvenienza = "DDT") = False Then
            If stampatotaledocumento.Checked Then
                xStampaPrnG(gr, "€   " & Format(CdblX(nettodapagare.Text), SFormato), 203)

            End If
        Else
            xStampaPrnG(gr, IIf(Prezziinbolla.Checked, "€   " & Format(CdblX(nettodapagare.Text), SFormato), ""), 203)
            xStampaPrnG(gr, IIf(seguefattura.Checked, "Segue fattura ", ""), 204)
        End If


        ' Any earlier file at the same path is removed first, so the save writes a fresh document.
        If File.Exists(NomeFilePDFPubblico) Then
            File.Delete(NomeFilePDFPubblico)
        End If
        document.Save(NomeFilePDFPubblico)


    End Sub

End Class
