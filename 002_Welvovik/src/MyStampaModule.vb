' Renders print output both for GDI+ print pages and for PDFsharp pages. It copies a form's
' controls onto a page, draws text at millimetre positions held in the shared Dammi table, reads a
' semicolon-separated layout file that fills that table and draws lines, boxes, images and text,
' and exports a DataGridView to a multi-page PDF. Layout positions stay in millimetres until draw
' time, when FattorePointMillimeter turns them into points. StampaPrn, StampaPrnG, XStampaPrn and
' xStampaPrnG only print an index once a layout line has stored a font size above 1 for it, as
' StampaOggettiModulo does. The Allinea helpers take y ByRef so callers can chain lines down the
' page.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.IO
Imports PdfSharp.Drawing

Module MyStampaModule
    ''' <summary>
    ''' Millimetre offset set by a layout line of code 5. StampaOggettiModulo resets it to 0 on each
    ''' call and adds it to every position read after it.
    ''' </summary>
    Public DammiX As Integer
    Public DammiY As Integer
    ''' <summary>
    ''' Indexed by the first field of a layout line, so valid codes run from 0 to 1000. Every code
    ''' with at least five fields is stored here, drawing codes such as 990 or 999 included, and a
    ''' later line with the same code overwrites the earlier one. An entry whose car is 0 or 1 is
    ''' never printed by the Stampa helpers.
    ''' </summary>
    Public Dammi(1000) As dammitipo
    Public DammiScalaX As Single = 1
    Public DammiScalaY As Single = 1
    ''' <summary>
    ''' Points per millimetre: 72 points per inch divided by 25.4 mm per inch. For example, 20 mm
    ''' becomes 20 × 2.8346457 ≈ 56.69 points.
    ''' </summary>
    Public FattorePointMillimeter As Single = 2.8346457
    ''' <summary>
    ''' One layout entry: x and y in millimetres with the DammiX/DammiY offset already added, car
    ''' used as the Courier New font size, and the text field of the line.
    ''' </summary>
    Structure dammitipo
        Dim x As Integer
        Dim y As Integer
        Dim car As Integer
        Dim testo As String
    End Structure

    ''' <summary>
    ''' Fills the combo with one ExtendComboBox per row of tipointerventi, pairing id with
    ''' Descrizione and sorted by descrizione. It uses the shared Conn connection and clears earlier
    ''' items first, so repeated calls do not duplicate entries.
    ''' </summary>
    Public Sub RiempiTipointervento(ByVal controllo As ComboBox)

        Dim RsTipo As New ADODB.Recordset
        RsTipo.Open("select * from tipointerventi order by descrizione", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        controllo.Items.Clear()
        Dim i As Integer = -1
        While Not RsTipo.EOF
            i += 1
            Dim v As New ExtendComboBox(RsTipo.Fields("id").Value, RsTipo.Fields("Descrizione").Value)
            controllo.Items.Add(v)
            RsTipo.MoveNext()
        End While
        RsTipo.Close()

    End Sub

    ''' <summary>
    ''' Paints the form's direct child controls onto the print page at their on-screen coordinates.
    ''' PictureBox images are stretched into the control bounds, Label and TextBox text is drawn
    ''' with background and border, and each DataGridView becomes a table. Scale z is 1 and both
    ''' offsets end up 0, so one screen pixel maps to one page unit. Controls nested inside panels
    ''' are not visited, because f.Controls holds only direct children. Everything is drawn within
    ''' this one page event.
    ''' </summary>
    Public Sub Mystampa(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal f As Form)
        Dim myRect As RectangleF
        Dim myRectg As Rectangle
        Dim mystringFormat As StringFormat
        Dim myfont As Font

        Dim x As Integer = 10
        Dim y As Integer = 10
        Dim y1 As Short = 0
        y1 = y
        Dim MyTesto As String = ""
        Dim x1 As Short
        x1 = x
        myRect = New RectangleF()
        myRectg = New Rectangle()
        ' LineLimit keeps DrawString from showing a partly cut last line when text is taller than
        ' its rectangle. The same format object is shared by every control, so each branch sets
        ' its alignments again before drawing.
        mystringFormat = New StringFormat(StringFormatFlags.LineLimit)
        myfont = New Font("Verdana", 14, FontStyle.Regular)
        Dim z As Integer = 1   ' fattore di scala
        Dim offset_x As Integer = 0 'offset x
        Dim offset_y As Integer = -1 'offset y
        Dim Density As Integer = 1

        ' Reset to 0 before any use, so the -1 given at the declaration never affects placement.
        offset_y = 0
        For Each tmpcontrol As Control In f.Controls
            If TypeOf tmpcontrol Is PictureBox Then
                Dim pic As PictureBox
                pic = tmpcontrol
                Dim im As Image = pic.Image
                myRect = New RectangleF(offset_x + tmpcontrol.Location.X * z, offset_y + tmpcontrol.Location.Y * z, tmpcontrol.Size.Width * z, tmpcontrol.Size.Height * z)
                ' A PictureBox with no image leaves its area blank.
                If Not IsNothing(im) Then e.Graphics.DrawImage(im, myRect)

            End If
            If TypeOf tmpcontrol Is Label Then
                Dim lbl As Label

                lbl = tmpcontrol
                MyTesto = tmpcontrol.Text
                myfont = tmpcontrol.Font
                myRect = New RectangleF(offset_x + tmpcontrol.Location.X * z, offset_y + tmpcontrol.Location.Y * z, tmpcontrol.Size.Width * z, tmpcontrol.Size.Height * z)
                myRectg = New Rectangle(myRect.X, myRect.Y, myRect.Width, myRect.Height)
                ' A Label's TextAlign is a ContentAlignment value; Alignment takes its column
                ' (left, centre, right) and lineAlignment its row (top, middle, bottom).
                mystringFormat.Alignment = Alignment(lbl.TextAlign)
                mystringFormat.LineAlignment = lineAlignment(lbl.TextAlign)
                ' White backgrounds are not filled and stay paper-coloured. Any other colour is
                ' painted before the border and the text so that both stay on top.
                If lbl.BackColor <> Color.White Then
                    Dim myBrush As New SolidBrush(lbl.BackColor)
                    e.Graphics.FillRectangle(myBrush, myRectg)
                End If
                If lbl.BorderStyle <> BorderStyle.None Then
                    e.Graphics.DrawRectangle(Pens.Black, myRectg)
                End If

                ' Text is always black, whatever the control's ForeColor.
                e.Graphics.DrawString(MyTesto, myfont, Brushes.Black, myRect, mystringFormat)

            End If
            If TypeOf tmpcontrol Is TextBox Then
                Dim tbox As TextBox
                tbox = tmpcontrol
                MyTesto = tmpcontrol.Text
                myfont = tmpcontrol.Font
                myRect = New RectangleF(offset_x + tmpcontrol.Location.X * z, offset_y + tmpcontrol.Location.Y * z, tmpcontrol.Size.Width * z, tmpcontrol.Size.Height * z)
                myRectg = New Rectangle(myRect.X, myRect.Y, myRect.Width, myRect.Height)
                mystringFormat.Alignment = Alignment(tbox.TextAlign)
                mystringFormat.LineAlignment = lineAlignment(tbox.TextAlign)
                If tbox.BackColor <> Color.White Then
                    Dim myBrush As New SolidBrush(tbox.BackColor)
                    e.Graphics.FillRectangle(myBrush, myRectg)
                End If
                If tbox.BorderStyle <> BorderStyle.None Then
                    e.Graphics.DrawRectangle(Pens.Black, myRectg)
                End If
                If tbox.BorderStyle <> BorderStyle.None Then
                    e.Graphics.DrawRectangle(Pens.Black, myRectg)
                End If

                e.Graphics.DrawString(MyTesto, myfont, Brushes.Black, myRect, mystringFormat)
            End If
            ' STAMPA LE GRIGLIE TUTTE 
            If TypeOf tmpcontrol Is DataGridView Then
                Dim griglia As DataGridView
                Dim OffsetColonne As Integer
                griglia = tmpcontrol
                Dim x2 As Short = 0
                ' scrivo i titoli delle colonne

                OffsetColonne = 0
                y1 = 0
                For x2 = 0 To griglia.ColumnCount - 1
                    If griglia.Columns(x2).Visible Then
                        ' Columns are laid left to right from the grid's own location. With
                        ' visible widths 80 and 120, the second header starts 80 units right of
                        ' the grid's left edge.
                        myRect = New RectangleF(offset_x + griglia.Location.X * z + OffsetColonne, offset_y + griglia.Location.Y * z + y1, griglia.Columns(x2).Width * z, griglia.ColumnHeadersHeight)
                        myRectg = New Rectangle(myRect.X, myRect.Y, myRect.Width, myRect.Height)
                        mystringFormat.Alignment = StringAlignment.Near
                        ' Only MiddleCenter and MiddleRight change the horizontal alignment; every
                        ' other cell alignment falls back to Near.
                        If griglia.Columns(x2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then mystringFormat.Alignment = StringAlignment.Center
                        If griglia.Columns(x2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then mystringFormat.Alignment = StringAlignment.Far
                        mystringFormat.LineAlignment = StringAlignment.Center
                        myfont = griglia.DefaultCellStyle.Font
                        ' Header cells get a light gray fill under a black border, which sets them
                        ' apart from the unfilled data cells.
                        e.Graphics.FillRectangle(Brushes.LightGray, myRectg)
                        e.Graphics.DrawRectangle(Pens.Black, myRectg)
                        e.Graphics.DrawString(griglia.Columns(x2).HeaderText, myfont, Brushes.Black, myRect, mystringFormat)


                        OffsetColonne += griglia.Columns(x2).Width * z
                    End If
                Next

                ' Data rows start right below the header band; y1 is measured from the grid's top.
                y1 += griglia.ColumnHeadersHeight
                For x2 = 0 To griglia.RowCount - 1
                    OffsetColonne = 0
                    For z1 As Short = 0 To griglia.ColumnCount - 1
                        If griglia.Columns(z1).Visible Then
                            myRect = New RectangleF(offset_x + griglia.Location.X * z + OffsetColonne, offset_y + griglia.Location.Y * z + y1, griglia.Columns(z1).Width * z, griglia.ColumnHeadersHeight)
                            myRectg = New Rectangle(myRect.X, myRect.Y, myRect.Width, myRect.Height)
                            mystringFormat.Alignment = StringAlignment.Near
                            If griglia.Columns(z1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then mystringFormat.Alignment = StringAlignment.Center
                            If griglia.Columns(z1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then mystringFormat.Alignment = StringAlignment.Far
                            mystringFormat.LineAlignment = StringAlignment.Center
                            myfont = griglia.DefaultCellStyle.Font
                            e.Graphics.DrawRectangle(Pens.Black, myRectg)
                            ' Every grid row is printed, including rows scrolled out of view on
                            ' screen. Each cell value passes through NullotoVuoto before drawing.
                            e.Graphics.DrawString(NullotoVuoto(griglia.Item(z1, x2).Value), myfont, Brushes.Black, myRect, mystringFormat)
                            OffsetColonne += griglia.Columns(z1).Width * z

                        End If
                    Next

                    ' Each data row advances by the header height rather than the row's own
                    ' height, so all rows keep the same pitch.
                    y1 += griglia.ColumnHeadersHeight
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Maps a ContentAlignment value to a StringAlignment number by its column: the left values 1,
    ''' 16 and 256 give 0 (Near), the centre values 2, 32 and 512 give 1 (Center), and the right
    ''' values 4, 64 and 1024 give 2 (Far). Any other input keeps the function's default return of
    ''' 0. Example: MiddleRight is 64, so the result is 2.
    ''' </summary>
    Public Function Alignment(ByVal myTextAlign As Short) As Short
        Select Case myTextAlign
            Case 1, 16, 256
                Alignment = 0
            Case 2, 32, 512
                Alignment = 1
            Case 4, 64, 1024
                Alignment = 2
        End Select
    End Function
    ''' <summary>
    ''' Same mapping by row: the top values 1, 2 and 4 give 0 (Near), the middle values 16, 32 and
    ''' 64 give 1 (Center), and the bottom values 256, 512 and 1024 give 2 (Far). Unmatched input
    ''' returns 0. Example: BottomLeft is 256, which gives 2, so text sits at the bottom.
    ''' </summary>
    Public Function lineAlignment(ByVal myTextAlign As Short) As Short

        Select Case myTextAlign
            Case 1, 2, 4
                lineAlignment = 0
            Case 16, 32, 64
                lineAlignment = 1
            Case 256, 512, 1024
                lineAlignment = 2
        End Select
    End Function

    ''' <summary>
    ''' Draws the text at the position stored in Dammi(riga), converting millimetres to points, in
    ''' Courier New at size car; entries with car 0 or 1 are skipped. Example: x 20, y 35 and car 10
    ''' give 10-point text with its top-left corner at about 56.7, 99.2.
    ''' </summary>
    Public Sub StampaPrn(ByVal e As System.Drawing.Printing.PrintPageEventArgs, Mytesto As String, riga As Integer)
        ' 1 mm  = 2.8346457 punti
        ' 1 cm  = 2.8346457 punti * 10 = 28.346457 punti
        ' 1 in  = 28.346457 * 2.54 punti = 72 punti

        Dim myRect As PointF
        Dim mystringFormat As StringFormat
        mystringFormat = New StringFormat()
        If Dammi(riga).car > 1 Then
            myRect = New PointF(Dammi(riga).x * FattorePointMillimeter, Dammi(riga).y * FattorePointMillimeter)
            mystringFormat.Alignment = StringAlignment.Near
            Dim myFont3 As Font = New System.Drawing.Font("Courier New", Dammi(riga).car, FontStyle.Regular)
            e.Graphics.DrawString(Mytesto, myFont3, Brushes.Black, myRect, mystringFormat)
        End If
    End Sub
    ''' <summary>
    ''' Like StampaPrn but with Far alignment, so the text ends at the stored x instead of starting
    ''' there. Numbers printed this way all finish on the same millimetre mark.
    ''' </summary>
    Public Sub StampaPrnG(ByVal e As System.Drawing.Printing.PrintPageEventArgs, Mytesto As String, riga As Integer)
        ' 1 mm  = 2.8346457 punti
        ' 1 cm  = 2.8346457 punti * 10 = 28.346457 punti
        ' 1 in  = 28.346457 * 2.54 punti = 72 punti

        Dim myRect As PointF
        Dim mystringFormat As StringFormat
        mystringFormat = New StringFormat()
        If Dammi(riga).car > 1 Then
            mystringFormat.Alignment = StringAlignment.Far
            Dim myFont3 As Font = New System.Drawing.Font("Courier New", Dammi(riga).car, FontStyle.Regular)
            Dim myDimesioni As New SizeF
            myDimesioni = e.Graphics.MeasureString(Mytesto, myFont3)
            myRect = New PointF(Dammi(riga).x * FattorePointMillimeter, Dammi(riga).y * FattorePointMillimeter)
            e.Graphics.DrawString(Mytesto, myFont3, Brushes.Black, myRect, mystringFormat)
        End If
    End Sub
    ''' <summary>
    ''' Right-aligns Mytesto so that it ends at x with its top at y, in the caller's font and brush.
    ''' y is ByVal, so nothing is handed back for the next line.
    ''' </summary>
    Public Sub Giustprn(ByVal e As PrintPageEventArgs, Mytesto As String, myfont As Font, brush As Brush, ByVal x As Single, ByVal y As Single)

        Dim myRect As PointF
        Dim mystringFormat As StringFormat
        mystringFormat = New StringFormat()
        mystringFormat.Alignment = StringAlignment.Far

        Dim myDimesioni As New SizeF
        myDimesioni = e.Graphics.MeasureString(Mytesto, myfont)
        myRect = New PointF(x, y)

        e.Graphics.DrawString(Mytesto, myfont, brush, myRect, mystringFormat)


    End Sub
    ''' <summary>
    ''' Draws Mytesto at x, y with the chosen horizontal alignment: with Near, the default, x is the
    ''' left edge; with Far, x is the right edge. A Nothing text draws nothing. Although y is ByRef
    ''' it is not advanced here; AllineaPrnCR is the variant that moves y below the text.
    ''' </summary>
    Public Sub AllineaPrn(ByVal e As PrintPageEventArgs, Mytesto As String, myfont As Font, brush As Brush, ByVal x As Single, ByRef y As Single, Optional stringAlignment As StringAlignment = StringAlignment.Near)

        ' stampa un testo con una linea cr lf a sinistra e aggiorna la y  riferimento 
        If IsNothing(Mytesto) Then Exit Sub
        Dim myRect As PointF
        Dim mystringFormat As StringFormat
        mystringFormat = New StringFormat()
        mystringFormat.Alignment = stringAlignment

        Dim myDimesioni As New SizeF
        myDimesioni = e.Graphics.MeasureString(Mytesto, myfont)
        myRect = New PointF(x, y)


        e.Graphics.DrawString(Mytesto, myfont, brush, myRect, mystringFormat)

    End Sub

    ''' <summary>
    ''' Draws Mytesto left-aligned at x, y, then moves y down by the measured height so the next
    ''' call prints on the following line. Example: a measured height of 14.5 takes y from 100 to
    ''' 114.5. Text with embedded line breaks is measured whole, so y skips all of its lines.
    ''' </summary>
    Public Sub AllineaPrnCR(ByVal e As PrintPageEventArgs, Mytesto As String, myfont As Font, brush As Brush, ByVal x As Single, ByRef y As Single)

        ' stampa un testo con una linea cr lf a sinistra e aggiorna la y  riferimento 

        Dim myRect As PointF
        Dim mystringFormat As StringFormat
        mystringFormat = New StringFormat()
        mystringFormat.Alignment = StringAlignment.Near


        Dim myDimesioni As New SizeF
        myDimesioni = e.Graphics.MeasureString(Mytesto, myfont)
        myRect = New PointF(x, y)


        e.Graphics.DrawString(Mytesto, myfont, brush, myRect, mystringFormat)

        y = y + myDimesioni.Height

    End Sub


    ''' <summary>
    ''' Prints a paragraph wrapped between x and Fine, then advances y by the wrapped height. The
    ''' text is measured with the same width and StringFormat used for drawing, so the layout
    ''' rectangle is tall enough for every wrapped line. Allineamento 0, 1 and 2 mean left, centred
    ''' and right; any other value keeps the default Near.
    ''' </summary>
    Public Sub AllineaPrnPar(ByVal e As PrintPageEventArgs, Mytesto As String,
                             myfont As Font,
                             brush As Brush, ByVal x As Single,
                             ByRef y As Single,
                             Fine As Single,
                             Optional Allineamento As Short = 0)
        Dim myRect As PointF
        Dim mystringFormat As StringFormat
        mystringFormat = New StringFormat()
        Select Case Allineamento
            Case 0
                mystringFormat.Alignment = StringAlignment.Near
            Case 1
                mystringFormat.Alignment = StringAlignment.Center
            Case 2
                mystringFormat.Alignment = StringAlignment.Far

        End Select


        Dim myDimesioni As New SizeF
        ' Example: x 20 and Fine 190 give a 170-unit column. Three wrapped lines of height 15 make
        ' the rectangle 45 high, and y moves on by 45.
        myDimesioni = e.Graphics.MeasureString(Mytesto, myfont, Fine - x, mystringFormat)
        myRect = New PointF(x, y)
        e.Graphics.DrawString(Mytesto, myfont, brush, New RectangleF(x, y, Fine - x, myDimesioni.Height), mystringFormat)

        y = y + myDimesioni.Height

    End Sub

    ''' <summary>
    ''' Prints a landscape copy of the active window. Alt+Print Screen puts the window image on the
    ''' clipboard, the image is saved as schermata.bmp in the assets folder, and
    ''' PrintDocument1_PrintPage reads it back from that same path. If the clipboard holds no bitmap
    ''' after the keystroke, nothing is saved or printed.
    ''' </summary>
    Public Sub StampaSchermo()
        Dim pd As New System.Drawing.Printing.PrintDocument()
        SendKeys.SendWait("%{PRTSC}")
        Dim data As IDataObject = Clipboard.GetDataObject()
        Dim bm As Bitmap = CType(data.GetData(DataFormats.Bitmap), Bitmap)
        If bm Is Nothing Then Exit Sub
        ' The file is overwritten on each call and is the only link to the page handler, which
        ' reloads it from the same path.
        bm.Save(My.Application.Info.DirectoryPath & "\assets\schermata.bmp")
        AddHandler pd.PrintPage, AddressOf PrintDocument1_PrintPage
        ' Print starts the job at once with no print dialog, using the default page settings with
        ' landscape forced.
        pd.DefaultPageSettings.Landscape = True
        pd.Print()
    End Sub
    ''' <summary>
    ''' Stretches the saved screenshot across the page, leaving 50 units off the right and bottom
    ''' edges, and ends the job after one page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim myImage As Image
        myImage = Image.FromFile(My.Application.Info.DirectoryPath & "\assets\schermata.bmp")
        Dim p As New Point(0, 0)

        ev.Graphics.DrawImage(myImage, New RectangleF(0, 0, ev.PageBounds.Width - 50, ev.PageBounds.Height - 50))
        ' Image.FromFile keeps the file locked until the image is disposed. Disposing here lets
        ' the next StampaSchermo call overwrite the same bitmap.
        myImage.Dispose()
        ev.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Outlines a rounded rectangle as one closed path, going clockwise from the top edge; each
    ''' corner arc is rectArcoWidth by rectArcoHeight, 25 by default. Straight edges run between
    ''' corner midpoints, and because every line and arc belongs to the same figure, the path joins
    ''' each segment's end to the next one's start. Example: posX 0, width 100 and arc 25 give a top
    ''' edge from 12 to 88, because Convert.ToInt32(12.5) rounds half to even; the top-right arc box
    ''' begins at x 75.
    ''' </summary>
    Public Sub RettangoloArrotondato(ByVal e As PrintPageEventArgs,
                                     posX As Int32,
                                     posY As Int32,
                                     rectLatoW As Int32,
                                     rectLatoH As Int32,
                                     Optional rectArcoWidth As Int32 = 25,
                                     Optional rectArcoHeight As Int32 = 25)
        Dim rectPath As New GraphicsPath()
        rectPath.StartFigure()

        With rectPath
            ' DRAW CENTER LINES (clockwise, starting from top)
            .AddLine(posX + Convert.ToInt32(rectArcoWidth / 2), posY, posX + rectLatoW - Convert.ToInt32(rectArcoWidth / 2), posY)
            ' Angles are in degrees, clockwise from the positive x axis: -90 to 0 is the top-right
            ' quarter, 0 to 90 bottom-right, 90 to 180 bottom-left and 180 to 270 top-left.
            .AddArc(posX + rectLatoW - rectArcoWidth, posY, rectArcoWidth, rectArcoHeight, -90, 90)
            .AddLine(posX + rectLatoW, posY + Convert.ToInt32(rectArcoHeight / 2), posX + rectLatoW, posY + rectLatoH - Convert.ToInt32(rectArcoHeight / 2))
            .AddArc(posX + rectLatoW - rectArcoWidth, posY + rectLatoH - rectArcoHeight, rectArcoWidth, rectArcoHeight, 0, 90)
            .AddLine(posX + rectLatoW - Convert.ToInt32(rectArcoWidth / 2), posY + rectLatoH, posX + Convert.ToInt32(rectArcoWidth / 2), posY + rectLatoH)
            .AddArc(posX, posY + rectLatoH - rectArcoHeight, rectArcoWidth, rectArcoHeight, 90, 90)
            .AddLine(posX, posY + rectLatoH - Convert.ToInt32(rectArcoHeight / 2), posX, posY + Convert.ToInt32(rectArcoHeight / 2))
            .AddArc(posX, posY, rectArcoWidth, rectArcoHeight, 180, 90) ' corner top left
            .CloseFigure()

            With e.Graphics
                ' The antialias mode stays set on the page Graphics, so later drawing on the same
                ' page is smoothed too.
                .SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

                ' SOLO LINEE
                .DrawPath(New Pen(Brushes.Black, 1), rectPath)

                ' SOLO RIPORTO IL RETTANGOLO, NELLA FUNZIONE CORRESPONDENTE SI POSSONO GESTIRE SFONDI E COLORI
            End With
        End With
    End Sub
    ''' <summary>
    ''' Draws a bordered box with a small regular Arial label in its top-left corner and a larger
    ''' bold value placed by the two value alignments, bottom-right by default. Both strings use the
    ''' box as their layout rectangle. Font sizes default to 5 and 7 points.
    ''' </summary>
    Public Sub RettangoloEtichettaValore(ByVal e As PrintPageEventArgs,
                                         Etichetta As String,
                                         Valore As String, x1 As Single,
                                         y1 As Single, w1 As Single,
                                         h1 As Single,
                                         Optional myfontsizeEtichetta As Integer = 5,
                                         Optional myfontsizeValore As Integer = 7,
                                         Optional myfmtAlignmentvalore As StringAlignment = StringAlignment.Far,
                                         Optional myfmtLineAlignmentvalore As StringAlignment = StringAlignment.Far)
        ' inizializzando il rettangolo si inizializza anche il valore.

        Dim xs As Single = 0 * FattorePointMillimeter
        Dim fontEtichetta As Font = New Font("arial", myfontsizeEtichetta)
        Dim fontValore As Font = New Font("arial", myfontsizeValore, FontStyle.Bold)
        Dim fmt As New StringFormat()
        fmt.Alignment = StringAlignment.Near
        Dim fmtValore As New StringFormat()
        fmtValore.Alignment = myfmtAlignmentvalore
        fmtValore.LineAlignment = myfmtLineAlignmentvalore
        Dim MyRectangle As Rectangle
        ' The border uses an integer Rectangle, so the Single coordinates are rounded to whole
        ' units, while the text uses the unrounded RectangleF. Since xs is 0, that RectangleF
        ' equals the given box.
        MyRectangle = New Rectangle(x1, y1, w1, h1)
        Dim RectangleF As RectangleF
        RectangleF = New RectangleF(x1 + xs, y1 + xs, w1 - xs, h1 - xs)
        e.Graphics.DrawString(Etichetta, fontEtichetta, Brushes.Black, RectangleF, fmt)
        e.Graphics.DrawString(Valore, fontValore, Brushes.Black, RectangleF, fmtValore)
        Dim myPen As Pen = New Pen(Brushes.Black)
        ' A 0.1 pen keeps the border a hairline.
        myPen.Width = 0.1
        e.Graphics.DrawRectangle(myPen, MyRectangle)

    End Sub

    ''' <summary>
    ''' Reads a layout file in which each line holds semicolon-separated fields, the first being a
    ''' numeric code, and draws it in three passes so that boxes, lines and images lie under the
    ''' text. Pass one stores offsets and positioned entries into DammiX, DammiY and Dammi. Pass two
    ''' draws lines (990, 991), rectangles (992) and images (99). Pass three draws free text (999)
    ''' and area text (998). If the file does not exist, neither the page nor Dammi is touched.
    ''' </summary>
    Public Sub StampaOggettiModulo(e As PrintPageEventArgs, nomefilemodulo As String)
        Dim MyTesto As String
        Dim myRect As PointF
        Dim mystringFormat As StringFormat = New StringFormat()
        Dim myfont As Font
        If File.Exists(nomefilemodulo) Then
            'compilo il file
            Dim righeModulo() As String
            righeModulo = File.ReadAllLines(nomefilemodulo)
            ' Offsets restart at 0, so a file without a code-5 line prints at its raw coordinates.
            DammiX = 0
            DammiY = 0
            For Each Riga As String In righeModulo          ' mando alla stampante i componenti con i codici della stampante
                If Trim(Riga) = "" Then Continue For        ' salto le righe vuote
                Dim mycampo() As String = Split(Riga, ";") ' spacchetto i campi separati da ; a seconda del tipo di riga
                ' Lines with fewer than five fields are ignored in this pass only.
                If UBound(mycampo) < 4 Then Continue For
                ' Code 5 sets the offset that shifts every entry read after it; entries read
                ' earlier keep the previous offset. The drawing passes below use the final offset
                ' for every line.
                If Val(mycampo(0)) = 5 Then
                    ' comando di setup devo considerare che dammiX e Y sono gli offset
                    ' che mi spostano i valori di posizionamento
                    DammiX = Val(mycampo(1))
                    DammiY = Val(mycampo(2))
                Else
                    ' Every other code becomes an index into Dammi, so codes above 1000 or below 0
                    ' raise an out-of-range error. Example: 12;30;40;9;abc with offsets 5 and 10
                    ' stores x 35, y 50 and car 9 in Dammi(12).
                    Dammi(Val(mycampo(0))).x = Val(mycampo(1)) + DammiX
                    Dammi(Val(mycampo(0))).y = Val(mycampo(2)) + DammiY
                    Dammi(Val(mycampo(0))).car = Val(mycampo(3))
                    Dammi(Val(mycampo(0))).testo = (mycampo(4))
                End If
            Next
            ' seconda passata, disegni quadro di blocco
            For Each Riga As String In righeModulo
                If Trim(Riga) = "" Then Continue For        ' salto le righe vuote
                Dim mycampo() As String = Split(Riga, ";") ' spacchetto i campi separati da ; a seconda del tipo di riga

                ' Code 990 draws a black horizontal rule at the given y, from the given x to a
                ' fixed 205 mm that gets no offset; field 3 is the pen width.
                If Val(mycampo(0)) = 990 Then
                    Dim MyPennas As Pen = New Pen(Color.Black, mycampo(3))
                    e.Graphics.DrawLine(MyPennas, (CSng(mycampo(1)) + DammiX) * FattorePointMillimeter, (CSng(mycampo(2)) + DammiY) * FattorePointMillimeter, 205 * FattorePointMillimeter, (CSng(mycampo(2)) + DammiY) * FattorePointMillimeter)
                End If
                ' Code 991 draws a gray line from (field 1, field 2) to (field 4, field 5). Any
                ' conversion or drawing error, such as a line too short to hold field 5, is
                ' swallowed and the line is skipped.
                If Val(mycampo(0)) = 991 Then
                    Dim MyPennas As Pen = New Pen(Color.Gray, mycampo(3))
                    Try
                        e.Graphics.DrawLine(MyPennas, (CSng(mycampo(1)) + DammiX) * FattorePointMillimeter, (CSng(mycampo(2)) + DammiY) * FattorePointMillimeter, (CSng(mycampo(4)) + DammiX) * FattorePointMillimeter, (CSng(mycampo(5)) + DammiY) * FattorePointMillimeter)
                    Catch ex As Exception

                    End Try

                End If
                ' Code 992 covers the box from (field 1, field 2) to (field 4, field 5). The
                ' offsets cancel out of width and height, so they only move the corner. Example:
                ' 992;10;20;0.5;110;60 with DammiX 5 starts at 15 mm (about 42.5 points) and is
                ' 100 mm (about 283.5 points) wide.
                If Val(mycampo(0)) = 992 Then
                    ' gestisce rettangoli e filette di colore grigio se e' specificato
                    If mycampo.Length > 6 Then
                        ' A seventh field equal to 1 fills the box with a very light gray instead
                        ' of outlining it; in every other case field 3 is the outline pen width.
                        If Val(mycampo(6)) = 1 Then
                            Dim _coloreRect As System.Drawing.Color =
                    System.Drawing.Color.FromArgb(240, 240, 240)
                            Dim _brushColorRect As New System.Drawing.SolidBrush(_coloreRect)
                            e.Graphics.FillRectangle(_brushColorRect, New Rectangle((CSng(mycampo(1)) + DammiX) * FattorePointMillimeter, (CSng(mycampo(2)) + DammiY) * FattorePointMillimeter, (CSng(mycampo(4)) + DammiX - CSng(mycampo(1)) - DammiX) * FattorePointMillimeter, (CSng(mycampo(5)) + DammiY - CSng(mycampo(2)) - DammiY) * FattorePointMillimeter))
                        Else
                            e.Graphics.DrawRectangle(New Pen(Brushes.Black, mycampo(3)), New Rectangle((CSng(mycampo(1)) + DammiX) * FattorePointMillimeter, (CSng(mycampo(2)) + DammiY) * FattorePointMillimeter, (CSng(mycampo(4)) + DammiX - CSng(mycampo(1)) - DammiX) * FattorePointMillimeter, (CSng(mycampo(5)) + DammiY - CSng(mycampo(2)) - DammiY) * FattorePointMillimeter))
                        End If
                    Else
                        e.Graphics.DrawRectangle(New Pen(Brushes.Black, mycampo(3)), New Rectangle((CSng(mycampo(1)) + DammiX) * FattorePointMillimeter, (CSng(mycampo(2)) + DammiY) * FattorePointMillimeter, (CSng(mycampo(4)) + DammiX - CSng(mycampo(1)) - DammiX) * FattorePointMillimeter, (CSng(mycampo(5)) + DammiY - CSng(mycampo(2)) - DammiY) * FattorePointMillimeter))
                    End If
                End If
                If Val(mycampo(0)) = 99 Then
                    ' disegna una immagine nella stampante procedendo nel seguente modo.
                    ' disegna una immagine nella peg e la stampa in PNG.
                    ' attenzione alta risoluzione.
                    ' alcuni file sono molto pesanti
                    ' devono essere PNG Monocromatici
                    ' molto piccoli ( effettivamente disegnand di piccola dimensione in rapporto
                    ' alle dimensioni del DPI della Stampante 4800
                    ' 99;x;y;Larghezza;altezza;Nomefile;
                    ' x,y,Larghezza,altezza,in mm
                    Dim a_sngX As Single = mycampo(1)
                    Dim a_sngY As Single = mycampo(2)
                    Dim a_sngLarg As Single = mycampo(3)
                    Dim a_sngHeight As Single = mycampo(4)
                    Dim a_strFileImmagine As String = mycampo(5).Trim()
                    Dim fullpathFile As String = My.Application.Info.DirectoryPath & "\assets\" & a_strFileImmagine
                    Dim fileImmagine As System.IO.FileInfo = New System.IO.FileInfo(fullpathFile)
                    ' Images are looked up in the assets folder next to the executable; a file
                    ' that does not exist is skipped without any message.
                    If (fileImmagine.Exists) Then
                        Dim MyImage As Image = Image.FromFile(fullpathFile)
                        ' A height of 0 keeps the image's aspect ratio. Example: a 40 mm width
                        ' with an 800×200 pixel image gives 40 × 200 / 800 = 10 mm.
                        If a_sngHeight = 0 Then
                            a_sngHeight = a_sngLarg * MyImage.Height / MyImage.Width
                        End If

                        Dim point1 As New Point((DammiX + a_sngX) * FattorePointMillimeter, (DammiY + a_sngY) * FattorePointMillimeter)
                        Dim rettangoloImmagine As New Rectangle((DammiX + a_sngX) * FattorePointMillimeter, (DammiY + a_sngY) * FattorePointMillimeter, a_sngLarg * FattorePointMillimeter, a_sngHeight * FattorePointMillimeter)
                        ' A width of 0 draws the image at its natural size from the top-left point
                        ' and ignores the height.
                        If a_sngLarg = 0 Then
                            e.Graphics.DrawImage(MyImage, point1)
                        Else
                            e.Graphics.DrawImage(MyImage, rettangoloImmagine)
                        End If
                        ' Disposing releases the file lock and the memory taken by Image.FromFile
                        ' before the next line is read.
                        MyImage.Dispose()
                    End If
                End If
            Next
            ' This pass has no blank-line check; an empty line splits into one empty field whose
            ' Val is 0, which matches neither code.
            For Each Riga As String In righeModulo
                Dim mycampo() As String = Split(Riga, ";") ' spacchetto i campi separati da ; a seconda del tipo di riga

                If Val(mycampo(0)) = 999 Then
                    ' stampa un testo allineato a sinistra
                    MyTesto = mycampo(4)
                    ' The field plus the offset, in millimetres, becomes the top-left corner of
                    ' the text; field 3 is the font size in points and field 4 the text.
                    myRect = New PointF(Val(mycampo(1) + DammiX) * FattorePointMillimeter, Val(mycampo(2) + DammiY) * FattorePointMillimeter)
                    mystringFormat.Alignment = StringAlignment.Near
                    myfont = New Font("Courier New", CSng(mycampo(3)), FontStyle.Regular)
                    e.Graphics.DrawString(MyTesto, myfont, Brushes.Black, myRect, mystringFormat)
                End If
                If Val(mycampo(0)) = 998 Then
                    'stampa un testo in una area cosiderandone le tre coordinate x y e p. x e y sono i codici che
                    ' di default iniziano il testo .p indica se il testo e allineato a sinistra oppure centrato oppure a destra , riquardate ando
                    ' a capo anche per piu' righe si riquarda se e andato a capo
                    Dim DammiArea As RectangleF


                    myRect = New PointF(Val(mycampo(1) + DammiX) * FattorePointMillimeter, Val(mycampo(2) + DammiY) * FattorePointMillimeter)
                    ' The area starts at (field 1, field 2) shifted by the offset, with width
                    ' field 4 minus field 1 and height field 5 minus field 2, and the text, taken
                    ' from field 7, wraps inside it. Example: 998;10;50;9;100;60;1;abc is a 90 by
                    ' 10 mm area with centred text.
                    DammiArea = New RectangleF(Val(mycampo(1) + DammiX) * FattorePointMillimeter, Val(mycampo(2) + DammiY) * FattorePointMillimeter, (CSng(mycampo(4)) - CSng(mycampo(1))) * FattorePointMillimeter, ((CSng(mycampo(5)) - CSng(mycampo(2)))) * FattorePointMillimeter)
                    ' Field 6 picks the alignment: 0 left, 1 centred, 2 right. Any other value
                    ' keeps whatever alignment the shared format was given for the previous text
                    ' line.
                    Select Case CSng(mycampo(6))
                        Case 0
                            mystringFormat.Alignment = StringAlignment.Near ' Sinistra
                        Case 1
                            mystringFormat.Alignment = StringAlignment.Center ' Centrato
                        Case 2
                            mystringFormat.Alignment = StringAlignment.Far    ' Destra
                    End Select
                    myfont = New Font("Courier New", CSng(mycampo(3)), FontStyle.Regular)

                    e.Graphics.DrawString(mycampo(7), myfont, Brushes.Black, DammiArea, mystringFormat)
                End If
            Next

        End If

    End Sub
    ''' <summary>
    ''' PDFsharp counterpart of StampaPrn, with the same Dammi entry and the same rule that car must
    ''' exceed 1. XGraphics on a PDF page measures in points, so the millimetre conversion lands
    ''' directly in page coordinates.
    ''' </summary>
    Public Sub XStampaPrn(ByVal e As XGraphics, Mytesto As String, riga As Integer)
        ' 1 mm  = 2.8346457 punti
        ' 1 cm  = 2.8346457 punti * 10 = 28.346457 punti
        ' 1 in  = 28.346457 * 2.54 punti = 72 punti

        Dim myRect As XPoint
        Dim mystringFormat As XStringFormat
        mystringFormat = New XStringFormat()
        If Dammi(riga).car > 1 Then
            myRect = New XPoint(Dammi(riga).x * FattorePointMillimeter, Dammi(riga).y * FattorePointMillimeter)
            mystringFormat.Alignment = XStringAlignment.Near
            Dim myFont3 As XFont = New XFont("Courier New", Dammi(riga).car, XFontStyleEx.Regular)
            e.DrawString(Mytesto, myFont3, XBrushes.Black, myRect, mystringFormat)
        End If
    End Sub
    ''' <summary>
    ''' PDF counterpart of AllineaPrn: draws left-aligned at x, y, returns at once on Nothing text,
    ''' and leaves y unchanged.
    ''' </summary>
    Public Sub xAllineaPrn(ByVal e As XGraphics, Mytesto As String, myfont As XFont, brush As XBrush, ByVal x As Single, ByRef y As Single)

        ' stampa un testo con una linea cr lf a sinistra e aggiorna la y  riferimento 
        If IsNothing(Mytesto) Then Exit Sub
        Dim myRect As XPoint
        Dim mystringFormat As XStringFormat
        mystringFormat = New XStringFormat()
        mystringFormat.Alignment = XStringAlignment.Near

        Dim myDimesioni As New XSize
        myDimesioni = e.MeasureString(Mytesto, myfont)
        myRect = New XPoint(x, y)


        e.DrawString(Mytesto, myfont, brush, myRect, mystringFormat)

    End Sub
    ''' <summary>
    ''' Draws a left-aligned PDF line at x, y, then moves y down by the measured height so that
    ''' successive calls stack their lines.
    ''' </summary>
    Public Sub xAllineaPrnCR(ByVal e As XGraphics, Mytesto As String, myfont As XFont, brush As XBrush, ByVal x As Single, ByRef y As Single)

        ' stampa un testo con una linea cr lf a sinistra e aggiorna la y  riferimento 

        Dim myRect As XPoint
        Dim mystringFormat As XStringFormat
        mystringFormat = New XStringFormat()
        mystringFormat.Alignment = XStringAlignment.Near


        Dim myDimesioni As New XSize
        myDimesioni = e.MeasureString(Mytesto, myfont)
        myRect = New XPoint(x, y)

        e.DrawString(Mytesto, myfont, brush, myRect, mystringFormat)

        y = y + myDimesioni.Height

    End Sub
    ''' <summary>
    ''' Draws a paragraph wrapped to the width Fine - x with the XTextFormatter, then advances y by
    ''' the height of the wrapped text. That height comes from GetTextHeight, which measures, in
    ''' points and at the same width, with a GDI+ font of the same family and size. Example: x 40
    ''' and Fine 300 wrap the text in 260 points; a result of 36 moves y from 100 to 136.
    ''' </summary>
    Public Sub xAllineaPrnPar(ByVal e As PdfSharp.Drawing.XGraphics,
                              tf As PdfSharp.Drawing.Layout.XTextFormatter,
                              Mytesto As String,
                              myfont As XFont,
                              brush As XBrush,
                              ByVal x As Single,
                              ByRef y As Single,
                              Fine As Single,
                              Allineamento As Short)

        Dim myRect As XPoint
        Dim mystringFormat As XStringFormat
        mystringFormat = New XStringFormat()
        Select Case Allineamento
            Case 0
                mystringFormat.Alignment = XStringAlignment.Near
            Case 1
                mystringFormat.Alignment = XStringAlignment.Center
            Case 2
                mystringFormat.Alignment = XStringAlignment.Far

        End Select
        mystringFormat.LineAlignment = XLineAlignment.Near
        Dim myfontsystem As New Font(myfont.FontFamily.Name, myfont.Size)
        Dim vheight As Integer = GetTextHeight(e, Mytesto, myfontsystem, Fine - x)
        myRect = New XPoint(x, y)
        tf.DrawString(Mytesto, myfont, brush, New RectangleF(x, y, Fine - x, vheight))
        y = y + vheight

    End Sub
    ''' <summary>
    ''' PDF counterpart of StampaPrnG: the text ends at the stored x with its top at the stored y,
    ''' in Courier New at size car. Entries with car 0 or 1 are skipped.
    ''' </summary>
    Public Sub xStampaPrnG(ByVal e As XGraphics, Mytesto As String, riga As Integer)
        ' 1 mm  = 2.8346457 punti
        ' 1 cm  = 2.8346457 punti * 10 = 28.346457 punti
        ' 1 in  = 28.346457 * 2.54 punti = 72 punti

        Dim myRect As XPoint
        Dim mystringFormat As XStringFormat
        mystringFormat = New XStringFormat()
        If Dammi(riga).car > 1 Then
            mystringFormat.Alignment = XStringAlignment.Far
            mystringFormat.LineAlignment = XLineAlignment.Near
            Dim myFont3 As XFont
            Dim myFontGDI As New Font("Courier New", Dammi(riga).car, FontStyle.Regular)
            myFont3 = New XFont("Courier New", Dammi(riga).car, XFontStyleEx.Regular)
            Dim myDimesioni As Double = GetTextHeight(e, Mytesto, myFontGDI, e.PageSize.Width)
            myRect = New XPoint(Dammi(riga).x * FattorePointMillimeter, Dammi(riga).y * FattorePointMillimeter)
            e.DrawString(Mytesto, myFont3, Brushes.Black, myRect, mystringFormat)
        End If
    End Sub

    ''' <summary>
    ''' Right-aligns Mytesto on a PDF page so that it ends at x; y is ByVal and is not advanced.
    ''' </summary>
    Public Sub xGiustprn(ByVal e As XGraphics, Mytesto As String, myfont As XFont, brush As XBrush, ByVal x As Single, ByVal y As Single)

        Dim myRect As XPoint
        Dim mystringFormat As XStringFormat
        mystringFormat = New XStringFormat()
        mystringFormat.Alignment = XStringAlignment.Far

        Dim myDimesioni As New XSize
        myDimesioni = e.MeasureString(Mytesto, myfont)
        myRect = New XPoint(x, y)

        e.DrawString(Mytesto, myfont, brush, myRect, mystringFormat)


    End Sub
    ''' <summary>
    ''' Measures how tall text becomes when wrapped at rectWidth points. A throw-away GDI+ bitmap
    ''' serves only to obtain a Graphics whose unit is then set to points. The bitmap is rectWidth
    ''' pixels square, so rectWidth must be at least 1, and large widths cost memory. Example: a
    ''' 260-point width creates a 260×260 bitmap.
    ''' </summary>
    Public Function GetTextHeight(ByVal gfx As XGraphics,
                                  ByVal text As String,
                                  ByVal myfont As Font,
                                  ByVal rectWidth As Double) As Double

        Dim formattedString = New Bitmap(CInt(rectWidth), CInt(rectWidth))
        Dim formattedStringG = Graphics.FromImage(formattedString)
        formattedStringG.PageUnit = GraphicsUnit.Point
        Dim ret As Double

        Dim measureRect = formattedStringG.MeasureString(text, myfont, rectWidth)

        ret = measureRect.Height
        ' Both GDI+ objects are disposed before returning, so repeated calls do not leave bitmaps
        ' behind.
        formattedStringG.Dispose()
        formattedString.Dispose()
        Return ret
    End Function
    ''' <summary>
    ''' Exports every row of the grid to a new PDF, one row per loop pass. Each page starts with a
    ''' boxed title carrying the page number, then the visible column headers on light gray, then
    ''' rows until y passes the page height minus 100. The file goes to a pdfmeg folder under My
    ''' Documents, named by adessorovescio() and replacing any file of that name, and is then opened
    ''' through Process.Start.
    ''' </summary>
    Public Sub grigliatopdf(titolo As String, griglia As DataGridView)
        Dim xmax As Short
        Dim nriga As Short
        ' Starts at -1 because it is incremented before each row is printed.
        nriga = -1
        xmax = 0
        Dim myRect As RectangleF
        Dim myRectg As Rectangle
        Dim myDimesioni As XSize

        Dim nuovapagina As Boolean = True

        Dim offseto As Integer = 10
        Dim offsetvm As Integer = 10

        Dim doc As New PdfSharp.Pdf.PdfDocument

        doc.Info.Title = "Documento"

        Dim mystringFormat As XStringFormat

        Dim p As PdfSharp.Pdf.PdfPage
        Dim g As PdfSharp.Drawing.XGraphics
        Dim tf As PdfSharp.Drawing.Layout.XTextFormatter
        ' stampa le intestazioni delle colonne
        Dim myFont As XFont = New XFont(griglia.DefaultCellStyle.Font.Name, griglia.DefaultCellStyle.Font.Size)
        Dim x As Short
        Dim y As Short
        ' Height of the text box inside each cell: font height plus 1 point. Cell borders use the
        ' grid row's own height instead.
        Dim rigaHeight As Short = myFont.Height + 1


        y = offsetvm

        Dim paddingrighe As Integer = 3

        Dim punto As New Point(0, 0)
        Dim mytesto As String = ""
        x = offseto
        myRect = New RectangleF()
        myRectg = New Rectangle()
        Dim z As Short
        mystringFormat = New XStringFormat()
        mystringFormat.Alignment = XStringAlignment.Near

        ' Each pass prints one row. When the end of a pass sets the new-page flag, the next pass
        ' opens a page and repeats the title and headers before printing its row.
        Do While True
            ' salto di pagina
            If nuovapagina Then
                p = doc.AddPage
                g = XGraphics.FromPdfPage(p)
                tf = New PdfSharp.Drawing.Layout.XTextFormatter(g)
                ' intestazione.
                y = 20
                ' Counts pages and supplies the number shown in the title.
                xmax += 1
                mytesto = titolo & " - pag. " & xmax
                myFont = New XFont("Verdana", 10, XFontStyleEx.Regular)
                myDimesioni = g.MeasureString(mytesto, myFont)
                myRect = New RectangleF(offseto, y, p.Width - offseto * 2, myDimesioni.Height)
                myRectg = New Rectangle(myRect.X, myRect.Y, myRect.Width, myRect.Height)
                mystringFormat.Alignment = XStringAlignment.Near
                g.DrawRectangle(Pens.Black, myRectg)
                ' The title box spans the page width minus 10 on each side; y then moves past the
                ' title plus one row pitch, which leaves a gap.
                tf.DrawString(mytesto, myFont, Brushes.Black, myRect, mystringFormat)
                y += myDimesioni.Height
                y += rigaHeight
                myFont = New XFont(griglia.DefaultCellStyle.Font.Name, griglia.DefaultCellStyle.Font.Size, XFontStyleEx.Regular)
                x = offseto
                For z = 0 To griglia.ColumnCount - 1
                    If griglia.Columns(z).Visible Then
                        ' Text sits inside the cell with 3 points of padding on every side, so a
                        ' 100-wide column gives a 94-wide text box. Header cells take the height
                        ' of the grid's first row.
                        myRect = New RectangleF(x + paddingrighe, y + paddingrighe, griglia.Columns(z).Width - paddingrighe * 2, rigaHeight - paddingrighe * 2)
                        myRectg = New Rectangle(x, y, griglia.Columns(z).Width, griglia.Rows.Item(0).Height)
                        tf.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
                        ' Alignment precedence: a grid default of MiddleCenter centres the text,
                        ' then the column's own MiddleCenter or MiddleRight overrides it; anything
                        ' else stays left.
                        If griglia.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then

                            tf.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Center
                        End If
                        If griglia.Columns(z).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then

                            tf.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Center
                        End If
                        If griglia.Columns(z).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then

                            tf.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Right
                        End If

                        ' coloro l intestazione
                        Dim mycolore As PdfSharp.Drawing.XColor = PdfSharp.Drawing.XColor.FromName("lightgray")
                        Dim Mybrush As New PdfSharp.Drawing.XSolidBrush(mycolore)
                        g.DrawRectangle(Mybrush, myRectg)
                        g.DrawRectangle(Pens.Black, myRectg)
                        ' XTextFormatter accepts only the TopLeft format, so horizontal placement
                        ' comes from its Alignment property set above.
                        tf.DrawString(griglia.Columns(z).HeaderText.ToString, myFont, Brushes.Black, myRect, PdfSharp.Drawing.XStringFormats.TopLeft)
                        x += griglia.Columns(z).Width
                    End If
                Next
                'stampa le colonne

                y += griglia.Rows.Item(0).Height
            End If
            nuovapagina = False
            nriga += 1
            x = offseto

            ' riga di sgancio

            For z = 0 To griglia.ColumnCount - 1
                If griglia.Columns(z).Visible Then
                    myRect = New RectangleF(x + paddingrighe, y + paddingrighe, griglia.Columns(z).Width - paddingrighe * 2, rigaHeight - paddingrighe * 2)
                    ' The border uses this row's height in the grid while the text box uses
                    ' rigaHeight, so text in tall rows stays at the top.
                    myRectg = New Rectangle(x, y, griglia.Columns(z).Width, griglia.Rows.Item(nriga).Height)
                    tf.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Left
                    If griglia.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                        tf.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Center
                    End If
                    If griglia.Columns(z).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                        tf.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Center
                    End If
                    If griglia.Columns(z).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                        tf.Alignment = PdfSharp.Drawing.Layout.XParagraphAlignment.Right
                    End If
                    g.DrawRectangle(Pens.Black, myRectg)
                    tf.DrawString(NullotoVuoto(griglia.Item(z, nriga).Value), myFont, Brushes.Black, myRect, PdfSharp.Drawing.XStringFormats.TopLeft)

                    x += griglia.Columns(z).Width
                End If
            Next

            ' y advances by the grid row's height, which keeps the on-screen row heights in the
            ' PDF.
            y += griglia.Rows.Item(nriga).Height
            ' The loop ends right after the last row, so no empty page is added.
            If nriga = griglia.RowCount - 1 Then
                Exit Do
            End If
            ' caso fine pagina, vado a capo
            If y > p.Height - 100 Then
                nuovapagina = True
            End If

        Loop
        Dim mydirectory, mypdfname As String
        mydirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\pdfmeg"
        mypdfname = mydirectory & "\" & adessorovescio() & ".pdf"

        If Not Directory.Exists(mydirectory) Then
            Directory.CreateDirectory(mydirectory)
        End If

        ' Any file with the same name is deleted first, so Save writes a fresh document.
        If System.IO.File.Exists(mypdfname) Then
            File.Delete(mypdfname)
        End If
        doc.Save(mypdfname)
        System.Diagnostics.Process.Start(mypdfname)

    End Sub
End Module
