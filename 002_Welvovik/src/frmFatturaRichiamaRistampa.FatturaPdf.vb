' Renders an electronic-invoice XML file as a PDF with PdfSharp, then saves it in the temp folder
' and opens it. Each page first gets its fixed part from CreafatturapdfsharpPartefissa, and the
' invoice rows are drawn over it. Columns, rows and fonts are placed from Dammi(n) layout entries,
' whose x, y and car values are scaled by FattorePointMillimeter. A vertical cursor, MyPosizione,
' moves down row by row and starts a new page when it passes a limit. After the rows come the VAT
' summary, the document total and the payment instalments, all on the last page.
Imports System.Data.OleDb
Imports System.IO
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports System.Xml
Imports FatturaElettronica
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports MadMilkman.Ini
Imports Welvovik.mylibreria
Imports Newtonsoft
Imports Newtonsoft.Json
Imports System.Data.Common
Imports Twilio.TwiML.Voice
Imports Message = Twilio.TwiML.Messaging.Message
Imports System.ComponentModel.DataAnnotations
Imports System.Management
Imports Microsoft.Reporting.Map.WebForms.BingMaps
Imports System.Web
Imports Font = System.Drawing.Font
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing.PrinterSettings
Imports Elreren
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports iTextSharp.text.html
Imports PdfiumViewer
Imports System.Web.UI.WebControls
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Web.UI
Imports ADODB
Imports iTextSharp.text.error_messages.es
Imports Org.BouncyCastle.Utilities.Collections
Imports Org.BouncyCastle.Crypto.Tls
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic.ApplicationServices
Imports Org.BouncyCastle.Tsp
Imports FatturaElettronica.Common
Imports Org.BouncyCastle.Utilities
Imports FatturaElettronica.DatiBeniServizi
Imports iTextSharp.text.pdf.qrcode
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf
Imports System.Web.UI.WebControls.Expressions
Imports Welvovik.MyStampaModule


Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' nomefile is the path of the XML invoice. The same path goes to CreafatturapdfsharpPartefissa
    ''' for every page, so the header and fixed part come from the same document as the rows.
    ''' </summary>
    Sub creafatturapdfsharp(nomefile As String)

        Static PosizioneSuccessiva As Long = 0

        Dim numpag As Integer
        Dim carattere As Integer
        Dim myfont As XFont
        Dim TotaleFatturaT As Decimal
        Dim Testo As String
        Dim MyPosizione As Single


        ' numpag is raised before each AddPage, so the first fixed part receives page number 1.
        numpag = 0

        carattere = 10

        myfont = New XFont("Arial", carattere)

        Testo = ""

        Dim stringFormat As XStringFormat
        stringFormat = New XStringFormat


        'Creazione documento


        Dim doc As PdfSharp.Pdf.PdfDocument
        doc = New PdfSharp.Pdf.PdfDocument()
        doc.Info.Title = "Documento"

        numpag += 1
        Dim page = doc.AddPage()
        Dim gfx = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
        Dim tf As New PdfSharp.Drawing.Layout.XTextFormatter(gfx)
        CreafatturapdfsharpPartefissa(nomefile, doc, page, gfx, tf, numpag)

        ' MyPosizione is the vertical cursor in points; rows start at the y of layout entry 150.
        MyPosizione = Dammi(150).y * FattorePointMillimeter

        Dim Xheigt As Single
        Dim TotaleFatturaLocal As Single
        TotaleFatturaLocal = 0
        TotaleFatturaT = 0
        Dim NumeroRighe As Integer
        NumeroRighe = 0


        Dim itemsx As XmlNodeList


        Dim doc2 As New System.Xml.XmlDocument
        doc2.Load(nomefile)

        Dim pathbase As String
        pathbase = ""

        Dim ndoc2 As Integer
        ndoc2 = 0


        ' Checks up to the first six top-level nodes for the one that holds the seller's
        ' Anagrafica, so a declaration or comment before the root is skipped. A node with no match
        ' returns Nothing from (0), and an index past the end throws, which the empty Catch
        ' absorbs. If nothing matches, ndoc2 stays 0. Example: with an XML declaration first and
        ' the root second, ndoc2 becomes 1.
        For xx = 0 To 5

            pathbase = "FatturaElettronicaHeader/CedentePrestatore/DatiAnagrafici/Anagrafica"

            Try
                Dim nodo1 As XmlElement = doc2.ChildNodes(xx).SelectNodes(pathbase)(0)
                If Not IsNothing(nodo1) Then
                    ndoc2 = xx
                    Exit For
                End If
            Catch ex As Exception

            End Try
        Next

        ' Each DettaglioLinee element becomes one printed row. The count of this list is also used
        ' by the page-break test.
        itemsx = doc2.ChildNodes(ndoc2).SelectNodes("FatturaElettronicaBody/DatiBeniServizi/DettaglioLinee")


        For Each itemT As XmlElement In itemsx

            Dim NumeroLinea As String
            Dim D1 As String

            NumeroLinea = ValoreElementoNodoXml(itemT, "NumeroLinea")

            D1 = ValoreElementoNodoXml(itemT, "Descrizione")

            Dim UnitàMisura = ValoreElementoNodoXml(itemT, "UnitaMisura")

            Dim Quantita As Single
            Dim PrezzoUnitario As Single
            Dim PrezzoTotale As Single
            Dim PercentualeScontoMaggiorazione As Single
            Dim ImportoScontoMaggiorazione As Single
            Dim AliquotaIva As Single


            Quantita = CdblX(ValoreElementoNodoXml(itemT, "Quantita"))
            PrezzoUnitario = CdblX(ValoreElementoNodoXml(itemT, "PrezzoUnitario"))

            PrezzoTotale = CdblX(ValoreElementoNodoXml(itemT, "PrezzoTotale"))

            AliquotaIva = CdblX(ValoreElementoNodoXml(itemT, "AliquotaIVA"))

            Dim itemt2 = itemT.SelectNodes("AltriDatiGestionali")

            ' Each AltriDatiGestionali block is added to the description as a new line "TipoDato:
            ' text date number", so the description cell grows one line taller per block.
            For Each n1Element2 As XmlElement In itemt2
                Dim TipoDato As String
                Dim RiferimentoTesto As String
                Dim RiferimentoData As String
                Dim RiferimentoNumero As String

                TipoDato = ValoreElementoNodoXml(n1Element2, "TipoDato")

                RiferimentoTesto = ValoreElementoNodoXml(n1Element2, "RiferimentoTesto")

                RiferimentoData = ValoreElementoNodoXml(n1Element2, "RiferimentoData")

                RiferimentoNumero = ValoreElementoNodoXml(n1Element2, "RiferimentoNumero")

                D1 = D1 + vbCrLf & TipoDato & ": " & RiferimentoTesto & " " & RiferimentoData & " " & RiferimentoNumero
            Next

            Dim CodiceValore As String = ""

            ' When a line has several CodiceArticolo elements, only the last CodiceValore is kept.
            For Each n2Element3 As XmlElement In itemT.SelectNodes("CodiceArticolo")

                CodiceValore = ValoreElementoNodoXml(n2Element3, "CodiceValore")

            Next

            ' The discount values are reset for every row, and only the last ScontoMaggiorazione
            ' of a line is shown.
            PercentualeScontoMaggiorazione = 0
            ImportoScontoMaggiorazione = 0

            For Each n3Element4 As XmlElement In itemT.SelectNodes("ScontoMaggiorazione")

                PercentualeScontoMaggiorazione = CdblX(ValoreElementoNodoXml(n3Element4, "Percentuale"))
                ImportoScontoMaggiorazione = CdblX(ValoreElementoNodoXml(n3Element4, "Importo"))


            Next

            ' NumeroRighe counts the rows drawn so far, so the page-break test can tell whether
            ' any rows remain.
            NumeroRighe += 1

            myfont = New XFont("arial", Dammi(150).car)

            Xheigt = gfx.MeasureString("A", myfont).Height

            Testo = CodiceValore

            ' Column 1 gets the article code, clipped to the gap up to column 151 less 3 units,
            ' with a height of one line.
            tf.DrawString(Testo, myfont, System.Drawing.Brushes.Black, New RectangleF((Dammi(150).x) * FattorePointMillimeter, MyPosizione, (CSng(Dammi(151).x) - (Dammi(150).x) - 3) * FattorePointMillimeter, Xheigt))

            '2^ colonna

            myfont = New XFont("arial", Dammi(152).car)

            Xheigt = gfx.MeasureString("A", myfont).Height

            Testo = UnitàMisura

            ' The unit is drawn with gfx and a default XStringFormat rather than the formatter, so
            ' it stays on one line.
            gfx.DrawString(Testo, myfont, System.Drawing.Brushes.Black, New RectangleF(Dammi(152).x * FattorePointMillimeter, MyPosizione, (CSng(Dammi(153).x) - (Dammi(152).x) - 3) * FattorePointMillimeter, Xheigt), stringFormat)

            '3^ colonna
            Dim xpos As Integer
            xpos = 152
            Dim wpos As Single
            ' The description width is the gap between the x of entries 151 and 152, less 4 units,
            ' converted to points.
            wpos = (Dammi(xpos).x - Dammi(151).x - 4) * FattorePointMillimeter

            Testo = D1

            ' GetTextHeight measures the wrapped height of the description. This Xheigt is not
            ' replaced by the later columns, so it becomes the row's advance: a three-line
            ' description pushes the next row down by three lines.
            Xheigt = GetTextHeight(gfx, Testo, New System.Drawing.Font("Arial", Dammi(151).car, System.Drawing.FontStyle.Regular), wpos)

            tf.DrawString(Testo, New XFont("Arial", Dammi(151).car), System.Drawing.Brushes.Black, New RectangleF(Dammi(151).x * FattorePointMillimeter, MyPosizione, wpos, Xheigt))

            Dim HeightRichTxtBox = tf.LayoutRectangle.Height

            '4^ colonna
            TotaleFatturaLocal = Quantita

            ' The quantity is printed with CStr, with no fixed format.
            xGiustprn(gfx, CStr(TotaleFatturaLocal), New XFont("arial", Dammi(153).car), System.Drawing.Brushes.Black, Dammi(153).x * FattorePointMillimeter, MyPosizione)

            '5^ colonna Prezzo Unitario

            Dim PrezzoUnitarioMostra As Decimal
            PrezzoUnitarioMostra = PrezzoUnitario


            xGiustprn(gfx, Format(PrezzoUnitarioMostra, Module1.SFormatoF), New XFont("arial", Dammi(154).car), System.Drawing.Brushes.Black, Dammi(154).x * FattorePointMillimeter, MyPosizione)


            '5^ colonna ScontoMaggiorazione

            Dim PrezzoTotaleMostra As Decimal

            ' Shows "percentage amount" in "#.#" format only when the percentage is non-zero. An
            ' amount-only discount with a zero percentage therefore prints as a single space.
            xAllineaPrn(gfx, CStr(IIf(PercentualeScontoMaggiorazione <> 0, Format(PercentualeScontoMaggiorazione, "#.#"), "") & " " &
IIf(PercentualeScontoMaggiorazione <> 0, Format(ImportoScontoMaggiorazione, "#.#"), "")), New XFont("arial", Dammi(155).car), System.Drawing.Brushes.Black, Dammi(155).x * FattorePointMillimeter, MyPosizione)

            '5^ colonna Totale Riga


            PrezzoTotaleMostra = PrezzoTotale

            xGiustprn(gfx, Format(PrezzoTotaleMostra, Module1.SFormatoF), New XFont("arial", Dammi(156).car), System.Drawing.Brushes.Black, Dammi(156).x * FattorePointMillimeter, MyPosizione)


            ' Int truncates the VAT rate, so 22 prints "22" and 5.5 prints "5".
            xAllineaPrn(gfx, CStr(Int(AliquotaIva)), New XFont("arial", Dammi(157).car), System.Drawing.Brushes.Black, Dammi(157).x * FattorePointMillimeter, MyPosizione)


            MyPosizione = MyPosizione + Xheigt

            ' A page break happens only when the cursor has passed the y of entry 158 and rows
            ' still remain. With 10 rows, no new page follows row 10, because NumeroRighe is 10
            ' and not below 10. The continuation marker goes to slot 203 of the old page, and the
            ' new page gets its fixed part and a reset cursor.
            If MyPosizione > Dammi(158).y * FattorePointMillimeter And NumeroRighe < (itemsx.Count) Then

                xStampaPrnG(gfx, "SEGUE >>-->", 203)

                page = doc.AddPage()
                gfx = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
                tf = New PdfSharp.Drawing.Layout.XTextFormatter(gfx)


                numpag = numpag + 1
                CreafatturapdfsharpPartefissa(nomefile, doc, page, gfx, tf, numpag)

                MyPosizione = Dammi(150).y * FattorePointMillimeter

            End If


        Next

        ' The VAT summary starts at the y of entry 170 on whatever page is current after the rows.
        MyPosizione = Dammi(170).y * FattorePointMillimeter

        itemsx = doc2.ChildNodes(ndoc2).SelectNodes("FatturaElettronicaBody/DatiBeniServizi/DatiRiepilogo")


        For Each item2 As XmlElement In itemsx

            Dim NumeroLinea As String

            NumeroLinea = ValoreElementoNodoXml(item2, "NumeroLinea")

            ' AliquotaIVA is printed twice, at the positions of entries 170 and 172.
            xAllineaPrn(gfx, CStr(CdblX(ValoreElementoNodoXml(item2, "AliquotaIVA"))), New XFont("arial", Dammi(170).car), System.Drawing.Brushes.Black, Dammi(170).x * FattorePointMillimeter, MyPosizione)

            xGiustprn(gfx, Format(CdblX(ValoreElementoNodoXml(item2, "ImponibileImporto")), Module1.SFormato), New XFont("arial", Dammi(171).car), System.Drawing.Brushes.Black, Dammi(171).x * FattorePointMillimeter, MyPosizione)

            xAllineaPrn(gfx, CStr(CdblX(ValoreElementoNodoXml(item2, "AliquotaIVA"))), New XFont("arial", Dammi(172).car), System.Drawing.Brushes.Black, Dammi(172).x * FattorePointMillimeter, MyPosizione)

            xGiustprn(gfx, Format(CdblX(ValoreElementoNodoXml(item2, "Imposta")), Module1.SFormato), New XFont("arial", Dammi(173).car), System.Drawing.Brushes.Black, Dammi(173).x * FattorePointMillimeter, MyPosizione)

            ' Each summary line advances by one text line in the font of entry 171.
            Xheigt = gfx.MeasureString("100", New XFont("arial", Dammi(171).car)).Height

            MyPosizione = MyPosizione + Xheigt

        Next

        itemsx = doc2.ChildNodes(ndoc2).SelectNodes("FatturaElettronicaBody/DatiGenerali/DatiGeneraliDocumento")

        ' The first DatiGeneraliDocumento supplies ImportoTotaleDocumento. It is printed plain at
        ' slot 200 and with a euro sign at slot 203, the same slot used by the continuation marker
        ' on earlier pages.
        xStampaPrnG(gfx, Format(CdblX(ValoreElementoNodoXml(itemsx(0), "ImportoTotaleDocumento")), Module1.SFormato), 200)

        xStampaPrnG(gfx, "€   " & Format(CdblX(ValoreElementoNodoXml(itemsx(0), "ImportoTotaleDocumento")), Module1.SFormato), 203)

        Dim NumeroScadenza As Integer

        MyPosizione = Dammi(230).y * FattorePointMillimeter

        xAllineaPrn(gfx, "Scadenze: ", New XFont("arial", Dammi(230).car), System.Drawing.Brushes.Black, Dammi(230).x * FattorePointMillimeter, MyPosizione)

        itemsx = doc2.ChildNodes(ndoc2).SelectNodes("FatturaElettronicaBody/DatiPagamento/DettaglioPagamento")

        NumeroScadenza = -1

        For Each item2 As XmlElement In itemsx

            NumeroScadenza += 1
            ' Due dates form one row. Instalment n sits at Dammi(230).x + (n+1)*20 before scaling,
            ' so the second instalment lands at x + 40, to the right of the "Scadenze:" label.
            xAllineaPrn(gfx, ValoreElementoNodoXml(item2, "DataScadenzaPagamento"), New XFont("arial", Dammi(230).car), System.Drawing.Brushes.Black, (Dammi(230).x + (NumeroScadenza + 1) * 20) * FattorePointMillimeter, MyPosizione)

        Next

        ' Amounts go one line below the dates, using the Xheigt left by the last summary line, or
        ' by the last invoice row if there is no summary. The same x offsets keep each amount
        ' under its date.
        MyPosizione = Dammi(230).y * FattorePointMillimeter + Xheigt

        NumeroScadenza = -1

        For Each item2 As XmlElement In itemsx

            NumeroScadenza += 1
            xAllineaPrn(gfx, Format(CdblX(ValoreElementoNodoXml(item2, "ImportoPagamento")), Module1.SFormato), New XFont("arial", Dammi(230).car), System.Drawing.Brushes.Black, (Dammi(230).x + (NumeroScadenza + 1) * 20) * FattorePointMillimeter, MyPosizione)

        Next


        Dim tempFile As String
        ' The file name comes from adessorovescio(). Any existing file with that name is deleted
        ' before saving, and Process.Start then opens the PDF with the viewer associated with the
        ' extension.
        tempFile = Path.GetTempPath & "\" & adessorovescio() & ".pdf"


        If File.Exists(tempFile) Then
            File.Delete(tempFile)
        End If
        doc.Save(tempFile)
        Process.Start(tempFile)

    End Sub


End Class
