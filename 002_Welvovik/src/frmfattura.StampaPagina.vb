' Renders one printed page of the document held in frmfattura each time PrintDocument1 raises
' PrintPage. It draws a layout file, the header fields, the item rows and, on the final page only,
' the totals, VAT summary, due dates and transport data. Static counters carry the next item
' index, the page number and a running quantity from one page call to the next, so the handler
' resumes where the previous page stopped. Positions come from the Dammi(n) slots and from the
' semicolon-separated lines of the file named by TipoMod, multiplied by FattorePointMillimeter
' onto a point-based page. The item loop asks for another page once a row ends below Dammi(158).y,
' and every counter is reset both when the job ends normally and when an exception aborts it.
Imports System.IO

Partial Public Class frmfattura
    Inherits System.Windows.Forms.Form

    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Static locals keep their values between PrintPage calls, so numeroriga holds the index
        ' of the last item already printed and the next page's loop starts just after it. All
        ' three are zeroed when the last page ends or an error occurs, so a new job never starts
        ' mid-list.
        Static numeroriga As Long = 0
        Static numeroRigeTotali As Long = 0
        ' Incremented once per page call before anything is drawn and printed in slot 124, so the
        ' pages of one job number 1, 2, 3 and so on.
        Static numeroPagina As Integer = 0
        Dim img As Image
        Dim p As Point
        Dim r As Rectangle
        Dim b As Bitmap
        Dim g As Graphics

        Try
            b = New Bitmap(CInt(e.PageSettings.PrinterSettings.DefaultPageSettings.PrintableArea.Width), CInt(e.PageSettings.PrinterSettings.DefaultPageSettings.PrintableArea.Height))
            g = Graphics.FromImage(b)
            g.Dispose()
            b.Dispose()

            ' rsMagazz is reused for every warehouse lookup in the item loop, and each Open is
            ' paired with a Close before the next Open.
            Dim rs As New ADODB.Recordset, rsMagazz As New ADODB.Recordset

            Dim f As PointF, f1 As RectangleF, formato As New StringFormat, ft As Font
            Dim importo As String, inizio As Single = 0, nettox As Decimal = 0
            ' The customer row is found by the numeric value of idcliente, and Val turns a
            ' non-numeric box into 0. The recordset stays open until the customer's tax code has
            ' been printed.
            rs.Open("select * from clienti where codice=" & Val(idcliente.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic) 'Effettuo il ricampionamento come se fosse la prima volta

            Dim senza
            If opt_vettore.Checked = True Then senza = 1 Else senza = 0
            Dim nfatcurr As Integer = 0
            Dim kappa As Integer = 0
            Dim y As Single
            Dim terminazionecartetic As Boolean = False
            numeroPagina += 1

            Dim ft2 As New Font(fontfatturaArial, 10, FontStyle.Regular)
            ' With the page unit set to points and the scale transform applied, every coordinate
            ' below is a layout value multiplied by FattorePointMillimeter and then stretched by
            ' DammiScalaX and DammiScalaY, so one pair of factors resizes the whole page.
            e.Graphics.PageUnit = GraphicsUnit.Point
            e.Graphics.ScaleTransform(DammiScalaX, DammiScalaY)

            Dim Modell As String = TipoMod
            ' Each line of the layout file is a semicolon-separated record whose first field is a
            ' numeric code. The file is walked twice, first for images and line art and then for
            ' fixed text, so text is drawn on top of filled boxes.
            Dim linee As String() = File.ReadAllLines(Modell)
            Dim riga As Object

            'Qui compongo il testo per il codice a barre del documento
            Dim testoBarcode As String = ""
            'inserisco la ragione sociale
            testoBarcode &= Parametri.Fields("Ragionesoc").Value & vbNewLine
            'aggiungo la data e numero documento
            testoBarcode = testoBarcode + "Data documento " + datafattura.Text + " n. " + nfattura_completo.Text + vbNewLine

            'Se presente il codice IBAN lo inserisco
            If iban.Text <> "" Then
                testoBarcode = testoBarcode + "Iban " + iban.Text + vbNewLine
            End If

            'Se presente il codice dell'IstitutoFinanziario lo inserisco
            If IstitutoFinanziario.Text <> "" Then
                testoBarcode = testoBarcode + "Banca " + IstitutoFinanziario.Text + vbNewLine
            End If

            testoBarcode = testoBarcode + "Totale documento € " + nettodapagare.Text

            Dim codicebarre As Bitmap
            ' Slot 109 controls the QR code. A zero car disables it; otherwise x and y place its
            ' top-left corner and car is its width, with the height scaled by the image's aspect
            ' ratio. For example, car 25 with a 100 by 100 image gives a 25 by 25 square.
            If Dammi(109).car <> 0 Then
                Dim barcodeWriter As ZXing.IBarcodeWriter = New ZXing.BarcodeWriter With {
                    .Format = ZXing.BarcodeFormat.QR_CODE
                        }

                codicebarre = barcodeWriter.Write(testoBarcode)
                Dim image As Bitmap = New Bitmap(codicebarre)
                img = image
                r = New Rectangle(Dammi(109).x * FattorePointMillimeter, Dammi(109).y * FattorePointMillimeter, Dammi(109).car * FattorePointMillimeter, (Dammi(109).car * img.Height / img.Width) * FattorePointMillimeter)
                e.Graphics.DrawImage(img, r)
            End If


            'fine codice a barre

            For bx = 0 To linee.Length - 1
                riga = linee(bx)

                ' Blank lines are skipped here. The first field is read with Val, so a line that
                ' starts with a word such as a document type yields 0 and matches none of the
                ' graphic codes in this pass.
                If Trim(riga) <> "" Then
                    Dim arg() As String
                    arg = Split(riga, ";")

                    'Questo permette di inserire una immagine spostandola utilizzando dei parametri
                    If Val(arg(0)) = 99 Then
                        Dim Ix, Iy, Iw, Ih As Single
                        Ix = arg(1)
                        Iy = arg(2)
                        Iw = arg(3)
                        Ih = arg(4)

                        Dim nomeimmagine As String = arg(5).Trim
                        Dim Percorsocompletoimmagine = My.Application.Info.DirectoryPath & "\assets\" & nomeimmagine

                        Dim fi As New FileInfo(Percorsocompletoimmagine)
                        If fi.Exists Then
                            img = Image.FromFile(Percorsocompletoimmagine)
                            ' A zero height is derived from the width and the picture's
                            ' proportions, so width 40 on a 400×200 image gives 20. A zero width
                            ' instead draws the image at its own size at the point and ignores the
                            ' rectangle.
                            If Ih = 0 Then Ih = Iw * img.Height / img.Width
                            p = New Point((DammiX + Ix) * FattorePointMillimeter, (DammiY + Iy) * FattorePointMillimeter)
                            r = New Rectangle((DammiX + Ix) * FattorePointMillimeter, (DammiY + Iy) * FattorePointMillimeter, Iw * FattorePointMillimeter, Ih * FattorePointMillimeter)
                            If Iw = 0 Then
                                e.Graphics.DrawImage(img, p)
                            Else
                                e.Graphics.DrawImage(img, r)
                            End If
                            ' Disposing right after drawing releases the file that Image.FromFile
                            ' holds open, so the asset is not left locked between pages.
                            img.Dispose()
                        End If
                    End If

                    'Altra immagine che
                    If Val(arg(0)) = 98 And chkSTampologhiaggiuntivi.Checked = True Then
                        Dim Ix, Iy, Iw, Ih As Single
                        Ix = arg(1)
                        Iy = arg(2)
                        Iw = arg(3)
                        Ih = arg(4)

                        Dim nomeimmagine As String = arg(5).Trim
                        Dim Percorsocompletoimmagine = My.Application.Info.DirectoryPath & "\assets\" & nomeimmagine

                        Dim fi As New FileInfo(Percorsocompletoimmagine)
                        If fi.Exists Then
                            img = Image.FromFile(Percorsocompletoimmagine)
                            If Ih = 0 Then Ih = Iw * img.Height / img.Width
                            p = New Point((DammiX + Ix) * FattorePointMillimeter, (DammiY + Iy) * FattorePointMillimeter)
                            r = New Rectangle((DammiX + Ix) * FattorePointMillimeter, (DammiY + Iy) * FattorePointMillimeter, Iw * FattorePointMillimeter, Ih * FattorePointMillimeter)
                            If Iw = 0 Then
                                e.Graphics.DrawImage(img, p)
                            Else
                                e.Graphics.DrawImage(img, r)
                            End If
                            img.Dispose()
                        End If
                    End If
                    'Per disegnare linee semplici
                    If Val(arg(0)) = 990 Then
                        Dim penna As New Pen(Color.Black, arg(3))
                        e.Graphics.DrawLine(penna, (CSng(arg(1)) + DammiX) * FattorePointMillimeter, (CSng(arg(2)) + DammiY) * FattorePointMillimeter, 205 * FattorePointMillimeter, (CSng(arg(2)) + DammiY) * FattorePointMillimeter)
                    End If

                    ' Code 991 draws a grey segment from (arg1,arg2) to (arg4,arg5), with pen
                    ' width arg3. Missing or non-numeric coordinates throw inside the inner Try
                    ' and only that segment is skipped. A bad arg3 fails while the pen is built,
                    ' which happens outside that Try.
                    If Val(arg(0)) = 991 Then
                        Dim penna As New Pen(Color.Gray, arg(3))
                        Try
                            e.Graphics.DrawLine(penna, (CSng(arg(1)) + DammiX) * FattorePointMillimeter, (CSng(arg(2)) + DammiY) * FattorePointMillimeter, (CSng(arg(4)) + DammiX) * FattorePointMillimeter, (CSng(arg(5)) + DammiY) * FattorePointMillimeter)
                        Catch ex As Exception

                        End Try
                    End If


                    'Per disegnare linee con delle caselle quadrate
                    If Val(arg(0)) = 992 Then
                        ' Boxes span corner (arg1,arg2) to (arg4,arg5). The origin offsets
                        ' cancel, so the size is simply arg4 − arg1 by arg5 − arg2. With no
                        ' seventh field, or "0", only an outline is drawn, with pen width
                        ' arg3. "1" gives a light grey fill. Any other value is read as hex
                        ' for Color.FromArgb, six digits as an opaque colour. Filled boxes get no outline.
                        If arg.Length > 6 AndAlso arg(6).Trim <> "0" Then
                            Dim mycolor As System.Drawing.Color = System.Drawing.Color.FromArgb(240, 240, 240)
                            If arg(6) = "0" Then
                                mycolor = System.Drawing.Color.FromArgb(255, 255, 255)
                            ElseIf arg(6).Trim = "1" Then
                                mycolor = System.Drawing.Color.FromArgb(240, 240, 240)
                            Else
                                ' Convert.ToInt32 with base 16 reads "FFCC00" as 0x00FFCC00, whose
                                ' alpha byte is zero. That is why the six-digit case is rebuilt
                                ' with alpha 255, while eight digits carry their own alpha.
                                mycolor = System.Drawing.Color.FromArgb(Convert.ToInt32(arg(6), 16))
                                If arg(6).Trim.Length = 6 Then mycolor = System.Drawing.Color.FromArgb(255, mycolor)
                            End If
                            Dim br = New SolidBrush(mycolor)
                            e.Graphics.FillRectangle(br, New Rectangle((CSng(arg(1)) + DammiX) * FattorePointMillimeter, (CSng(arg(2)) + DammiY) * FattorePointMillimeter, ((CSng(arg(4)) + DammiX) - CSng(arg(1)) - DammiX) * FattorePointMillimeter, ((CSng(arg(5)) + DammiY) - CSng(arg(2)) - DammiY) * FattorePointMillimeter))
                        Else
                            e.Graphics.DrawRectangle(New Pen(Brushes.Black, arg(3)), New Rectangle((CSng(arg(1)) + DammiX) * FattorePointMillimeter, (CSng(arg(2)) + DammiY) * FattorePointMillimeter, ((CSng(arg(4)) + DammiX) - CSng(arg(1)) - DammiX) * FattorePointMillimeter, ((CSng(arg(5)) + DammiY) - CSng(arg(2)) - DammiY) * FattorePointMillimeter))
                        End If
                    End If

                End If

            Next

            ' In this pass a first field equal to FlagProvenienza is dropped and the rest of the
            ' line is read as a normal record, so "DDT;999;…" prints only on a delivery note. For
            ' any other document type the leading word gives Val 0 and the line is ignored.
            For bx = 0 To linee.Length - 1
                riga = linee(bx)
                Dim testo() As String = Split(riga, ";")


                If testo(0).ToUpper.Trim = FlagProvenienza Then

                    Dim arr() As String = testo.Skip(1).ToArray
                    testo = arr

                End If


                ' Code 999 prints field 4 as text at (field1, field2) in the Curier font at size
                ' field3, on every document type. Codes 996, 997 and 995 below use the same layout
                ' but apply only to the document types their conditions name.
                If Val(testo(0)) = 999 Then
                    Dim ri As String = testo(4)
                    f = New PointF(Val(testo(1) + DammiX) * FattorePointMillimeter, Val(testo(2) + DammiY) * FattorePointMillimeter)
                    formato.Alignment = StringAlignment.Near
                    ft = New Font(fontfatturaCurier, CSng(testo(3)), FontStyle.Regular)

                    e.Graphics.DrawString(ri, ft, Brushes.Black, f, formato)
                End If
                If FlagProvenienza = "DDT" Then
                    If Val(testo(0)) = 996 Then
                        f = New PointF(Val(testo(1) + DammiX) * FattorePointMillimeter, Val(testo(2) + DammiY) * FattorePointMillimeter)
                        formato.Alignment = StringAlignment.Near
                        ft = New Font(fontfatturaCurier, CSng(testo(3)), FontStyle.Regular)

                        e.Graphics.DrawString(testo(4), ft, Brushes.Black, f, formato)
                    End If
                End If
                If FlagProvenienza = "DDT" Or FlagProvenienza = "IMMEDIATA" Then
                    If Val(testo(0)) = 997 Then
                        f = New PointF(Val(testo(1) + DammiX) * FattorePointMillimeter, Val(testo(2) + DammiY) * FattorePointMillimeter)
                        formato.Alignment = StringAlignment.Near
                        ft = New Font(fontfatturaCurier, CSng(testo(3)), FontStyle.Regular)

                        e.Graphics.DrawString(testo(4), ft, Brushes.Black, f, formato)
                    End If
                End If
                If FlagProvenienza = "DIFFERITA" Or FlagProvenienza = "IMMEDIATA" Then
                    If Val(testo(0)) = 995 Then
                        f = New PointF(Val(testo(1) + DammiX) * FattorePointMillimeter, Val(testo(2) + DammiY) * FattorePointMillimeter)
                        formato.Alignment = StringAlignment.Near
                        ft = New Font(fontfatturaCurier, CSng(testo(3)), FontStyle.Regular)

                        e.Graphics.DrawString(testo(4), ft, Brushes.Black, f, formato)
                    End If
                End If

                ' Code 998 fits field 7 into the box from (field1,field2) to (field4,field5),
                ' wrapping within it. Field 6 selects left, centre or right alignment with 0, 1 or
                ' 2. Because formato is shared, any other value keeps the alignment last set by an
                ' earlier line.
                If Val(testo(0)) = 998 Then
                    f = New PointF(Val(testo(1) + DammiX) * FattorePointMillimeter, Val(testo(2) + DammiY) * FattorePointMillimeter)
                    f1 = New RectangleF(Val(testo(1) + DammiX) * FattorePointMillimeter, Val(testo(2) + DammiY) * FattorePointMillimeter, (CType(testo(4), Single) - CType(testo(1), Single)) * FattorePointMillimeter, (CType(testo(5), Single) - CType(testo(2), Single)) * FattorePointMillimeter)
                    Select Case CType(testo(6), Single)
                        Case 0
                            formato.Alignment = StringAlignment.Near
                        Case 1
                            formato.Alignment = StringAlignment.Center
                        Case 2
                            formato.Alignment = StringAlignment.Far
                    End Select
                    ft = New Font(fontfatturaCurier, CSng(testo(3)), FontStyle.Regular)

                    e.Graphics.DrawString(testo(7), ft, Brushes.Black, f1, formato)
                End If
            Next

            Dim larghezza As Integer
            Dim larghezzafinale As Integer
            ' The background caption is sized to span the margin width. It is measured at size 100
            ' and the size is scaled in proportion, less 5: a measured width of 400 with a
            ' 600-wide margin gives 600×100/400−5 = 145. Alpha 16 makes it faint, and the width
            ' check avoids dividing by zero.
            If stampadiciturainbackground.Checked = True Then
                larghezza = e.Graphics.MeasureString(dizione.Text, New Font("Tahoma", 100)).Width
                If larghezza > 0 Then
                    larghezzafinale = CType(e.MarginBounds.Width * 100 / larghezza - 5, Integer)
                    e.Graphics.DrawString(dizione.Text, New Font("Tahoma", larghezzafinale), New SolidBrush(Color.FromArgb(16, Color.Black)), New Point(DammiX, e.MarginBounds.Height / 2))
                End If
            End If

            ' Slots 100 to 106 receive the issuing company's data from Parametri, one field per
            ' slot. StampaPrn is given only the text and the slot number.
            StampaPrn(e, Trim(Parametri.Fields("Ragionesoc").Value), 100)
            StampaPrn(e, Trim(NullotoVuoto(Parametri.Fields("tipoAttività").Value)), 101)
            StampaPrn(e, Trim(Parametri.Fields("indirizzo").Value), 102)
            StampaPrn(e, Parametri.Fields("Cap").Value + " " + Trim(Parametri.Fields("città").Value) + " " + Parametri.Fields("provincia").Value, 103)
            StampaPrn(e, "P.I./C.F. " + Parametri.Fields("PartitaIva").Value & " " & Parametri.Fields("codicefiscale").Value, 104)
            StampaPrn(e, Parametri.Fields("riga6").Value, 105)
            StampaPrn(e, Parametri.Fields("riga7").Value, 106)

            ' Destinatario
            Dim destinatario As String = ""
            ' The recipient block is built line by line from the customer row.
            destinatario += "Spett.le" + vbNewLine
            If IntestazioneAlternativa.Text.Trim = "" Then
                destinatario &= rs.Fields("ragione").Value & vbNewLine
                destinatario += Trim(rs.Fields("ragione2").Value.ToString) & vbNewLine
                destinatario &= Trim(rs.Fields("indirizzo").Value) & " " & rs.Fields("numerocivico").Value & vbNewLine
                destinatario += rs.Fields("Cap").Value.ToString & " " & Trim(rs.Fields("Citta").Value.ToString) & " " & rs.Fields("provincia").Value.ToString & vbNewLine
                ' When the phone flag is set, the block always gains a line, which stays empty if
                ' the customer has no phone number. In the PEC line, a space follows the PEC
                ' address only when an address is present.
                If Parametri.Fields("Telefonoinintestazione").Value Then

                    destinatario &= IIf(rs.Fields("telefono").Value.ToString.Trim <> "", "Tel. " & rs.Fields("telefono").Value, "") & vbNewLine

                End If
                If Parametri.Fields("pecinintestazione").Value Then
                    destinatario &= rs.Fields("pec").Value & IIf(NullotoVuoto(rs.Fields("pec").Value) <> "", " ", "") & Trim(NullotoVuoto(rs.Fields("codicedestinatariopa").Value)) & vbNewLine 'alias desinatario fattura pa
                End If
            Else
                ' Any text in IntestazioneAlternativa replaces the whole block, including the
                ' "Spett.le" greeting.
                destinatario = IntestazioneAlternativa.Text
            End If

            ft = New Font(fontfatturaCurier, Dammi(110).car, FontStyle.Regular)
            ' The block wraps between slot 110's x and x + 88, using slot 110's car as the font
            ' size.
            AllineaPrnPar(e, destinatario, ft, Brushes.Black, Dammi(110).x * FattorePointMillimeter, Dammi(110).y * FattorePointMillimeter, (Dammi(110).x + 88) * FattorePointMillimeter)

            ' The customer's phone number is also printed on its own in slot 118, whatever the
            ' phone flag says.
            StampaPrn(e, rs.Fields("telefono").Value.ToString, 118)
            If FlagLuogodidestinazione Then
                ft = New Font(fontfatturaArial, Dammi(115).car, FontStyle.Regular)
                AllineaPrnPar(e, Luogodestinazione.Text, ft, Brushes.Black, Dammi(115).x * FattorePointMillimeter, Dammi(115).y * FattorePointMillimeter, (Dammi(115).x + 70) * FattorePointMillimeter)
            End If
            If Dammi(119).car <> 0 Then
                ' The notes paragraph in slot 119 is skipped when its car is zero. Its right edge
                ' comes from the VAT column, slot 157, plus 5, not from slot 119 itself.
                AllineaPrnPar(e, notebis.Text, New Font(fontfatturaArial, Dammi(119).car, FontStyle.Regular), Brushes.Black, Dammi(119).x * FattorePointMillimeter, Dammi(119).y * FattorePointMillimeter, (Dammi(157).x + 5) * FattorePointMillimeter)
            End If
            StampaPrn(e, dizione.Text, 121)

            StampaPrn(e, datafattura.Text, 122)

            ' When Nfattura is a single character, a "0" is put in front of the full number text
            ' from nfattura_completo.
            StampaPrn(e, IIf(Len(Trim(Nfattura.Text)) = 1, "0", "") & nfattura_completo.Text, 123)

            StampaPrn(e, numeroPagina, 124)

            StampaPrn(e, modpag.Text, 130)
            StampaPrn(e, bancaappoggio.Text, 131)
            StampaPrn(e, descrizioneordine.Text, 120)
            StampaPrn(e, idagente.Text, 140)
            StampaPrn(e, idcliente.Text, 141)

            ' When slot 143 has y zero, the customer's VAT number and tax code share slot 142,
            ' separated by a space. Otherwise each gets its own slot.
            If Dammi(143).y = 0 Then
                StampaPrn(e, NullotoVuoto(rs.Fields("PartitaIva").Value) & IIf(rs.Fields("codicefiscale").Value.ToString <> "", " " & rs.Fields("codicefiscale").Value.ToString, ""), 142)
            Else
                StampaPrn(e, NullotoVuoto(rs.Fields("PartitaIva").Value), 142)
                StampaPrn(e, rs.Fields("codicefiscale").Value.ToString, 143)
            End If
            rs.Close()

            StampaPrn(e, causale_d.Text, 144)
            StampaPrn(e, nordine.Text, 145)
            StampaPrn(e, dataordine.Text, 146)
            StampaPrn(e, nconferma.Text, 147)
            StampaPrn(e, agente_d.Text, 148)
            If FlagLuogodidestinazione Then
                StampaPrn(e, Trim(Luogodestinazione.Text), 190)
            End If
            ' dettaglio articoli fatturare
            Dim iposy As Single = Dammi(150).y * FattorePointMillimeter
            ' Starting one past numeroriga lets a continuation page pick up the first item not yet
            ' printed: if page 1 stopped after item 7, this loop resumes at 8. numeroriga is set
            ' before the row is drawn, so a row that crosses the bottom limit counts as printed.
            For tx = numeroriga + 1 To venditaDaGestires.Count
                numeroriga = tx

                Dim Ven As Welvovik0.Vendita = venditaDaGestires(tx - 1)

                Dim ypos1 As Single = iposy, ypos2 As Single = iposy
                Dim immaginepresente As Boolean = False
                Dim datiriferiti As Boolean = False 'Servirà per i dati riferiti

                ' A unit of "*" marks a descriptive row. Its description runs up to the amount
                ' column (slot 156 instead of 152), and unit, quantity, unit price and discounts
                ' are left out. The amount and VAT code still print when the price test passes.
                If NullotoVuoto(Ven.UM) = "*" Then datiriferiti = True 'Se l'unità di misura è un asterisco allora stampo solo i dati riferiti
                numeroRigeTotali = numeroRigeTotali + Ven.Quantità
                ft = New Font(fontfatturaArial, Dammi(150).car, FontStyle.Regular)
                ' y starts as the height of one line in the code-column font. It is the row step
                ' unless a taller description or extra line is measured below.
                y = e.Graphics.MeasureString("A", ft).Height
                Dim importoPfu As Decimal = 0
                ' The surcharge amount is the article's PFUVALORE. When that is zero and a
                ' surcharge code exists, it is prezzo1 of the warehouse article with that code.
                ' Orders skip this lookup.
                If FlagProvenienza <> "ORDINE" Then 'Deve essere diverso dall'ordine
                    If Not Ven.Magazz Is Nothing Then
                        importoPfu = Ven.Magazz.PFUVALORE
                        If importoPfu = 0 And NullotoVuoto((Ven.Magazz.pfu)) <> "" Then
                            rsMagazz.Open("select * from magazz where codice='" & Ven.Magazz.pfu.ToString.Replace("'", "''") & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic) 'Effettuo il ricampionamento come se fosse la prima volta
                            If Not rsMagazz.BOF Then importoPfu = rsMagazz.Fields("prezzo1").Value
                            rsMagazz.Close()
                        End If
                    End If
                End If
                importoPfu = 0  'Questo serve a togliere il Pfu altrimenti viene inganato a margine del prezzo netto e quantità totale.

                Dim yimmag As Single = 0

                ' With article images enabled, the picture fills the code column, from slot 150 to
                ' slot 151 less 4, with its height set by its aspect ratio. ypos2 records its
                ' bottom plus a 2-unit gap.
                If StampaImmagineArticolo.Checked = True Then

                    If Not (Ven.Magazz Is Nothing) Then
                        If Not Ven.Magazz?.documentofile = "" Then
                            Dim nome_file As String = My.Application.Info.DirectoryPath + "\docum\" & Ven.Magazz.documentofile
                            If IO.File.Exists(nome_file) Then
                                Dim larghezzamassima As Single = (Dammi(151).x - Dammi(150).x - 4) * FattorePointMillimeter

                                img = Image.FromFile(nome_file)
                                yimmag = larghezzamassima * img.Height / img.Width
                                r = New Rectangle(Dammi(150).x * FattorePointMillimeter, iposy, larghezzamassima, yimmag)
                                e.Graphics.DrawImage(img, r)
                                img.Dispose()
                                ypos2 = iposy + yimmag + 2 * FattorePointMillimeter

                                immaginepresente = True
                            End If
                        End If
                    End If
                End If

                iposy = ypos1
                ' The article code gets its own column only when images are off; with images on,
                ' it is printed under the description further down. On an order with the
                ' supplier-code parameter set, a non-blank supplier code replaces the article
                ' code.
                If StampaCodiciArticolo.Checked = True Then
                    If StampaImmagineArticolo.Checked = False Then
                        ' Adesso codice articolo

                        importo = NullotoVuoto(Ven.Codice)
                        If Not (Ven.Magazz Is Nothing) AndAlso FlagProvenienza = "ORDINE" AndAlso Parametri.Fields("codicearticolofornitoreinordineafornitore").Value AndAlso Not Ven.Magazz?.CodArtFornitore.ToString.Trim = "" Then
                            importo = Ven.Magazz.CodArtFornitore
                        End If

                        e.Graphics.DrawString(importo, ft, Brushes.Black, New RectangleF(Dammi(150).x * FattorePointMillimeter, iposy, (Dammi(151).x - Dammi(150).x - 3) * FattorePointMillimeter, y))

                    End If
                End If

                Dim per As Integer = 152
                If datiriferiti = True Then per = 156

                Dim larghezzame As Single = (Dammi(per).x - Dammi(151).x - 4) * FattorePointMillimeter

                importo = Ven.Descrizione
                If Not Ven.Magazz Is Nothing Then
                    If Parametri.Fields("codicearticolofornitoreinfattura").Value And NullotoVuoto(Ven.Magazz.CodArtFornitore).Trim <> "" Then importo = importo + " " & Ven.Magazz.CodArtFornitore
                End If
                ' The description's height is measured, so it can wrap over several lines, only
                ' when descrizionedescrittiva is ticked or the article code is blank. Otherwise it
                ' is clipped to the one-line height held in y.
                If descrizionedescrittiva.Checked Or (Ven.Codice?.ToString.Trim = "") Then
                    y = e.Graphics.MeasureString(importo, New Font(fontfatturaArial, Dammi(151).car, FontStyle.Regular), CType(larghezzame, Integer)).Height 'Serve a controllare la lunghezza della descrzione del documento.
                End If
                e.Graphics.DrawString(importo, New Font(fontfatturaArial, Dammi(151).car, FontStyle.Regular), Brushes.Black, New RectangleF(Dammi(151).x * FattorePointMillimeter, iposy, larghezzame, y))

                Dim nettoimmpfu As Decimal
                ' The quantity used for pricing is Quantità2 when it is nonzero, otherwise
                ' Quantità.
                inizio = Nulloto0(Ven.Quantità)
                If Nulloto0(Ven.Quantità2) <> 0 Then
                    inizio = Nulloto0(Ven.Quantità2)
                End If

                nfatcurr = CType(nfatcurr + inizio, Integer)
                Dim prz_E_pfu = (Ven.Prezzo_Unitario - importoPfu)
                ' The flat discount ScontoValore is spread over the quantity before the cascaded
                ' percentages apply. Quantity 2, price 10, ScontoValore 4 and Sconto1 10 give 2 ×
                ' (10 − 4/2) × 0.9 = 14.4. A zero quantity divides by 1 instead, and the result is
                ' then 0.
                nettoimmpfu = inizio * (prz_E_pfu - (Nulloto0(Ven.ScontoValore) / IIf(inizio <> 0, inizio, 1))) * (1 - Nulloto0(Ven.Sconto1) / 100) * (1 - Nulloto0(Ven.Sconto2) / 100) * (1 - Nulloto0(Ven.Sconto3) / 100) * (1 - Nulloto0(Ven.Sconto4) / 100)
                importo = NullotoVuoto(Ven.UM)

                If datiriferiti = False Then e.Graphics.DrawString(importo, New Font(fontfatturaArial, Dammi(152).car, FontStyle.Regular), Brushes.Black, Dammi(152).x * FattorePointMillimeter, iposy)

                ' Multicolli

                If Nulloto0(Ven.Colli) <> 0 Then
                    ' The number of packages prints in slot 553 only when the item has some and
                    ' that slot's car is nonzero.
                    If Dammi(553).car <> 0 Then
                        Dim font As New Font(fontfatturaArial, Dammi(553).car, FontStyle.Regular)
                        Giustprn(e, Nulloto0(Ven.Colli), font, Brushes.Black, Dammi(553).x * FattorePointMillimeter, iposy)
                    End If
                End If

                If inizio <> 0 Then
                    Dim iniziopr As String
                    ' Str leaves a leading space before positive numbers and writes fractions
                    ' without a leading zero, so after Trim 0.5 reads ".5". The next check turns
                    ' it into "0.5".
                    iniziopr = Trim(Str(inizio))
                    If Strings.Left(iniziopr, 1) = "." Then iniziopr = "0" & iniziopr
                    If datiriferiti = False Then
                        ' With a second quantity, both are shown: Quantità in the quantity column,
                        ' slot 153, and the priced Quantità2 in slot 159.
                        If Nulloto0(Ven.Quantità2) <> 0 Then
                            Dim font As New Font(fontfatturaArial, Dammi(153).car, FontStyle.Regular)
                            Giustprn(e, Nulloto0(Ven.Quantità), font, Brushes.Black, Dammi(153).x * FattorePointMillimeter, iposy)
                            Dim font2 As New Font(fontfatturaArial, Dammi(159).car, FontStyle.Regular)
                            Giustprn(e, iniziopr, font2, Brushes.Black, Dammi(159).x * FattorePointMillimeter, iposy)

                        Else
                            Dim font As New Font(fontfatturaArial, Dammi(153).car, FontStyle.Regular)
                            Giustprn(e, iniziopr, font, Brushes.Black, Dammi(153).x * FattorePointMillimeter, iposy)
                        End If
                    End If
                End If
                ' Prices are left out on delivery notes, orders and quotes unless Prezziinbolla is
                ' ticked, and on any row whose price is zero.
                If Not ((FlagProvenienza = "DDT" Or FlagProvenienza = "ORDINE" Or FlagProvenienza = "PREVENTIVO") And Prezziinbolla.Checked = False) And Not prz_E_pfu = 0 Then
                    ' If exactly one of Prezziivainclusa and dettaglioaprezziivaesclusa is ticked,
                    ' amounts print as stored. With neither ticked, VAT is removed by dividing by
                    ' 1 + rate/100, so 122 at a rate of 22 prints as 100. With both ticked, VAT is
                    ' added by multiplying.
                    If (Prezziivainclusa.Checked = True And dettaglioaprezziivaesclusa.Checked = False) Or (Prezziivainclusa.Checked = False And dettaglioaprezziivaesclusa.Checked = True) Then
                        If datiriferiti = False Then Giustprn(e, Format(prz_E_pfu, SFormatoF), New Font(fontfatturaArial, Dammi(154).car, FontStyle.Regular), Brushes.Black, Dammi(154).x * FattorePointMillimeter, iposy)
                        Giustprn(e, Format(nettoimmpfu, SFormatoF), New Font(fontfatturaArial, Dammi(156).car, FontStyle.Regular), Brushes.Black, Dammi(156).x * FattorePointMillimeter, iposy)
                    ElseIf (Prezziivainclusa.Checked = False And dettaglioaprezziivaesclusa.Checked = False) Then
                        If datiriferiti = False Then Giustprn(e, Format(prz_E_pfu / (CDec(1) + (CercaCodiceIva(Ven.Aliquota) / 100)), SFormatoF), New Font(fontfatturaArial, Dammi(154).car, FontStyle.Regular), Brushes.Black, Dammi(154).x * FattorePointMillimeter, iposy)
                        Giustprn(e, Format(nettoimmpfu / (CDec(1) + (CercaCodiceIva(Ven.Aliquota) / 100)), SFormatoF), New Font(fontfatturaArial, Dammi(156).car, FontStyle.Regular), Brushes.Black, Dammi(156).x * FattorePointMillimeter, iposy)
                    Else
                        If datiriferiti = False Then Giustprn(e, Format(prz_E_pfu * (CDec(1) + (CercaCodiceIva(Ven.Aliquota) / 100)), SFormatoF), New Font(fontfatturaArial, Dammi(154).car, FontStyle.Regular), Brushes.Black, Dammi(154).x * FattorePointMillimeter, iposy)
                        Giustprn(e, Format(nettoimmpfu * (CDec(1) + (CercaCodiceIva(Ven.Aliquota) / 100)), SFormatoF), New Font(fontfatturaArial, Dammi(156).car, FontStyle.Regular), Brushes.Black, Dammi(156).x * FattorePointMillimeter, iposy)
                    End If

                    If datiriferiti = False Then
                        ' Sconti
                        importo = ""
                        If Nulloto0(Ven.ScontoValore) <> 0 Then
                            importo = importo & Format(Nulloto0(Ven.ScontoValore), "€ #.#0 ")
                        End If
                        If Nulloto0(Ven.Sconto1) <> 0 Then
                            importo = importo & IIf(Nulloto0(Ven.Sconto1) <> 0, Format(Nulloto0(Ven.Sconto1), "#.#"), "")
                        End If
                        If Nulloto0(Ven.Sconto2) <> 0 Then
                            importo = importo & IIf(Nulloto0(Ven.Sconto2) <> 0, "+" & Format(Nulloto0(Ven.Sconto2), "#.#"), "")
                        End If
                        If Nulloto0(Ven.Sconto3) <> 0 Then
                            importo = importo & IIf(Nulloto0(Ven.Sconto3) <> 0, "+" & Format(Nulloto0(Ven.Sconto3), "#.#"), "")
                        End If
                        If Nulloto0(Ven.Sconto4) <> 0 Then
                            importo = importo & IIf(Nulloto0(Ven.Sconto4) <> 0, "+" & Format(Nulloto0(Ven.Sconto4), "#.#"), "")
                        End If
                        AllineaPrn(e, importo, New Font(fontfatturaArial, Dammi(155).car, FontStyle.Regular), Brushes.Black, Dammi(155).x * FattorePointMillimeter, iposy, StringAlignment.Near)
                    End If
                    AllineaPrn(e, NullotoVuoto(Ven.Aliquota), New Font(fontfatturaArial, Dammi(157).car, FontStyle.Regular), Brushes.Black, Dammi(157).x * FattorePointMillimeter, iposy, StringAlignment.Near)

                End If

                ' The row height is added to iposy here. Each extra line below it (code under
                ' description, surcharge row, tyre label, lot, barcode) adds its own measured
                ' height.
                iposy = iposy + y

                Dim codart As String = NullotoVuoto(Ven.Codice)
                If StampaCodiciArticolo.Checked = True Then
                    If StampaImmagineArticolo.Checked = True Then
                        ' With images on, the article code goes on its own line under the
                        ' description, followed by 1 extra layout unit of space.
                        e.Graphics.DrawString(codart, ft, Brushes.Black, New RectangleF(Dammi(151).x * FattorePointMillimeter, iposy, (Dammi(152).x - Dammi(151).x - 3) * FattorePointMillimeter, y))
                        iposy = iposy + y + (1 * FattorePointMillimeter)
                    End If
                End If
                'Loro gestivon gli articoli su più righe allo stesso modo
                If Not (FlagProvenienza = "ORDINE" Or FlagProvenienza = "PREVENTIVO") Then
                    ' The surcharge row repeats the item's quantity with the surcharge article's
                    ' code, description, category and unit. Its amount is quantity times the
                    ' surcharge price, and its VAT conversion uses that article's codiceiva.
                    If importoPfu <> 0 Then
                        If Not Ven.Magazz?.pfu = "" Then
                            rsMagazz.Open("Select * from magazz where codice='" & Ven.Magazz?.pfu.ToString.Replace("'", "''") & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic) 'Effettuo il ricampionamento come se fosse la prima volta
                            If Not rsMagazz.BOF Then

                                codart = rsMagazz.Fields("codice").Value
                                e.Graphics.DrawString(codart, ft, Brushes.Black, New RectangleF(Dammi(150).x * FattorePointMillimeter, iposy, (Dammi(151).x - Dammi(150).x - 3) * FattorePointMillimeter, y))

                                importo = rsMagazz.Fields("descrizione").Value & vbNewLine & "Categoria PFU: " & Ven.Magazz.specificapfu

                                y = e.Graphics.MeasureString(importo, New Font(fontfatturaArial, Dammi(151).car, FontStyle.Regular), CType(larghezzame, Integer)).Height 'Serve a controllare la lunghezza della descrzione del documento.
                                e.Graphics.DrawString(importo, New Font(fontfatturaArial, Dammi(151).car, FontStyle.Regular), Brushes.Black, New RectangleF(Dammi(151).x * FattorePointMillimeter, iposy, larghezzame, y))

                                inizio = Ven.Quantità
                                prz_E_pfu = importoPfu
                                nettoimmpfu = inizio * prz_E_pfu

                                importo = NullotoVuoto(rsMagazz.Fields("UM1").Value)
                                e.Graphics.DrawString(importo, New Font(fontfatturaArial, Dammi(152).car, FontStyle.Regular), Brushes.Black, Dammi(152).x * FattorePointMillimeter, iposy)

                                If inizio <> 0 Then
                                    Dim iniziopr As String
                                    iniziopr = Trim(Str(inizio))
                                    If Strings.Left(iniziopr, 1) = "." Then iniziopr = "0" & iniziopr
                                    Giustprn(e, iniziopr, New Font(fontfatturaArial, Dammi(153).car, FontStyle.Regular), Brushes.Black, Dammi(153).x * FattorePointMillimeter, iposy)
                                End If
                                ' 9.11 controllo la presenza di prezzo e quantità
                                If Not (FlagProvenienza = "DDT" And Prezziinbolla.Checked = False) And prz_E_pfu <> 0 Then
                                    'Controllo per la stampa dei prezzi 
                                    If (Prezziivainclusa.Checked = True And dettaglioaprezziivaesclusa.Checked = False) Or (Prezziivainclusa.Checked = False And dettaglioaprezziivaesclusa.Checked = True) Then
                                        Giustprn(e, Format(prz_E_pfu, SFormatoF), New Font(fontfatturaArial, Dammi(154).car, FontStyle.Regular), Brushes.Black, Dammi(154).x * FattorePointMillimeter, iposy)
                                        Giustprn(e, Format(nettoimmpfu, SFormatoF), New Font(fontfatturaArial, Dammi(156).car, FontStyle.Regular), Brushes.Black, Dammi(156).x * FattorePointMillimeter, iposy)
                                    ElseIf (Prezziivainclusa.Checked = False And dettaglioaprezziivaesclusa.Checked = False) Then
                                        Giustprn(e, Format(prz_E_pfu / (1 + (CercaCodiceIva(rsMagazz.Fields("codiceiva").Value) / 100)), SFormatoF), New Font(fontfatturaArial, Dammi(154).car, FontStyle.Regular), Brushes.Black, Dammi(154).x * FattorePointMillimeter, iposy)
                                        Giustprn(e, Format(nettoimmpfu / (1 + (CercaCodiceIva(rsMagazz.Fields("codiceiva").Value) / 100)), SFormatoF), New Font(fontfatturaArial, Dammi(156).car, FontStyle.Regular), Brushes.Black, Dammi(156).x * FattorePointMillimeter, iposy)
                                    Else
                                        Giustprn(e, Format(prz_E_pfu * (1 + (CercaCodiceIva(rsMagazz.Fields("codiceiva").Value) / 100)), SFormatoF), New Font(fontfatturaArial, Dammi(154).car, FontStyle.Regular), Brushes.Black, Dammi(154).x * FattorePointMillimeter, iposy)
                                        Giustprn(e, Format(nettoimmpfu * (1 + (CercaCodiceIva(rsMagazz.Fields("codiceiva").Value) / 100)), SFormatoF), New Font(fontfatturaArial, Dammi(156).car, FontStyle.Regular), Brushes.Black, Dammi(156).x * FattorePointMillimeter, iposy)
                                    End If

                                    AllineaPrn(e, NullotoVuoto(Ven.Aliquota), New Font(fontfatturaArial, Dammi(157).car, FontStyle.Regular), Brushes.Black, Dammi(157).x * FattorePointMillimeter, iposy, StringAlignment.Near)

                                End If
                                iposy = iposy + y
                            End If
                            rsMagazz.Close()
                        End If
                    End If
                    ' 210412 stampe dei dati pfu direttamente sotto nella stessa riga dell'articolo interessato
                    If Not Ven.Magazz Is Nothing AndAlso Not String.IsNullOrWhiteSpace(Ven.Magazz?.etic_co_carburante) Then
                        importo = "Etichettatura pneumativo: " & "Consumo carburante " & Ven.Magazz.etic_co_carburante & "; " & "Ederenza sul bagnato " & Ven.Magazz.etic_ad_bagnato & "; " & "Rumore esterno del rotolamento " & Ven.Magazz.etic_rumore & "dB"
                        y = e.Graphics.MeasureString(importo, New Font(fontfatturaArial, Dammi(151).car, FontStyle.Regular), CType(larghezzame, Integer)).Height 'Serve a controllare la lunghezza della descrzione del documento.
                        e.Graphics.DrawString(importo, New Font(fontfatturaArial, Dammi(151).car, FontStyle.Regular), Brushes.Black, New RectangleF(Dammi(151).x * FattorePointMillimeter, iposy, larghezzame, y))

                        iposy = iposy + y

                    End If
                End If
                ' NUMERO LOTTI
                'Se la gestionelotti è attivo allora
                If Parametri.Fields("gestionelotti").Value Then
                    ' With lot management on, a line is appended when a lot or a valid expiry date
                    ' is present. Each part is left out when it is empty.
                    If NullotoVuoto(Ven.Lotto) <> "" Or IsDate(Ven.datascadenza) Then
                        importo = IIf(Ven.Lotto <> "", "Lotto: " & Ven.Lotto & " ", "") & IIf(IsDate(Ven.datascadenza), "Scadenza: " & Ven.datascadenza & " ", "")

                        y = e.Graphics.MeasureString(importo, New Font(fontfatturaArial, Dammi(151).car, FontStyle.Regular), CType(larghezzame, Integer)).Height 'Serve a controllare la lunghezza della descrzione del documento.
                        e.Graphics.DrawString(importo, New Font(fontfatturaArial, Dammi(151).car, FontStyle.Regular), Brushes.Black, New RectangleF(Dammi(151).x * FattorePointMillimeter, iposy, larghezzame, y))

                        iposy = iposy + y

                    End If
                End If


                ' The supplier barcode line appears when codicebarreinfattura is set on
                ' ParametriObjB and the article has a barcode.
                If Not (Ven.Magazz Is Nothing) AndAlso ParametriObjB.codicebarreinfattura AndAlso Not Ven.Magazz?.CodiceBarre = "" Then
                    importo = "Codice a barre fornitore; " + Ven.Magazz.CodiceBarre
                    y = e.Graphics.MeasureString(importo, New Font(fontfatturaArial, Dammi(151).car, FontStyle.Regular), CType(larghezzame, Integer)).Height 'Serve a controllare la lunghezza della descrzione del documento.
                    e.Graphics.DrawString(importo, New Font(fontfatturaArial, Dammi(151).car, FontStyle.Regular), Brushes.Black, New RectangleF(Dammi(151).x * FattorePointMillimeter, iposy, larghezzame, y))

                    iposy = iposy + y
                End If

                ' The next row starts below whichever ends lower, the text lines or the article
                ' image.
                If ypos2 > iposy Then iposy = ypos2
                Dim n_pag As Integer = 0
                ' A page break happens only after a complete row and only while more rows remain.
                ' The continuation mark goes into slot 203, which on the last page holds the
                ' total. HasMorePages asks for another PrintPage call, and the exit skips all
                ' totals. The last item never triggers a break, so it can run past the limit.
                If iposy > Dammi(158).y * FattorePointMillimeter And tx < venditaDaGestires.Count Then
                    StampaPrnG(e, "SEGUE >>-->", 203)
                    e.HasMorePages = True
                    Exit Sub

                End If
            Next

            ' Slot 310 gets the annotations, with the legal reference appended only on immediate
            ' or deferred invoices.
            importo = annotazioni.Text
            If riferimentonormativo.Text <> "" And (FlagProvenienza = "IMMEDIATA" Or FlagProvenienza = "DIFFERITA") Then
                importo = importo & riferimentonormativo.Text
            End If

            StampaPrn(e, importo, 310)


            ' MaxiAliqIva becomes the highest rate among the first NIva rows of the VAT grid.
            ' Because the test is >=, a tie keeps the later row.
            Dim MaxiAliqIva As Integer = 0
            Dim nBar As Integer
            For i = 1 To NIva
                If grigliaiva("aliquota", i - 1).Value >= MaxiAliqIva Then
                    MaxiAliqIva = grigliaiva("aliquota", i - 1).Value
                    nBar = i
                End If
            Next

            If Not (FlagProvenienza = "DDT" And Prezziinbolla.Checked = False) Then

                If NonStampareRiquadroiva.Checked = False Then
                    StampaPrnG(e, totalemerce.Text, 160)

                End If

                StampaPrn(e, Sconto.Text, 161)
                StampaPrnG(e, totalesconto.Text, 162)
                ' When TrattAMENTOIvaADebITO is off, transport, packing and other charges are
                ' shown net of the highest VAT rate, so 12.20 at 22 prints as 10.00.
                If Parametri.Fields("TrattAMENTOIvaADebITO").Value Then
                    StampaPrnG(e, Format(CdblX(trasporto.Text), SFormato), 163)
                    StampaPrnG(e, Format(CdblX(imballo.Text), SFormato), 164)
                    StampaPrnG(e, Format(CdblX(spese.Text), SFormato), 165)
                Else
                    StampaPrnG(e, Format(CdblX(trasporto.Text) / (1 + MaxiAliqIva / 100), SFormato), 163)
                    StampaPrnG(e, Format(CdblX(imballo.Text) / (1 + MaxiAliqIva / 100), SFormato), 164)
                    StampaPrnG(e, Format(CdblX(spese.Text) / (1 + MaxiAliqIva / 100), SFormato), 165)
                End If
            End If
            StampaPrnG(e, Format(CdblX(saldocontabile.Text), SFormato), 229)
            ' The VAT summary and the document totals appear when FlagContabileBassa or
            ' stampatotaledocumento is set, or on a delivery note with prices.
            ' NonStampareRiquadroiva hides only the summary grid and the goods total.
            If FlagContabileBassa Or stampatotaledocumento.Checked = True Or (FlagProvenienza = "DDT" And Prezziinbolla.Checked = True) Then
                If NonStampareRiquadroiva.Checked = False Then

                    Dim ypos As Single = Dammi(170).y * FattorePointMillimeter
                    ' Every VAT grid row except the last prints as a detail line, each as tall as
                    ' "100" in slot 171's font. A row with a description prints that text in the
                    ' rate column, in place of the rate, tax and gross amount.
                    For i = 0 To grigliaiva.RowCount - 2
                        AllineaPrn(e, grigliaiva("codiceiva", i).Value, New Font(fontfatturaArial, Dammi(170).car, FontStyle.Regular), Brushes.Black, Dammi(170).x * FattorePointMillimeter, ypos, StringAlignment.Near)
                        Giustprn(e, Format(CdblX((grigliaiva("imponibile", i).Value)), SFormato), New Font(fontfatturaArial, Dammi(171).car, FontStyle.Regular), Brushes.Black, Dammi(171).x * FattorePointMillimeter, ypos)
                        If grigliaiva("descrizione", i).Value <> "" Then
                            AllineaPrn(e, grigliaiva("descrizione", i).Value, New Font(fontfatturaArial, Dammi(172).car, FontStyle.Regular), Brushes.Black, Dammi(172).x * FattorePointMillimeter, ypos, StringAlignment.Near)
                        Else
                            AllineaPrn(e, grigliaiva("aliquota", i).Value, New Font(fontfatturaArial, Dammi(172).car, FontStyle.Regular), Brushes.Black, Dammi(172).x * FattorePointMillimeter, ypos, StringAlignment.Near)
                            Giustprn(e, Format(CdblX((grigliaiva("imposta", i).Value)), SFormato), New Font(fontfatturaArial, Dammi(173).car, FontStyle.Regular), Brushes.Black, Dammi(173).x * FattorePointMillimeter, ypos)
                            ' Dots are stripped from both cells before CdblX converts them. A zero
                            ' gross total leaves the total column blank.
                            Dim totaleIvato As Double = CdblX(Replace(grigliaiva("imponibile", i).Value, ".", "")) + CdblX(Replace(grigliaiva("imposta", i).Value, ".", ""))
                            If totaleIvato <> 0 Then

                                Giustprn(e, Format(totaleIvato, SFormato), New Font(fontfatturaArial, Dammi(174).car, FontStyle.Regular), Brushes.Black, Dammi(174).x * FattorePointMillimeter, ypos)
                            End If

                        End If
                        y = e.Graphics.MeasureString("100", New Font(fontfatturaArial, Dammi(171).car, FontStyle.Regular)).Height
                        ypos = ypos + y

                    Next

                    ' The grid's last row is read as the totals row: taxable amount in slot 180,
                    ' tax in 181 and their sum in 182.
                    StampaPrnG(e, "€   " & Format(CdblX(grigliaiva("imponibile", grigliaiva.RowCount - 1).Value), SFormato), 180)
                    StampaPrnG(e, "€   " & Format(CdblX(grigliaiva("imposta", grigliaiva.RowCount - 1).Value), SFormato), 181)
                    StampaPrnG(e, "€   " & Format(CdblX(grigliaiva("imponibile", grigliaiva.RowCount - 1).Value) + CdblX(grigliaiva("imposta", grigliaiva.RowCount - 1).Value), SFormato), 182)

                End If

                StampaPrnG(e, "€   " & Format(CdblX(totalefattura.Text), SFormato), 200)
                ' The withholding amount and rate print only when they are nonzero.
                If CdblX(importoritenuta.Text) <> 0 Then StampaPrnG(e, Format(CdblX(importoritenuta.Text), SFormato), 240)
                If CdblX(aliquotaritenuta.Text) <> 0 Then StampaPrnG(e, Format(CdblX(aliquotaritenuta.Text), SFormato), 241)
                StampaPrnG(e, Format(CdblX(PagSuFatt.Text), SFormato), 201)

            End If

            If FlagScadenze = True Then
                If grigliascadenze.RowCount > 0 Then
                    ' Due dates run along one line from slot 230, each 20 layout units right of
                    ' the previous one, with the first 20 units after the label. Amounts go on the
                    ' next line, offset by y, which is the height last measured earlier in this
                    ' call. Only valid dates and nonzero amounts are printed.
                    Dim ypos As Single = Dammi(230).y * FattorePointMillimeter
                    AllineaPrn(e, "Scadenze: ", New Font(fontfatturaArial, Dammi(230).car, FontStyle.Regular), Brushes.Black, Dammi(230).x * FattorePointMillimeter, ypos, StringAlignment.Near)
                    For i2 = 0 To grigliascadenze.RowCount - 1
                        If IsDate(grigliascadenze("Scadenza", i2).Value) Then AllineaPrn(e, grigliascadenze("Scadenza", i2).Value, New Font(fontfatturaArial, Dammi(230).car, FontStyle.Regular), Brushes.Black, (Dammi(230).x + (i2 + 1) * 20) * FattorePointMillimeter, ypos, StringAlignment.Near)
                    Next

                    ypos = Dammi(230).y * FattorePointMillimeter + y
                    For i2 = 0 To grigliascadenze.RowCount - 1
                        If CdblX(grigliascadenze("Importo", i2).Value) <> 0 Then AllineaPrn(e, Format(CdblX(grigliascadenze("Importo", i2).Value), SFormato), New Font(fontfatturaArial, Dammi(230).car, FontStyle.Regular), Brushes.Black, (Dammi(230).x + (i2 + 1) * 20) * FattorePointMillimeter, ypos, StringAlignment.Near)
                    Next


                End If
            End If

            ' For transport data, each ticked responsibility option prints its preset text from
            ' Dammi(n).testo in the matching slot. Carrier data prints only when it is not blank
            ' once line breaks are ignored.
            If flagdatiddt.Checked = True Then

                If opt_mittente.Checked Then StampaPrn(e, Dammi(210).testo, 210)
                If opt_destinatario.Checked Then StampaPrn(e, Dammi(211).testo, 211)
                If opt_vettore.Checked Then StampaPrn(e, Dammi(212).testo, 212)
                StampaPrn(e, aspettoesteriore.Text, 213)
                StampaPrn(e, Ncolli.Text, 214)
                StampaPrn(e, peso.Text, 215)
                If Trim(dativettore.Text).Replace(vbNewLine, "") <> "" Then StampaPrn(e, dativettore.Text, 220)
                StampaPrn(e, datapartenza.Text, 223)
                StampaPrn(e, orapartenza.Text, 224)
            End If

            ' On other documents, slot 203 gets the amount due only when stampatotaledocumento is
            ' ticked. On a delivery note it gets the amount when prices are shown and empty text
            ' otherwise, and slot 204 gets "Segue fattura" when seguefattura is ticked.
            If Not FlagProvenienza = "DDT" Then
                If stampatotaledocumento.Checked = True Then
                    StampaPrnG(e, "€   " & Format(CdblX(nettodapagare.Text), SFormato), 203)
                End If
            Else
                StampaPrnG(e, IIf(Prezziinbolla.Checked = True, "€   " & Format(CdblX(nettodapagare.Text), SFormato), ""), 203)
                StampaPrnG(e, IIf(seguefattura.Checked = True, "Segue fattura ", ""), 204)
            End If

            ' Ending the job resets the static counters, so the next print job starts again at
            ' page 1 and the first item.
            e.HasMorePages = False
            numeroriga = 0
            numeroRigeTotali = 0
            numeroPagina = 0

        Catch ex As Exception
            ' An error ends the job with HasMorePages false and resets the counters, so the next
            ' print does not resume mid-list. The message shows the exception text.
            e.HasMorePages = False
            numeroriga = 0
            numeroRigeTotali = 0
            numeroPagina = 0
            MsgBox("Errore nella stampa del documento, consultare il file log" & vbNewLine + ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

End Class
