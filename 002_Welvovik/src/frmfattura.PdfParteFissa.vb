' Draws the fixed part of one invoice page onto a PdfSharp page, driven by a semicolon-separated
' template file named by TipoMod and by the form's fields. The first pass over the template draws
' lines, rectangles and logos. The second pass draws the template's text rows on top, picking rows
' by FlagProvenienza. The method then adds a faint background caption, a QR code, the company
' header from Parametri, the customer block from the clienti record, and the document fields
' through XStampaPrn and xAllineaPrnPar. A scale transform is set first, and every later drawing
' call depends on it.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports ADODB
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports ZXing

Partial Public Class frmfattura
    Inherits System.Windows.Forms.Form


    Private Sub CreafatturapdfsharpPartefissa(ByVal document As PdfDocument, ByVal page As PdfPage, ByVal e As XGraphics, ByVal tf As XTextFormatter, npagina As Integer)
        Dim img As Image, Posizione As Point, rect As Rectangle
        Dim px As Integer = 20
        Dim bitmapLogo As New Bitmap(CInt(page.Width), CInt(page.Height))
        Dim Graphics1 = Graphics.FromImage(bitmapLogo)
        Dim rsCliente As New ADODB.Recordset
        Dim rs As New ADODB.Recordset
        Dim pointdest As XPoint
        Dim rectoggetto As XRect
        Dim sf As New XStringFormat
        Dim stile As XFont

        Dim stringa As String
        Dim vettore As Object

        ' The customer id text goes through Val, so an id with no numbers gives 0. The record
        ' stays open for the customer block and the VAT and tax code fields near the end.
        rsCliente.Open("select * from clienti where codice=" & Val(idcliente.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        If opt_vettore.Checked Then
            vettore = 1
        Else
            vettore = 0
        End If


        Dim StampaDescVettore As Boolean = False

        Dim FontVll As XFont = New XFont(fontfatturaArial, 10, XFontStyleEx.Regular)

        ' The scale applies to every later call on e, so all millimetre-to-point positions below
        ' get the same scaling.
        e.ScaleTransform(DammiScalaX, DammiScalaY)

        Dim objRow

        Dim riga As String()

        Dim nomeMod As String = TipoMod

        'disegno linee se presenti

        Dim righeModello As String()


        ' Each template line is a record: field 0 is a numeric code and the other fields hold
        ' coordinates in millimetres, sizes and text. Both passes below read the same array.
        righeModello = File.ReadAllLines(nomeMod)

        ' Shapes and logos are drawn in this first pass so that the text from the second pass
        ' lands on top of them in the PDF.
        For Each objRow In righeModello
            If Trim(objRow) <> "" Then
                riga = Split(objRow, ";")
                'linea orizzontale
                If riga(0).ToUpper.Trim = FlagProvenienza Then
                    ' A line that starts with the current FlagProvenienza word loses that prefix
                    ' and is then read as a normal row. A line prefixed with another provenance
                    ' word gets 0 from Val(riga(0)), matches no code and is skipped.
                    riga = riga.Skip(1).ToArray
                End If

                ' Code 990 is a horizontal line from (field 1, field 2) across to x = 205 mm at
                ' the same height. Field 3 gives the pen width.
                If Val(riga(0)) = 990 Then
                    Dim pn = New Pen(Color.Black, riga(3))

                    e.DrawLine(pn, (CSng(riga(1)) + DammiX) * FattorePointMillimeter, (CSng(riga(2)) + DammiY) * FattorePointMillimeter, 205 * FattorePointMillimeter, (CSng(riga(2)) + DammiY) * FattorePointMillimeter)

                End If
                'linea verticale
                If Val(riga(0)) = 991 Then
                    ' Code 991 draws a line from (field 1, field 2) to (field 4, field 5). The
                    ' empty Catch lets a malformed row, such as one with too few fields, be
                    ' skipped without stopping the page.
                    Dim pn As New Pen(Color.Gray, riga(3))

                    Try
                        e.DrawLine(pn, (CSng(riga(1)) + DammiX) * FattorePointMillimeter, (CSng(riga(2)) + DammiY) * FattorePointMillimeter, (CSng(riga(4)) + DammiX) * FattorePointMillimeter, (CSng(riga(5)) + DammiY) * FattorePointMillimeter)
                    Catch ex As Exception

                    End Try

                End If

                'rettangolo
                If Val(riga(0)) = 992 Then
                    ' A 992 row with only fields 0 to 5 has no style field, so it gets the outline
                    ' branch.
                    If riga.Length > 6 Then
                        ' Field 6 chooses the rectangle style. If it is missing or its value is
                        ' zero, only an outline is drawn, with pen width from field 3. "1" gives a
                        ' light gray fill. Any other value is read as a base-16 ARGB number, six digits
                        ' as an opaque RGB colour.
                        If CdblX(riga(6).Trim) <> CDbl("0") Then
                            Dim colorfill As Color = Color.FromArgb(240, 240, 240)

                            colorfill = Color.FromArgb(255, 255, 255)
                            If riga(6).Trim = "0" Then
                                colorfill = Color.FromArgb(255, 255, 255)
                            Else
                                If riga(6).Trim = "1" Then
                                    colorfill = Color.FromArgb(240, 240, 240)
                                Else
                                    colorfill = Color.FromArgb(Convert.ToInt32(CdblX(riga(6)), 16))
                                    If riga(6).Trim.Length = 6 Then colorfill = Color.FromArgb(255, colorfill)
                                End If
                            End If
                            Dim br As SolidBrush = New SolidBrush(colorfill)

                            ' Width is field 4 minus field 1 and height is field 5 minus field 2,
                            ' because the DammiX and DammiY terms cancel out. Example: corners
                            ' (10,20) and (60,50) give a 50 × 30 mm rectangle at the shifted
                            ' origin.
                            e.DrawRectangle(br, New Rectangle((CSng(riga(1)) + DammiX) * FattorePointMillimeter, (CSng(riga(2)) + DammiY) * FattorePointMillimeter, (CSng(riga(4)) + DammiX - CSng(riga(1)) - DammiX) * FattorePointMillimeter, (CSng(riga(5)) + DammiY - CSng(riga(2)) - DammiY) * FattorePointMillimeter))
                        Else
                            e.DrawRectangle(New Pen(Brushes.Black, riga(3)), New Rectangle((CSng(riga(1)) + DammiX) * FattorePointMillimeter, (CSng(riga(2)) + DammiY) * FattorePointMillimeter, (CSng(riga(4)) + DammiX - CSng(riga(1)) - DammiX) * FattorePointMillimeter, (CSng(riga(5)) + DammiY - CSng(riga(2)) - DammiY) * FattorePointMillimeter))
                        End If
                    Else
                        e.DrawRectangle(New Pen(Brushes.Black, riga(3)), New Rectangle((CSng(riga(1)) + DammiX) * FattorePointMillimeter, (CSng(riga(2)) + DammiY) * FattorePointMillimeter, (CSng(riga(4)) + DammiX - CSng(riga(1)) - DammiX) * FattorePointMillimeter, (CSng(riga(5)) + DammiY - CSng(riga(2)) - DammiY) * FattorePointMillimeter))
                    End If
                End If

                ' Code 99 places an image from the assets folder next to the executable. If the
                ' file does not exist, nothing is drawn and no error is raised.
                If Val(riga(0)) = 99 Then
                    Dim x As Single = riga(1)
                    Dim y As Single = riga(2)
                    Dim delta1 As Single = riga(3)
                    Dim delta2 As Single = riga(4)
                    Dim Logo As String = riga(5).Trim
                    Dim sPath As String
                    sPath = My.Application.Info.DirectoryPath & "\assets\" & Logo
                    Dim objFile As System.IO.FileInfo
                    objFile = New System.IO.FileInfo(sPath)
                    If objFile.Exists Then
                        img = Image.FromFile(sPath)
                        If delta2 = 0 Then
                            ' A height of 0 is taken from the width and the image's aspect ratio.
                            ' Example: width 40 mm on a 300×150 pixel image gives 20 mm. If the
                            ' width is also 0, the image is drawn at its natural size at
                            ' Posizione.
                            delta2 = delta1 * img.Height / img.Width
                        End If
                        Posizione = New Point((DammiX + x) * FattorePointMillimeter, (DammiY + y) * FattorePointMillimeter)
                        rect = New Rectangle((DammiX + x) * FattorePointMillimeter, (DammiY + y) * FattorePointMillimeter, delta1 * FattorePointMillimeter, delta2 * FattorePointMillimeter)

                        If delta1 = 0 Then
                            e.DrawImage(img, Posizione)
                        Else
                            e.DrawImage(img, rect)
                        End If
                        ' Image.FromFile keeps the file open until the image is disposed, so each
                        ' logo is released right after drawing.
                        img.Dispose()
                    End If

                End If

                ' Code 98 works exactly like 99 but only when the additional-logos checkbox is
                ' ticked.
                If Val(riga(0)) = 98 And chkSTampologhiaggiuntivi.Checked Then
                    Dim x As Single = riga(1)
                    Dim y As Single = riga(2)
                    Dim delta1 As Single = riga(3)
                    Dim delta2 As Single = riga(4)
                    Dim Logo As String = riga(5).Trim
                    Dim sPath As String
                    sPath = My.Application.Info.DirectoryPath & "\assets\" & Logo
                    Dim objFile As System.IO.FileInfo
                    objFile = New System.IO.FileInfo(sPath)
                    If objFile.Exists Then
                        img = Image.FromFile(sPath)
                        If delta2 = 0 Then
                            delta2 = delta1 * img.Height / img.Width
                        End If
                        Posizione = New Point((DammiX + x) * FattorePointMillimeter, (DammiY + y) * FattorePointMillimeter)
                        rect = New Rectangle((DammiX + x) * FattorePointMillimeter, (DammiY + y) * FattorePointMillimeter, delta1 * FattorePointMillimeter, delta2 * FattorePointMillimeter)

                        If delta1 = 0 Then
                            e.DrawImage(img, Posizione)
                        Else
                            e.DrawImage(img, rect)
                        End If
                        img.Dispose()
                    End If

                End If
            End If

        Next objRow



        For Each objRow In righeModello


            riga = Split(objRow, ";")

            If riga(0).ToUpper.Trim = FlagProvenienza Then
                riga = riga.Skip(1).ToArray
            End If

            ' Code 999 text is printed for every provenance. Codes 996, 997 and 995 below differ
            ' only in which FlagProvenienza values enable them. In each case field 3 is the
            ' Courier size and field 4 is the text.
            If Val(riga(0)) = 999 Then
                'ADDDE-001 INIZIO
                stringa = riga(4)
                pointdest = New XPoint(Val(riga(1) + DammiX) * FattorePointMillimeter, Val(riga(2) + DammiY) * FattorePointMillimeter)

                'vtu-testo allineato
                sf.Alignment = XStringAlignment.Near
                stile = New XFont(fontfatturaCurier, CSng(riga(3)), XFontStyleEx.Regular)
                ' sf is shared by all text rows, so each branch sets its alignment before drawing.
                e.DrawString(stringa, stile, XBrushes.Black, pointdest, sf)
                'ADDDE-001 FINE

            End If

            'rigafissa contenuta in ddt
            If FlagProvenienza = "DDT" Then
                ' Code 996 is printed only for DDT.
                If Val(riga(0)) = 996 Then

                    pointdest = New XPoint(Val(riga(1) + DammiX) * FattorePointMillimeter, Val(riga(2) + DammiY) * FattorePointMillimeter)
                    sf.Alignment = XStringAlignment.Near

                    stile = New XFont(fontfatturaCurier, CSng(riga(3)), XFontStyleEx.Regular)

                    e.DrawString(riga(4), stile, Brushes.Black, pointdest, sf)

                End If

            End If

            If FlagProvenienza = "DDT" Or FlagProvenienza = "IMMEDIATA" Then
                ' Code 997 is printed for DDT and IMMEDIATA.
                If Val(riga(0)) = 997 Then

                    pointdest = New XPoint(Val(riga(1) + DammiX) * FattorePointMillimeter, Val(riga(2) + DammiY) * FattorePointMillimeter)
                    sf.Alignment = XStringAlignment.Near

                    stile = New XFont(fontfatturaCurier, CSng(riga(3)), XFontStyleEx.Regular)

                    e.DrawString(riga(4), stile, Brushes.Black, pointdest, sf)

                End If
            End If

            If FlagProvenienza = "DIFFERITA" Or FlagProvenienza = "IMMEDIATA" Then
                ' Code 995 is printed for DIFFERITA and IMMEDIATA.
                If Val(riga(0)) = 995 Then

                    pointdest = New XPoint(Val(riga(1) + DammiX) * FattorePointMillimeter, Val(riga(2) + DammiY) * FattorePointMillimeter)

                    sf.Alignment = XStringAlignment.Near

                    stile = New XFont(fontfatturaCurier, CSng(riga(3)), XFontStyleEx.Regular)

                    e.DrawString(riga(4), stile, Brushes.Black, pointdest, sf)

                End If
            End If

            If Val(riga(0)) = 998 Then
                pointdest = New XPoint(Val(riga(1) + DammiX) * FattorePointMillimeter, Val(riga(2) + DammiY) * FattorePointMillimeter)
                ' Code 998 wraps field 7 inside a box. The box origin is shifted by DammiX and
                ' DammiY. Its size is field 4 minus field 1 by field 5 minus field 2, taken from
                ' the raw fields.
                rectoggetto = New XRect((Val(riga(1)) + DammiX) * FattorePointMillimeter, (Val(riga(2)) + DammiY) * FattorePointMillimeter, (CSng(riga(4)) - CSng((riga(1)))) * FattorePointMillimeter, (CSng(riga(5)) - CSng((riga(2)))) * FattorePointMillimeter)

                ' Field 6 values 0, 1 and 2 mean left, centre and right. Any other value leaves sf
                ' with whatever alignment the previous row set.
                Select Case CSng(riga(6))
                    Case 0
                        sf.Alignment = XStringAlignment.Near
                    Case 1
                        sf.Alignment = XStringAlignment.Center
                    Case 2
                        sf.Alignment = XStringAlignment.Far
                End Select
                stile = New XFont(fontfatturaCurier, CSng(riga(3)), XFontStyleEx.Regular)
                ' XTextFormatter draws only with a top-left format: the alignment goes through its
                ' own Alignment, set back to Left for the text drawn after.
                tf.Alignment = If(sf.Alignment = XStringAlignment.Center, XParagraphAlignment.Center, If(sf.Alignment = XStringAlignment.Far, XParagraphAlignment.Right, XParagraphAlignment.Left))
                tf.DrawString(riga(7), stile, Brushes.Black, rectoggetto, XStringFormats.TopLeft)
                tf.Alignment = XParagraphAlignment.Left
            End If
        Next objRow

        If stampadiciturainbackground.Checked Then
            'scrivere sul fondo pagina 
            Dim misura As Integer = e.MeasureString(dizione.Text, New XFont("Tahoma", 100)).Width
            ' The caption is measured at size 100, then scaled so it spans about the page width,
            ' less 5. Example: a measured width of 1000 on a 595-wide page gives 100 × 595 / 1000
            ' − 5 = 54.5, stored as an Integer.
            Dim mydimen As Integer = 100 * page.Width / misura - 5
            ' An alpha of 16 out of 255 makes the caption a faint mark behind the content. It is
            ' drawn at mid-page height.
            e.DrawString(dizione.Text, New XFont("Tahoma", mydimen), New SolidBrush(Color.FromArgb(16, Color.Black)), New Point(DammiX, e.PdfPage.Height / 2))
        End If

        Dim data As String = "https://www.iprogrammatori.it"
        Dim QRCodeWriter1 As ZXing.IBarcodeWriter = _
                           New BarcodeWriter() With {.Format = BarcodeFormat.QR_CODE}
        ' A QR code is generated from the fixed text above.
        Dim QRCodeBitmap As Bitmap = QRCodeWriter1.Write(data)
        Dim bitmapQr = New Bitmap(QRCodeBitmap)

        img = bitmapQr
        ' The code is placed at the position stored under Dammi(109). Its width is .car
        ' millimetres, and its height follows the bitmap's aspect ratio.
        rect = New Rectangle((DammiX + Dammi(109).x) * FattorePointMillimeter, (DammiY + Dammi(109).y) * FattorePointMillimeter, Dammi(109).car * FattorePointMillimeter, Dammi(109).car * img.Height / img.Width * FattorePointMillimeter)
        e.DrawImage(img, rect)

        ' Company data from Parametri goes out through XStampaPrn, each value with its own number
        ' from 100 to 106.
        XStampaPrn(e, Trim(Parametri!Ragionesoc), 100)

        ' ADC005 INIZIO
        XStampaPrn(e, Trim(NullotoVuoto(Parametri!tipoAttività)), 101)
        ' ADC005 FINE

        XStampaPrn(e, Trim(Parametri!indirizzo), 102)
        XStampaPrn(e, Parametri!Cap + " " + Trim(Parametri!città) + " " + Parametri!provincia, 103)
        XStampaPrn(e, "P.I./C.F. " + Parametri!PartitaIva & " " & Parametri!codicefiscale, 104)

        XStampaPrn(e, Parametri!riga6, 105)
        XStampaPrn(e, Parametri!riga7, 106)

        stringa = ""

        ' ADDDE-002 INIZIO
        stringa = stringa & "Spett.le" & vbCrLf

        ' The customer block starts with the greeting line. A non-empty alternative heading
        ' replaces the whole block, including that greeting.
        If IntestazioneAlternativa.Text.Trim = "" Then

            stringa = stringa & rsCliente!ragione & vbCrLf

            stringa = stringa & Trim(rsCliente!ragione2.ToString) & vbCrLf

            'ADDDE.c.001 inizio
            stringa = stringa & Trim(rsCliente!indirizzo.ToString) & " " & rsCliente!numerocivico & vbCrLf
            'ADDDE.c.001 FINE

            'ADDDE.c.001 inizio
            stringa = stringa & rsCliente!Cap & " " & Trim(rsCliente!Citta) & " " & rsCliente!provincia & vbCrLf
            'ADDDE.c.001 FINE


            If Parametri!Telefonoinintestazione Then
                ' "Tel. " is added only when the landline is not empty. The mobile number is
                ' always added after a space.
                stringa = stringa & IIf(rsCliente!telefono.ToString.Trim <> "", ("Tel. " & rsCliente!telefono), "") & " " & rsCliente!cellulare & vbCrLf
            End If

            ' vtu-pec2 inizio
            If Parametri!pecinintestazione Then
                ' The space after the PEC address is added only when there is an address, so a
                ' block with only the recipient code does not start with a blank.
                stringa = stringa & rsCliente!pec & IIf(NullotoVuoto(rsCliente!pec) <> "", " ", "") & Trim(NullotoVuoto(rsCliente!codicedestinatariopa)) & vbCrLf
            End If
            ' vtu-pec2 fine

        Else
            stringa = IntestazioneAlternativa.Text
        End If

        ' ADDDE-002 FINE

        Dim stileriga As XFont
        stileriga = New XFont(fontfatturaCurier, Dammi(110).car, XFontStyleEx.Regular)

        ' The block is drawn at the Dammi(110) position, 88 mm wide, using Dammi(110).car as the
        ' font size. Unlike the template rows, it is not shifted by DammiX or DammiY.
        xAllineaPrnPar(e, tf, stringa, stileriga, XBrushes.Black, Dammi(110).x * FattorePointMillimeter, Dammi(110).y * FattorePointMillimeter, (Dammi(110).x + 88) * FattorePointMillimeter, 0)

        XStampaPrn(e, NullotoVuoto(rsCliente!telefono), 118)

        'Luogo di destinazione per quando il cliente finale è diverso dal cliente 
        'che effettua l'ordine
        If FlagLuogodidestinazione Then
            stileriga = New XFont(fontfatturaArial, Dammi(115).car, XFontStyleEx.Regular)
            Dim lunghezza_max_riga As Short


            ' This call passes 1000 as the last argument, where the other xAllineaPrnPar calls
            ' pass 0.
            lunghezza_max_riga = 1000


            ' The destination text is wrapped in a 70 mm wide paragraph starting at the Dammi(115)
            ' position.
            xAllineaPrnPar(e, tf, Luogodestinazione.Text, stileriga, XBrushes.Black, Dammi(115).x * FattorePointMillimeter, Dammi(115).y * FattorePointMillimeter, (Dammi(115).x + 70) * FattorePointMillimeter, lunghezza_max_riga)

        End If

        ' A font size of 0 under Dammi(119) turns off the extra notes. When they print, their
        ' right edge comes from Dammi(157).x plus 5 mm.
        If Dammi(119).car <> 0 Then
            xAllineaPrnPar(e, tf, notebis.Text, New XFont(fontfatturaArial, Dammi(119).car, XFontStyleEx.Regular), Brushes.Black, Dammi(119).x * FattorePointMillimeter, Dammi(119).y * FattorePointMillimeter, (Dammi(157).x + 5) * FattorePointMillimeter, 0)
        End If

        XStampaPrn(e, dizione.Text, 121)
        XStampaPrn(e, datafattura.Text, 122)
        XStampaPrn(e, nfattura_completo.Text, 123)
        ' The page number passed in by the caller is printed in its own field, so each page shows
        ' its number.
        XStampaPrn(e, npagina, 124)

        ' Payment method and bank are left out of DDT documents.
        If FlagProvenienza <> "DDT" Then
            XStampaPrn(e, modpag.Text, 130)
            XStampaPrn(e, bancaappoggio.Text, 131)
        End If


        XStampaPrn(e, descrizioneordine.Text, 120)

        XStampaPrn(e, idagente.Text, 140)

        XStampaPrn(e, idcliente.Text, 141)

        ' When slot 143 has a y of 0, the VAT number and the tax code share slot 142. Example:
        ' "01234" and "ABC" give "01234 ABC". Otherwise each gets its own slot.
        If Dammi(143).y = 0 Then
            XStampaPrn(e, NullotoVuoto(rsCliente!PartitaIva) & IIf(rsCliente!codicefiscale.ToString <> "", " " & rsCliente!codicefiscale.ToString, ""), 142)

        Else
            XStampaPrn(e, NullotoVuoto(rsCliente!PartitaIva), 142)
            XStampaPrn(e, rsCliente!codicefiscale.ToString, 143)
        End If


        XStampaPrn(e, causale_d.Text, 144)

        XStampaPrn(e, nordine.Text, 145)
        XStampaPrn(e, dataordine.Text, 146)
        XStampaPrn(e, nconferma.Text, 147)

        XStampaPrn(e, agente_d.Text, 148)

        If FlagLuogodidestinazione Then
            ' The destination is also printed again as one trimmed string in slot 190, besides the
            ' wrapped paragraph above.
            XStampaPrn(e, Trim(Luogodestinazione.Text), 190)
        End If


    End Sub


End Class
