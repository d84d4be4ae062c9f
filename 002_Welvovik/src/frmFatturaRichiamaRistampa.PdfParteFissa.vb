' Draws the fixed part of an invoice page onto a PdfSharp XGraphics: frame lines, rectangles and
' labels laid out by a semicolon-separated parameter file, then seller, buyer, document and
' payment data read from a FatturaElettronica XML file. The parameter file is read twice. The
' first pass fills the shared offsets DammiX/DammiY, the scale fields and the Dammi slot table.
' The second pass draws, with all lines and rectangles drawn before any text. Each XML value is
' placed at a Dammi slot, either directly or through XStampaPrn, so the slot table must be loaded
' before the XML part runs.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Math
Imports System.Web
Imports Microsoft.Office.Interop
Imports System.Diagnostics.Eventing
Imports System.Drawing.Imaging
Imports System.Linq
Imports System.Net.Mail
Imports System.Xml
Imports System.Data
Imports System.Drawing.Drawing2D
Imports System.Windows
Imports System.Reflection.Emit
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Globalization.CultureInfo
Imports System.Security.Cryptography
Imports System.Windows.Forms.ComponentModel.Com2Interop
Imports ADODB
Imports Renci
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Data.Common
Imports System.Web.ModelBinding
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Imports Elreren
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout

Imports Microsoft.Reporting.WinForms
Imports iText.StyledXmlParser.Jsoup.Nodes
Imports ZXing
Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' File coordinates are multiplied by FattorePointMillimeter before drawing. The transform on e
    ''' is scaled first, so everything drawn here is scaled as well. npagina is printed as the page
    ''' number.
    ''' </summary>
    Private Sub CreafatturapdfsharpPartefissa(nomefile As String, document As PdfDocument, page As PdfPage, e As XGraphics, tf As XTextFormatter, npagina As Integer)
        Dim bianco As Integer = 20
        Dim myBitmap As New Bitmap(CInt(page.Width), CInt(page.Height))
        Dim graficaMyBitmap As Graphics = Graphics.FromImage(myBitmap)
        Dim ds1 As New ADODB.Recordset
        Dim ds3 As New ADODB.Recordset
        Dim prndate As XPoint
        Dim prnrect As XRect
        Dim prnformat As New XStringFormat
        Dim prnfont As XFont
        Dim st As String
        Dim Margine As Integer = 0, MargineB As Integer = 0
        Dim termina As Boolean = False
        Dim font1 As New XFont("Arial", 10, 0 Or 0)
        ' The transform uses the DammiScalaX/DammiScalaY values held when this line runs; a code-7
        ' entry read below changes them only after the transform is already set.
        e.ScaleTransform(DammiScalaX, DammiScalaY)
        Dim vs As Object
        Dim nomexml As String
        ' The XML-layout parameter file is preferred, and parammod.bia is used when it is absent;
        ' if neither exists, FileOpen throws.
        nomexml = My.Application.Info.DirectoryPath & "\assets\parammodxml.bia"
        If Not File.Exists(nomexml) Then
            nomexml = My.Application.Info.DirectoryPath & "\assets\parammod.bia"
        End If

        Dim fileReader As Integer = FreeFile
        FileOpen(fileReader, nomexml, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        ' Finally closes the file handle even when a line fails to convert.
        Try
        While Not EOF(fileReader)
            vs = LineInput(fileReader)
            If Trim(vs) = "" Then Continue While
            Dim Split = Strings.Split(vs, ";")
            ' Codes 5 and 6 set the global X/Y offsets in file units; code 7 carries both scale
            ' factors, in fields 1 and 2.
            If Val(Split(0)) = 5 Then DammiX = Val(Split(1))
            If Val(Split(0)) = 6 Then DammiY = Val(Split(1))
            If Val(Split(0)) = 7 Then
                DammiScalaX = Val(Split(1))
                DammiScalaY = Val(Split(2))
            End If
            ' Slot entries need at least four fields: code;x;y;size[;text]. Codes 99 to 899 index
            ' Dammi, and the offsets are added at read time, so a slot picks up only offsets set
            ' by lines earlier in the file. Example: with 5;10 above it, 100;20;30;12 stores x=30,
            ' y=30+DammiY, car=12.
            If Split.Length > 3 Then
                If Val(Split(0)) >= 99 And Val(Split(0)) < 900 Then
                    Dammi(Val(Split(0))).x = Val(Split(1)) + DammiX
                    Dammi(Val(Split(0))).y = Val(Split(2)) + DammiY
                    ' A size of 0 or a non-numeric size field is stored as 1, so no slot keeps a
                    ' size of zero.
                    If Val(Split(3)) <> 0 Then
                        Dammi(Val(Split(0))).car = Val(Split(3))
                    Else
                        Dammi(Val(Split(0))).car = 1
                    End If
                    If Split.Length > 4 Then Dammi(Val(Split(0))).testo = Split(4)
                End If

            End If
        End While
        Finally
            FileClose(fileReader)
        End Try

        ' Second read of the same file, for drawing: shapes in this loop and text in the next, so
        ' text lands on top of filled rectangles.
        Dim contents As String() = System.IO.File.ReadAllLines(nomexml)

        Dim vr As Integer


        For vr = 0 To contents.Length - 1
            vs = contents(vr)
            If Trim(vs) = "" Then Continue For
            Dim Split = Strings.Split(vs, ";")
            ' 990: horizontal line from (x,y) to a fixed right end at 205 in file units, with pen
            ' width from field 3; the right end gets no DammiX offset.
            If Val(Split(0)) = 990 Then
                Dim MyPen1 As New Pen(Color.Black, Split(3))
                e.DrawLine(MyPen1, (CSng(Split(1)) + DammiX) * FattorePointMillimeter, (CSng(Split(2)) + DammiY) * FattorePointMillimeter, (205) * FattorePointMillimeter, (CSng(Split(2)) + DammiY) * FattorePointMillimeter)

            End If
            ' 991: gray line from (field1,field2) to (field4,field5); a line with missing or
            ' non-numeric fields throws and is skipped without drawing.
            If Val(Split(0)) = 991 Then
                Dim MyPen1 As New Pen(Color.Gray, Split(3))
                Try : e.DrawLine(MyPen1, (CSng(Split(1)) + DammiX) * FattorePointMillimeter, (CSng(Split(2)) + DammiY) * FattorePointMillimeter, (CSng(Split(4)) + DammiX) * FattorePointMillimeter, (CSng(Split(5)) + DammiY) * FattorePointMillimeter) : Catch ex As Exception : End Try
            End If
            ' 992: rectangle from corner (field1,field2) to (field4,field5). Width and height are
            ' x2-x1 and y2-y1 because the offsets cancel, and CInt truncates them to whole points.
            ' A nonzero field 6 selects a fill; otherwise the rectangle is a black outline of
            ' width field 3.
            If Val(Split(0)) = 992 Then 'RETTANGOLO
                ' Because the test uses Val, a hex colour fills only when it starts with a nonzero
                ' digit. 33CCFF gives Val 33 and fills with that RGB, while FF0000 gives 0 and is
                ' drawn as an outline.
                If Split.Length > 6 AndAlso Val(Split(6)) <> 0 Then
                    Dim MyColore As Color
                    MyColore = Color.FromArgb(240, 240, 240)
                    MyColore = Color.FromArgb(255, 255, 255)
                    ' Fill colour is white by default and light gray (240,240,240) for 1. A
                    ' six-character value is read as hex RGB and made opaque with alpha 255.
                    If Val(Split(6)) = 1 Then MyColore = Color.FromArgb(240, 240, 240)
                    If Split(6).Trim.Length = 6 Then MyColore = Color.FromArgb(255, Color.FromArgb(Convert.ToInt32(Split(6), 16)))
                    Dim Mybrushs As New SolidBrush(MyColore)
                    e.DrawRectangle(
                                Mybrushs,
                                New Rectangle(
                                CInt((CSng(Split(1)) + DammiX) * FattorePointMillimeter),
                                CInt((CSng(Split(2)) + DammiY) * FattorePointMillimeter),
                                CInt((CSng(Split(4)) + DammiX - CSng(Split(1)) - DammiX) * FattorePointMillimeter),
                                CInt((CSng(Split(5)) + DammiY - CSng(Split(2)) - DammiY) * FattorePointMillimeter)))
                Else
                    e.DrawRectangle(
                                New Pen(Brushes.Black, Split(3)),
                                New Rectangle(
                                CInt((CSng(Split(1)) + DammiX) * FattorePointMillimeter),
                                CInt((CSng(Split(2)) + DammiY) * FattorePointMillimeter),
                                CInt((CSng(Split(4)) + DammiX - CSng(Split(1)) - DammiX) * FattorePointMillimeter),
                                CInt((CSng(Split(5)) + DammiY - CSng(Split(2)) - DammiY) * FattorePointMillimeter)))
                End If

            End If
        Next
        For vr = 0 To contents.Length - 1
            vs = contents(vr)
            Dim Split = Strings.Split(vs, ";")
            ' 999: single-line text at (x,y) in Courier New, with the size from field 3 and the
            ' text from field 4, drawn whatever the origin of the document.
            If Val(Split(0)) = 999 Then
                st = Split(4)
                prndate = New XPoint(Val(Split(1) + DammiX) * FattorePointMillimeter, Val(Split(2) + DammiY) * FattorePointMillimeter)
                prnformat.Alignment = XStringAlignment.Near
                prnfont = New XFont("Courier New", CSng(Split(3)), 0 Or 0)
                e.DrawString(st, prnfont, XBrushes.Black, prndate, prnformat)
            End If
            ' 996 is drawn only when FlagProvenienza is DDT, and 997 when it is DDT or IMMEDIATA.
            If FlagProvenienza = "DDT" Then
                If Val(Split(0)) = 996 Then
                    prndate = New XPoint(Val(Split(1) + DammiX) * FattorePointMillimeter, Val(Split(2) + DammiY) * FattorePointMillimeter)
                    prnformat.Alignment = XStringAlignment.Near
                    prnfont = New XFont("Courier New", CSng(Split(3)), 0 Or 0)
                    e.DrawString(Split(4), prnfont, Brushes.Black, prndate, prnformat)
                End If
            End If
            If FlagProvenienza = "DDT" Or FlagProvenienza = "IMMEDIATA" Then
                If Val(Split(0)) = 997 Then
                    prndate = New XPoint(Val(Split(1) + DammiX) * FattorePointMillimeter, Val(Split(2) + DammiY) * FattorePointMillimeter)
                    prnformat.Alignment = XStringAlignment.Near
                    prnfont = New XFont("Courier New", CSng(Split(3)), 0 Or 0)
                    e.DrawString(Split(4), prnfont, Brushes.Black, prndate, prnformat)
                End If
            End If
            ' 998: wrapped text inside the box (field1,field2)-(field4,field5), aligned by field 6
            ' (0 left, 1 centre, 2 right), with the text in field 7. Any other value keeps the
            ' alignment left by the previous entry, since prnformat is shared across the loop.
            If Val(Split(0)) = 998 Then
                prndate = New XPoint(Val(Split(1) + DammiX) * FattorePointMillimeter, Val(Split(2) + DammiY) * FattorePointMillimeter)
                prnrect = New XRect((Val(Split(1)) + DammiX) * FattorePointMillimeter, (Val(Split(2)) + DammiY) * FattorePointMillimeter, (CSng(Split(4)) - CSng(Split(1))) * FattorePointMillimeter, (CSng(Split(5)) - CSng(Split(2))) * FattorePointMillimeter)
                Select Case CSng(Split(6))
                    Case 0
                        prnformat.Alignment = XStringAlignment.Near
                    Case 1
                        prnformat.Alignment = XStringAlignment.Center
                    Case 2
                        prnformat.Alignment = XStringAlignment.Far
                End Select

                prnfont = New XFont("Courier New", CSng(Split(3)), 0 Or 0)
                ' XTextFormatter draws only with a top-left format: the alignment goes through its
                ' own Alignment, set back to Left for the text drawn after.
                tf.Alignment = If(prnformat.Alignment = XStringAlignment.Center, XParagraphAlignment.Center, If(prnformat.Alignment = XStringAlignment.Far, XParagraphAlignment.Right, XParagraphAlignment.Left))
                tf.DrawString(Split(7), prnfont, Brushes.Black, prnrect, XStringFormats.TopLeft)
                tf.Alignment = XParagraphAlignment.Left
            End If


        Next

        ' The invoice root is found by probing the first six top-level nodes for the seller
        ' Anagrafica path; indexes past the last node throw and are skipped. If none matches, ite
        ' stays 0 and every later query starts from that node.
        Dim xmlDoc As New XmlDocument()
        xmlDoc.Load(nomefile)
        Dim query As String = ""
        Dim rowX As XmlElement
        Dim ite As Integer = 0
        For indiceNodo As Integer = 0 To 5
            query = "FatturaElettronicaHeader/CedentePrestatore/DatiAnagrafici/Anagrafica"
            Try

                Dim rowTrovato As XmlElement = xmlDoc.ChildNodes.Item(indiceNodo).SelectNodes(query).Item(0)
                If IsNothing(rowTrovato) = False Then
                    ite = indiceNodo
                    Exit For
                End If
            Catch ex As Exception

            End Try

        Next
        ' Seller name joins Denominazione, Cognome and Nome with spaces; absent parts are empty,
        ' so the line may carry extra spaces.
        rowX = xmlDoc.ChildNodes.Item(ite).SelectNodes("FatturaElettronicaHeader/CedentePrestatore/DatiAnagrafici/Anagrafica").Item(0)
        prndate = New XPoint(Dammi(100).x * FattorePointMillimeter, Dammi(100).y * FattorePointMillimeter)
        prnformat.Alignment = XStringAlignment.Near
        prnfont = New XFont("Courier New", 14, 0 Or 0)
        st = ValoreElementoNodoXml(rowX, "Denominazione") + " " + ValoreElementoNodoXml(rowX, "Cognome") + " " + ValoreElementoNodoXml(rowX, "Nome")
        e.DrawString(st, prnfont, XBrushes.Black, prndate, prnformat)
        ' Seller address lines go to slots 101 and 102 in a fixed size 12, not the size stored in
        ' those slots.
        rowX = xmlDoc.ChildNodes.Item(ite).SelectNodes("FatturaElettronicaHeader/CedentePrestatore/Sede").Item(0)

        prndate = New XPoint(Dammi(101).x * FattorePointMillimeter, Dammi(101).y * FattorePointMillimeter)
        prnformat.Alignment = XStringAlignment.Near
        prnfont = New XFont("Courier New", 12, 0 Or 0)
        st = ValoreElementoNodoXml(rowX, "Indirizzo") + " " + ValoreElementoNodoXml(rowX, "NumeroCivico")
        e.DrawString(st, prnfont, XBrushes.Black, prndate, prnformat)
        prndate = New XPoint(Dammi(102).x * FattorePointMillimeter, Dammi(102).y * FattorePointMillimeter)
        prnformat.Alignment = XStringAlignment.Near
        prnfont = New XFont("Courier New", 12, 0 Or 0)
        st = ValoreElementoNodoXml(rowX, "CAP") + " " + ValoreElementoNodoXml(rowX, "Comune") + " " + ValoreElementoNodoXml(rowX, "Provincia")
        e.DrawString(st, prnfont, XBrushes.Black, prndate, prnformat)

        ' Slot 103: the P.I./C.F. label followed by codes read under the IdFiscaleIVA node.
        rowX = xmlDoc.ChildNodes.Item(ite).SelectNodes("FatturaElettronicaHeader/CedentePrestatore/DatiAnagrafici/IdFiscaleIVA").Item(0)
        prndate = New XPoint(Dammi(103).x * FattorePointMillimeter, Dammi(103).y * FattorePointMillimeter)
        prnformat.Alignment = XStringAlignment.Near
        prnfont = New XFont("Courier New", 12, 0 Or 0)
        st = "P.I./C.F. " + ValoreElementoNodoXml(rowX, "IdCodice") + " " + ValoreElementoNodoXml(rowX, "CodiceFiscale")
        e.DrawString(st, prnfont, XBrushes.Black, prndate, prnformat)

        rowX = xmlDoc.ChildNodes.Item(ite).SelectNodes("FatturaElettronicaHeader/CessionarioCommittente/DatiAnagrafici/Anagrafica").Item(0)
        ' Buyer block is built as one multi-line string: salutation, name, street,
        ' postcode/city/province, then PEC address and recipient code. It is drawn as a paragraph
        ' at slot 110, 88 file units wide, in that slot's own size.
        Dim cc As String = ""
        cc = cc + "Spett.le" + vbCrLf
        cc = cc + ValoreElementoNodoXml(rowX, "Denominazione") + " " + ValoreElementoNodoXml(rowX, "Cognome") + " " + ValoreElementoNodoXml(rowX, "Nome") + vbCrLf

        rowX = xmlDoc.ChildNodes.Item(ite).SelectNodes("FatturaElettronicaHeader/CessionarioCommittente/Sede").Item(0)
        cc = cc + ValoreElementoNodoXml(rowX, "Indirizzo") + " " + ValoreElementoNodoXml(rowX, "NumeroCivico") + vbCrLf
        cc = cc + ValoreElementoNodoXml(rowX, "CAP") + " " + ValoreElementoNodoXml(rowX, "Comune") + " " + ValoreElementoNodoXml(rowX, "Provincia") + vbCrLf

        Dim rowY As XmlElement
        rowY = xmlDoc.ChildNodes.Item(ite).SelectNodes("FatturaElettronicaHeader/DatiTrasmissione").Item(0)
        cc = cc + ValoreElementoNodoXml(rowY, "PECDestinatario") + " " + ValoreElementoNodoXml(rowY, "CodiceDestinatario") + vbCrLf

        prnfont = New XFont("Courier New", Dammi(110).car, 0 Or 0)
        xAllineaPrnPar(e, tf, cc, prnfont, XBrushes.Black, Dammi(110).x * FattorePointMillimeter, Dammi(110).y * FattorePointMillimeter, (Dammi(110).x + 88) * FattorePointMillimeter, 0)

        rowY = xmlDoc.ChildNodes.Item(ite).SelectNodes("FatturaElettronicaBody/DatiGenerali/DatiGeneraliDocumento").Item(0)
        ' Document type code is turned into its description through the fe_tipodocumento table;
        ' single quotes are doubled so the value stays inside the SQL literal. XStampaPrn places
        ' each value at the slot number given.
        XStampaPrn(e, PrimoCampoPrimoRecord("Select descrizione from fe_tipodocumento where codice='" + Replace(ValoreElementoNodoXml(rowY, "TipoDocumento"), "'", "''") + "'", Nothing), 121)
        XStampaPrn(e, ValoreElementoNodoXml(rowY, "Data"), 122)
        XStampaPrn(e, ValoreElementoNodoXml(rowY, "Numero"), 123)
        XStampaPrn(e, ValoreElementoNodoXml(rowY, "Causale"), 144)
        XStampaPrn(e, npagina, 124)


        Dim roww As XmlNodeList
        ' Only the first DettaglioPagamento is printed; with none, nothing is drawn at slots 130
        ' and 131.
        roww = xmlDoc.ChildNodes.Item(ite).SelectNodes("FatturaElettronicaBody/DatiPagamento/DettaglioPagamento")
        If roww.Count > 0 Then
            XStampaPrn(e, PrimoCampoPrimoRecord("Select descrizione  from fe_modalitapagamento where codice='" + Replace(ValoreElementoNodoXml(roww.Item(0), "ModalitaPagamento"), "'", "''") + "'", Nothing), 130)
            XStampaPrn(e, ValoreElementoNodoXml(roww.Item(0), "IstitutoFinanziario") + " " + ValoreElementoNodoXml(roww.Item(0), "Iban"), 131)
        End If
        ' Buyer VAT number is printed as the country prefix joined directly to the code, at slot
        ' 142; the fiscal code goes to slot 143.
        roww = xmlDoc.ChildNodes.Item(ite).SelectNodes("FatturaElettronicaHeader/CessionarioCommittente/DatiAnagrafici/IdFiscaleIVA")
        If roww.Count > 0 Then
            XStampaPrn(e, ValoreElementoNodoXml(roww.Item(0), "IdPaese") + ValoreElementoNodoXml(roww.Item(0), "IdCodice"), 142)
        End If
        roww = xmlDoc.ChildNodes.Item(ite).SelectNodes("FatturaElettronicaHeader/CessionarioCommittente/DatiAnagrafici")
        If roww.Count > 0 Then
            XStampaPrn(e, ValoreElementoNodoXml(roww.Item(0), "CodiceFiscale"), 143)
        End If


    End Sub

    ''' <summary>
    ''' Returns a DataRow column as text; a missing column or a null row gives an empty string
    ''' instead of an exception.
    ''' </summary>
    Function ValoreColonnaDataTable(row As DataRow, nomecolonna As String) As String
        Dim ris As String
        Try
            ris = row.Item(nomecolonna).ToString
        Catch ex As Exception
            ris = ""
        End Try
        Return ris

    End Function
    ''' <summary>
    ''' nomecolonna is an XPath relative to row. A null row or no matching node throws inside the
    ''' Try and returns an empty string, so absent invoice fields print as blanks instead of
    ''' stopping the page.
    ''' </summary>
    Function ValoreElementoNodoXml(row As XmlElement, nomecolonna As String) As String
        Dim ris As String
        Try
            ris = row.SelectSingleNode(nomecolonna).InnerText
        Catch ex As Exception
            ris = ""
        End Try
        Return ris

    End Function
End Class
