' Prints sheets of labels laid out in a grid. Each label can carry a barcode, description lines, a
' price, a struck-through price and a logo. The constructor loads the layout from a text file into
' a Parametri instance. StampaEtichette is then called from a PrintPage handler once per page.
' Progress across pages lives in my_id and in the Static locals riga and colonna. When the grid is
' full the method sets HasMorePages and returns, and the next call resumes at the same label;
' after the last label it resets that state so the instance can print another job.
Imports System.Drawing.Printing
Imports System.Drawing
Imports ZXing

Public Class EtichetteStampa


    ''' <summary>
    ''' Layout read by RiempiParametri. Margins and distances are kept as read and multiplied by
    ''' dimrect only when drawing, while the price, barcode and logo offsets are stored already
    ''' multiplied by dimrect. The nullable grid fields stay Nothing when no file was found.
    ''' </summary>
    Public Class Parametri
        Public Property MargineSx As Integer?
        Public Property MargineSup As Integer?
        Public Property NColonne As Integer?
        Public Property NRighe As Integer?
        Public Property DistanzaColonne As Integer?
        Public Property DistanzaRighe As Integer?
        Public Property Larghezza As Integer = 100
        Public Property Tipo As Integer = 1
        Public Property Riga1 As List(Of Integer)
        Public Property nrighedescrizione As Integer = 1
        Public Property Barcode_x As Integer = 0
        Public Property Barcode_y As Integer = 0
        Public Property Barcode_w As Integer = 0
        Public Property Barcode_h As Integer = 0
        Public Property Logo_x As Integer = 0
        Public Property Logo_y As Integer = 0
        Public Property Logo_w As Integer = 0
        Public Property Logo_h As Integer = 0
        Public Property x_prezzo As Integer = 0
        Public Property y_prezzo As Integer = 0
        Public Property d_prezzo As Integer = 0
        Public Property LarghettaEtichettaPreferenze As Integer = 0
        Public Property AltezzaEtichettaPreferenze As Integer = 0
        Public Property x_prezzoBarrato As Integer = 0
        Public Property y_prezzoBarrato As Integer = 0
        Public Property d_prezzoBarrato As Integer = 0
    End Class

    ''' <summary>
    ''' Data for one label: the code to encode as a barcode, the description lines, the price text
    ''' and the struck-through price text.
    ''' </summary>
    Public Class RigaEtichetta
        Property Codice As String
        Property Rigas As List(Of String)
        Property Prezzo As String
        Property PrezzoBarrato As String
    End Class

    Public _parametri As New Parametri
    ''' <summary>
    ''' Index into Lista of the next label to draw, carried from one PrintPage call to the next.
    ''' </summary>
    Public my_id As Integer = 0
    Public my_prog As Integer = 0

    Sub New(ByVal nomefile As String)
        RiempiParametri(nomefile)
    End Sub


    ''' <summary>
    ''' Draws labels from my_id onward into the cells of the current page. IniziaRiga and
    ''' iniziacolonna pick the first cell only at the start of a job. Later pages always start at
    ''' row 1, column 1.
    ''' </summary>
    Public Sub StampaEtichette(ByVal Lista As List(Of RigaEtichetta), ByVal e As PrintPageEventArgs, IniziaRiga As Integer, iniziacolonna As Integer, Optional ByVal TipoEAN13 As Boolean = True)
        Dim txt As String
        Dim sFormato As New StringFormat
        ' Static locals keep their value between calls on this instance, which is how the grid
        ' position survives page breaks. -1 marks "not started".
        Static riga = IniziaRiga
        Static colonna = iniziacolonna - 1
        Dim MyFont As Font, dimrect As Single


        ' 72/25.4, points per millimetre, since PageUnit is set to Point below.
        dimrect = 2.834645572662354
        If riga = -1 Then riga = IniziaRiga
        If colonna = -1 Then colonna = iniziacolonna - 1

        ' With zero rows or columns no label ever gets a valid cell. Without the file they are unset.
        If _parametri.NColonne.GetValueOrDefault = 0 Or _parametri.NRighe.GetValueOrDefault = 0 Then
            MsgBox("Parametri etichetta errati", MsgBoxStyle.Exclamation)

            Exit Sub
        End If

        ' Cells fill left to right, then top to bottom. With NColonne=3, NRighe=2 and a start at
        ' 1,1, items 0..5 take rows 1 and 2. Item 6 pushes riga to 3, so the page ends there.
        For x As Integer = my_id To Lista.Count - 1
            my_prog = my_prog + 1
            colonna = colonna + 1
            If colonna > _parametri.NColonne Then
                colonna = 1
                riga = riga + 1
                If riga > _parametri.NRighe Then
                    riga = 1
                    colonna = 0


                    e.HasMorePages = True
                    ' The label that did not fit is not drawn here. Saving its index makes the
                    ' next call draw it first, at row 1, column 1, since colonna was set to 0.
                    my_id = x
                    Exit Sub
                End If
            End If

            e.Graphics.PageUnit = GraphicsUnit.Point

            Dim bc As New Barcodes.Barcode128(Barcodes.Barcode128.BCEncoding.Code128C, False)
            bc.BarWidth = 1
            bc.ShowString = False
            ' Cell origin in points, e.g. MargineSx=5, DistanzaColonne=70, colonna=2 gives
            ' (5+70)*2.8346, about 213. x_col and y_col move down as content is stacked, while
            ' b_col and b_riga stay at the cell origin for the price and the logo.
            Dim x_col As Integer = CInt(((_parametri.MargineSx + ((colonna - 1) * _parametri.DistanzaColonne)) * dimrect))
            Dim y_col As Integer = CInt(((_parametri.MargineSup + ((riga - 1) * _parametri.DistanzaRighe)) * dimrect))
            Dim b_col As Integer = CInt(((_parametri.MargineSx + ((colonna - 1) * _parametri.DistanzaColonne)) * dimrect))
            Dim b_riga As Integer = CInt(((_parametri.MargineSup + ((riga - 1) * _parametri.DistanzaRighe)) * dimrect))
            ' The price offsets were multiplied by dimrect when read, so they are added directly
            ' to the cell origin.
            Dim x_prezzo As Integer = b_col + _parametri.x_prezzo
            Dim y_prezzo As Integer = b_riga + _parametri.y_prezzo
            Dim x_prezzoBarrato As Integer = b_col + _parametri.x_prezzoBarrato
            Dim y_prezzoBarrato As Integer = b_riga + _parametri.y_prezzoBarrato


            ' Any nonzero width enables the barcode block; a width of 0 skips it, and descriptions
            ' start at the top of the cell.
            If _parametri.Larghezza Then
                Dim ysave As Integer = y_col
                Dim ysaveprezzo As Integer = 0
                If TipoEAN13 Then
                    ' In EAN-13 mode a code is drawn only when its last digit matches CheckBar.
                    ' Otherwise nothing is drawn and y_col does not move. 13-character codes get
                    ' an EAN-13 image; other lengths fall back to Code 128C.
                    If Lista(x).Codice.ToString <> "" AndAlso Right(Lista(x).Codice, 1) = mylibreria.CheckBar(Lista(x).Codice) Then

                        If Lista(x).Codice.ToString.Length = 13 Then
                            Using imgEan As Image = mylibreria.Barcodeean13(Lista(x).Codice)
                            If Not IsNothing(imgEan) Then

                                ' The EAN-13 image is stretched to Larghezza points wide and 20
                                ' points high, matching the 20 added to y_col below.
                                e.Graphics.DrawImage(imgEan, x_col, y_col, _parametri.Larghezza, 20)
                            End If
                            End Using
                            y_col = y_col + 20
                        Else

                            If Not IsNothing(bc.DrawBarCode(Lista(x).Codice)) Then


                                e.Graphics.DrawImage(bc.DrawBarCode(Lista(x).Codice), x_col, y_col)

                                ' The text starts one millimetre above the bottom of the Code 128
                                ' image.
                                y_col = y_col + (bc.DrawBarCode(Lista(x).Codice).Height - (1 * dimrect))

                            End If
                        End If

                    End If
                Else


                    e.Graphics.DrawImage(bc.DrawBarCode(Lista(x).Codice), x_col, y_col)

                    y_col = y_col + (bc.DrawBarCode(Lista(x).Codice).Height - (1 * dimrect))
                End If

                If 0 And Lista(x).Codice <> "" Then
                    Dim barcodewriter As New ZXing.BarcodeWriter()
                    barcodewriter.Format = BarcodeFormat.QR_CODE
                    Dim barcodeGenerator As IBarcodeWriter
                    barcodeGenerator = barcodewriter

                    Dim bitmapImage = barcodeGenerator.Write(Lista(x).Codice.ToString)
                    Dim bitmapImageResized = New Bitmap(bitmapImage, New Size(50, 50))

                    e.Graphics.DrawImage(bitmapImageResized, x_col + _parametri.Larghezza + 30, ysave - 5)


                End If

            End If

            ' Riga1(ix) is the font size for description line ix, and 0 hides that line. A line
            ' without a size in the file (Riga1 holds at most 10) is hidden too.
            For ix As Integer = 0 To Lista(x).Rigas.Count - 1
                If ix < _parametri.Riga1.Count AndAlso _parametri.Riga1(ix) > 0 Then
                    txt = Lista(x).Rigas(ix).ToString

                    sFormato = New StringFormat(StringFormatFlags.LineLimit)
                    sFormato.Alignment = StringAlignment.Near
                    MyFont = New Font("Arial", _parametri.Riga1(ix), FontStyle.Regular)

                    ' Upper bound on the description height: the height of one line of text times
                    ' nrighedescrizione.
                    Dim hrighe As Single = e.Graphics.MeasureString("A", MyFont, 1000).Height() * _parametri.nrighedescrizione

                    ' The actual wrapped height within the column width less 5 mm. Taking the
                    ' smaller value keeps short text compact and clips long text. For example, a
                    ' line height of 12 with nrighedescrizione=2 gives a cap of 24, so text
                    ' wrapping to 36 is cut to 24, and y_col advances 24.
                    Dim hriga As Single = e.Graphics.MeasureString(txt, MyFont, CInt((_parametri.DistanzaColonne - 5) * dimrect)).Height
                    If hriga < hrighe Then hrighe = hriga


                    e.Graphics.DrawString(txt, MyFont, System.Drawing.Brushes.Black, New Rectangle(x_col, y_col, CInt((_parametri.DistanzaColonne - 5) * dimrect), CInt(hrighe)))
                    MyFont.Dispose()
                    y_col = CInt(y_col + hrighe)
                End If
            Next

            txt = Lista(x).Prezzo
            sFormato = New StringFormat(StringFormatFlags.LineLimit)
            sFormato.Alignment = StringAlignment.Far

            ' A font size of 0 or 1 turns the price off. The rectangle ends at x_prezzo, so the
            ' text grows leftward from that point.
            If _parametri.d_prezzo > 1 Then

                MyFont = New Font("Arial", _parametri.d_prezzo, FontStyle.Bold)
                Dim w_prezzo As Single = e.Graphics.MeasureString(txt, MyFont, 1000).Width
                Dim hp_prezzo As Single = e.Graphics.MeasureString(txt, MyFont, 1000).Height
                Dim r As New RectangleF(x_prezzo - w_prezzo, y_prezzo, w_prezzo, hp_prezzo)

                Dim rect As New Rectangle(x_prezzo - w_prezzo, y_prezzo, w_prezzo, hp_prezzo)


                ' Blanks the area first so the price stays readable where it overlaps the barcode
                ' or the descriptions.
                e.Graphics.FillRectangle(Brushes.White, rect)
                e.Graphics.DrawString(txt, MyFont, System.Drawing.Brushes.Black, r, sFormato)
                MyFont.Dispose()

            End If

            txt = Lista(x).PrezzoBarrato
            sFormato = New StringFormat(StringFormatFlags.LineLimit)
            sFormato.Alignment = StringAlignment.Far

            ' Drawn only when a size above 1 is set and the label has a struck-through price.
            If _parametri.d_prezzoBarrato > 1 And Lista(x).PrezzoBarrato <> "" Then

                MyFont = New Font("Arial", _parametri.d_prezzoBarrato, FontStyle.Bold Or FontStyle.Strikeout)
                Dim w_prezzo As Single = e.Graphics.MeasureString(txt, MyFont, 1000).Width
                Dim hp_prezzo As Single = e.Graphics.MeasureString(txt, MyFont, 1000).Height
                Dim r As New RectangleF(x_prezzoBarrato - w_prezzo, y_prezzoBarrato, w_prezzo, hp_prezzo)

                Dim rect As New Rectangle(x_prezzoBarrato - w_prezzo, y_prezzoBarrato, w_prezzo, hp_prezzo)


                e.Graphics.FillRectangle(Brushes.White, rect)
                e.Graphics.DrawString(txt, MyFont, System.Drawing.Brushes.Black, r, sFormato)
                MyFont.Dispose()

            End If

            ' A nonzero logo width enables the logo. The image is loaded from the assets folder
            ' for each label, and nothing is drawn when the file is absent.
            If _parametri.Logo_w Then
                If System.IO.File.Exists(My.Application.Info.DirectoryPath + "\assets\logoetichetta.png") Then

                    Dim img1 As Image = Image.FromFile(My.Application.Info.DirectoryPath + "\assets\logoetichetta.png")

                    ' The height keeps the image's aspect ratio. For a 200x100 image with
                    ' Logo_w=57, the height is 57*100/200 = 28.5 points.
                    Dim r As New RectangleF(CInt(b_col + _parametri.Logo_x), CInt(b_riga + _parametri.Logo_y), _parametri.Logo_w, CSng(img1.Size.Height * _parametri.Logo_w / img1.Size.Width))

                    e.Graphics.DrawImage(img1, r)
                    img1.Dispose()
                End If

            End If

        Next
        ' The job is finished, so the position and counters are cleared; the next call restarts
        ' from my_id 0 and the caller's start cell.
        e.HasMorePages = False
        riga = -1
        colonna = -1
        my_id = 0
        my_prog = 0
    End Sub


    ''' <summary>
    ''' Reads the layout file field by field in a fixed order. The first six values are read without
    ''' an end-of-file check. Each later value is read only if the file has more data, so shorter
    ''' files keep the defaults for what they omit.
    ''' </summary>
    Public Sub RiempiParametri(ByVal nomefile As String)

        Dim in1 As String
        Dim file1 As Integer
        Dim dimrect As Single
        file1 = FreeFile()

        ' With no file, the Parametri defaults remain and NColonne and NRighe stay Nothing, which
        ' makes StampaEtichette refuse to print.
        If Not IO.File.Exists(nomefile) Then Exit Sub
        dimrect = 2.834645572662354
        FileOpen(file1, nomefile, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        Try
        Input(file1, in1)
        _parametri.MargineSx = CInt(Val(in1))
        Input(file1, in1)
        _parametri.MargineSup = CInt(Val(in1))
        Input(file1, in1)
        _parametri.NColonne = CInt(Val(in1))
        Input(file1, in1)
        _parametri.NRighe = CInt(Val(in1))
        Input(file1, in1)
        _parametri.DistanzaColonne = CInt(CdblX(in1))
        Input(file1, in1)
        _parametri.DistanzaRighe = CInt(CdblX(in1))
        If EOF(file1) = False Then
            Input(file1, in1)
            _parametri.Larghezza = CdblX(in1)
        End If
        If EOF(file1) = False Then
            Input(file1, in1)
            _parametri.Tipo = CInt(in1)
        End If

        ' Up to ten font sizes, one per description line, in the order the lines appear on the
        ' label.
        _parametri.Riga1 = New List(Of Integer)

        For n As Integer = 0 To 9
            If EOF(file1) = False Then
                Input(file1, in1)
                _parametri.Riga1.Add(CInt(Val(in1)))
            End If

        Next
        ' Reset before the optional read so that a file ending earlier still gets one description
        ' line.
        _parametri.nrighedescrizione = 1


        If EOF(file1) = False Then
            Input(file1, in1)
            _parametri.x_prezzo = CInt(CdblX(in1) * dimrect)
        End If
        If EOF(file1) = False Then
            Input(file1, in1)
            _parametri.y_prezzo = CInt(CdblX(in1) * dimrect)
        End If
        If EOF(file1) = False Then
            Input(file1, in1)
            _parametri.d_prezzo = CInt(CdblX(in1))
        End If
        If EOF(file1) = False Then
            Input(file1, in1)
            _parametri.nrighedescrizione = CInt(CdblX(in1))
        End If
        ' A value of 0 would make the height cap zero and hide every description, so it is raised
        ' to 1.
        If _parametri.nrighedescrizione = 0 Then _parametri.nrighedescrizione = 1

        If EOF(file1) = False Then
            ' The barcode and logo boxes are each read as a whole line of four comma-separated
            ' values. A line with any other count is ignored and the zeros remain.
            in1 = LineInput(file1)

            If in1.Split(",").Length = 4 Then
                _parametri.Barcode_x = CInt(CdblX(in1.Split(",")(0)) * dimrect)
                _parametri.Barcode_y = CInt(CdblX(in1.Split(",")(1)) * dimrect)
                _parametri.Barcode_w = CInt(CdblX(in1.Split(",")(2)) * dimrect)
                _parametri.Barcode_h = CInt(CdblX(in1.Split(",")(3)) * dimrect)
            End If


        End If
        If EOF(file1) = False Then
            in1 = LineInput(file1)

            If in1.Split(",").Length = 4 Then
                _parametri.Logo_x = CInt(CdblX(in1.Split(",")(0)) * dimrect)
                _parametri.Logo_y = CInt(CdblX(in1.Split(",")(1)) * dimrect)
                _parametri.Logo_w = CInt(CdblX(in1.Split(",")(2)) * dimrect)
                _parametri.Logo_h = CInt(CdblX(in1.Split(",")(3)) * dimrect)

            End If

        End If
        If EOF(file1) = False Then
            Input(file1, in1)
            _parametri.LarghettaEtichettaPreferenze = CInt(CdblX(in1))
        End If
        If EOF(file1) = False Then
            Input(file1, in1)
            _parametri.AltezzaEtichettaPreferenze = CInt(CdblX(in1))
        End If
        If EOF(file1) = False Then
            Input(file1, in1)
            _parametri.x_prezzoBarrato = CInt(CdblX(in1) * dimrect)
        End If
        If EOF(file1) = False Then
            Input(file1, in1)
            _parametri.y_prezzoBarrato = CInt(CdblX(in1) * dimrect)
        End If
        If EOF(file1) = False Then
            Input(file1, in1)
            _parametri.d_prezzoBarrato = CInt(CdblX(in1))
        End If
        Finally
        ' In the Finally block, so the file handle is released even when a value fails to convert.
        FileClose(file1)
        End Try



    End Sub

End Class
