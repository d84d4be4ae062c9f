' Builds one-page PDFs with iText from JSON strings read by Newtonsoft.Json. CreaPDF reads margins
' and a list of boxes, turns millimetre positions measured from the top-left into PDF points
' measured from the bottom, and draws each box straight onto the first page's canvas. CreaPDFTable
' reads margins and nested table definitions and lets the iText layout Document place them,
' recursing into cells that hold their own tables. Anchored boxes are resolved in list order and
' write their resolved position back, so an anchor takes the shifted position of an earlier item
' but the raw position of a later one.
Imports iText.Kernel.Colors
Imports iText.Kernel.Font
Imports iText.Kernel.Pdf
Imports iText.Kernel.Pdf.Canvas
Imports iText.Layout
Imports iText.Layout.Borders
Imports iText.Layout.Element
Imports iText.Layout.Properties
Imports Newtonsoft.Json

Public Class PDF_Itext_Json

    ''' <summary>
    ''' Root object for CreaPDF: page margins in millimetres plus the boxes, which are drawn in list
    ''' order.
    ''' </summary>
    Public Class ListaOggetti
        Public Property PageData As PageData
        Public Property RectangleDatas As List(Of RectangleData)
    End Class

    Public Class PageData
        Public Property MargineLeft As Integer?
        Public Property MargineTop As Integer?
    End Class

    ''' <summary>
    ''' One box. TipoOggetto picks the drawing: 992 is a filled, bordered rectangle, 999 adds one
    ''' line of text, and any other value is skipped. Other boxes find this one by Name, ignoring
    ''' case.
    ''' </summary>
    Public Class RectangleData
        Public Property TipoOggetto As Integer?
        Public Property Name As String = ""
        Public Property AncorX As String = ""
        Public Property AncorY As String = ""
        Public Property Text As String = ""
        ''' <summary>
        ''' Used as the font size in points, and also to centre the text vertically.
        ''' </summary>
        Public Property TextWidth As Single? = 10
        Public Property TextAlign As Integer? = 0  '0 left,1 center,2 right
        Public Property X As Single?
        Public Property Y As Single?
        Public Property Width As Single?
        Public Property Height As Single?
        ''' <summary>
        ''' Applied as the stroke width in points, without millimetre conversion.
        ''' </summary>
        Public Property BorderWidth As Integer? = 1
        ''' <summary>
        ''' Expected as "#RRGGBB". A null value becomes black for type 992 and white for type 999,
        ''' through ConvertHexToColor.
        ''' </summary>
        Public Property BorderColor As String
        Public Property TextColor As String
        Public Property BackgroundColor As String
    End Class

    Public Sub CreaPDF(parametri As String, outputPath As String)

        Dim lista As ListaOggetti = JsonConvert.DeserializeObject(Of ListaOggetti)(parametri)

        Using writer As New PdfWriter(outputPath)
            Using pdfDocument As New PdfDocument(writer)
                ' The page must exist before GetFirstPage is called. No size is given, so iText
                ' uses its default, A4.
                pdfDocument.AddNewPage()

                Dim documento As New Document(pdfDocument)

                Dim paginaFirst = pdfDocument.GetFirstPage()
                ' The PDF origin is bottom-left, so top-down millimetre offsets are subtracted
                ' from the page height.
                Dim pageHeight As Single = paginaFirst.GetPageSize.GetHeight
                For Each itm In lista.RectangleDatas
                    ' Example: MargineLeft 10 and X 20 give 30 mm, which is 85.04 pt. MargineTop
                    ' 10 and Y 5 give 15 mm, which is 42.52 pt, so y is 841.89 - 42.52 = 799.37 on
                    ' A4.
                    If itm.TipoOggetto = 992 Then

                        Dim canvas As New PdfCanvas(pdfDocument.GetFirstPage)
                        Dim x As Single = MmToPoints(lista.PageData.MargineLeft + itm.X)
                        Dim y As Single = pageHeight - MmToPoints(lista.PageData.MargineTop + itm.Y)

                        Dim width As Single = MmToPoints(itm.Width)
                        ' The height is negative so the rectangle grows downward from the top edge
                        ' at y.
                        Dim height As Single = -1 * MmToPoints(itm.Height)
                        Dim borderWidth As Single = itm.BorderWidth ' Spessore del bordo

                        If Not String.IsNullOrEmpty(itm.AncorX) Then
                            ' Takes the first item in the whole list whose name matches. If none
                            ' matches, the unanchored x stays.
                            Dim itemPrecedente = lista.RectangleDatas.FirstOrDefault(Function(z) z.Name.ToUpper = itm.AncorX.ToUpper)
                            If itemPrecedente IsNot Nothing Then
                                x = MmToPoints(lista.PageData.MargineLeft + itemPrecedente.X + itemPrecedente.Width + itm.X)
                                ' Stores the absolute X for later items that anchor to this one.
                                ' Example: an anchor at X 20 with width 50 and this X of 5 gives
                                ' 75 mm.
                                itm.X = itemPrecedente.X + itemPrecedente.Width + itm.X

                            End If
                        End If
                        If Not String.IsNullOrEmpty(itm.AncorY) Then
                            Dim itemPrecedente = lista.RectangleDatas.FirstOrDefault(Function(z) z.Name.ToUpper = itm.AncorY.ToUpper)
                            If itemPrecedente IsNot Nothing Then
                                ' Works the same way as the X anchor: this box starts below the
                                ' anchor's bottom edge, offset by its own Y.
                                y = pageHeight - MmToPoints(lista.PageData.MargineTop + itemPrecedente.Y + itemPrecedente.Height + itm.Y)
                                itm.Y = itemPrecedente.Y + itemPrecedente.Height + itm.Y

                            End If
                        End If
                        If itm.BorderColor Is Nothing Then
                            itm.BorderColor = "#000000"

                        End If
                        Dim borderColor As Color = ConvertHexToColor(itm.BorderColor)
                        Dim backgronds As Color = ConvertHexToColor(itm.BackgroundColor)
                        ' Saving and restoring state keeps this item's colours and line width from
                        ' leaking into later operations.
                        canvas.SaveState()

                        canvas.SetFillColor(backgronds)

                        ' The rectangle path is added a second time for the stroke, because Fill
                        ' consumes the current path.
                        canvas.Rectangle(x, y, width, height)
                        canvas.Fill()

                        canvas.SetLineWidth(borderWidth).SetStrokeColor(borderColor)
                        canvas.Rectangle(x, y, width, height).Stroke()
                        canvas.RestoreState()

                    End If
                    If itm.TipoOggetto = 999 Then
                        ' With no default applied, a null border or background colour turns white
                        ' here.
                        Dim borderColor As Color = ConvertHexToColor(itm.BorderColor)
                        Dim backgronds As Color = ConvertHexToColor(itm.BackgroundColor)
                        If itm.TextColor Is Nothing Then
                            itm.TextColor = "#000000"
                        End If
                        Dim testoColor As Color = ConvertHexToColor(itm.TextColor)

                        Dim canvas As New PdfCanvas(pdfDocument.GetFirstPage)
                        Dim x As Single = MmToPoints(lista.PageData.MargineLeft + itm.X)
                        Dim y As Single = pageHeight - MmToPoints(lista.PageData.MargineTop + itm.Y)
                        Dim width As Single = MmToPoints(itm.Width)
                        Dim height As Single = -1 * MmToPoints(itm.Height)

                        Dim borderWidth As Single = itm.BorderWidth
                        ' Uses the standard Helvetica font, created again for each text box.
                        Dim font As PdfFont = PdfFontFactory.CreateFont("Helvetica")
                        canvas.SetFillColor(backgronds)
                        canvas.Rectangle(x, y, width, height)
                        canvas.Fill()

                        canvas.SetLineWidth(borderWidth).SetStrokeColor(borderColor)
                        canvas.Rectangle(x, y, width, height).Stroke()
                        canvas.BeginText()
                        canvas.SetFontAndSize(font, itm.TextWidth)
                        Dim textoMisuraX = font.GetWidth(itm.Text, If(itm.TextWidth, 10.0F))
                        ' Left alignment, the default, starts the text 2 points inside the left
                        ' edge.
                        Dim ancoraX = x + CSng(2)
                        ' Because height is negative, this places the baseline below the top edge.
                        ' Example: a 10 mm box (-28.35 pt) with size 10 puts it 19.17 pt down.
                        Dim ancoraY As Single = y + (height - itm.TextWidth) / 2

                        If itm.TextAlign = 1 Then
                            textoMisuraX = font.GetWidth(itm.Text, If(itm.TextWidth, 10.0F))
                            ' Centred text. Example: a 50 mm box (141.73 pt) holding text 40 pt
                            ' wide starts 50.87 pt from the left edge.
                            ancoraX = x + (width - textoMisuraX) / 2
                            ancoraY = y + (height - itm.TextWidth) / 2

                        End If
                        If itm.TextAlign = 2 Then
                            textoMisuraX = font.GetWidth(itm.Text, If(itm.TextWidth, 10.0F))
                            ' Right-aligned text ends 5 points inside the right edge.
                            ancoraX = x + width - textoMisuraX - 5
                            ancoraY = y + (height - itm.TextWidth) / 2

                        End If
                        ' BeginText resets the text matrix, so this offset acts as an absolute
                        ' page position.
                        canvas.MoveText(ancoraX, ancoraY)
                        canvas.SetFillColor(testoColor)
                        canvas.ShowText(itm.Text)
                        canvas.EndText()
                    End If


                Next
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' Root object for CreaPDFTable. Margins are in points and are passed to the Document
    ''' unconverted.
    ''' </summary>
    Public Class PdfConfig
        Public Property Margins As MarginsConfig
        Public Property Tables As List(Of TableConfig)
    End Class

    Public Class MarginsConfig
        Public Property Left As Single
        Public Property Right As Single
        Public Property Top As Single
        Public Property Bottom As Single
    End Class

    Public Class TableConfig
        Public Property WidthPercent As Single
        Public Property Columns As List(Of ColumnConfig)
        Public Property Cells As List(Of CellConfig)
    End Class

    Public Class ColumnConfig
        Public Property Width As Single
    End Class

    Public Class CellConfig
        Public Property RowSpan As Integer
        Public Property ColSpan As Integer
        Public Property FontSize As Single
        Public Property Text As String
        Public Property Tables As List(Of TableConfig)
    End Class

    ''' <summary>
    ''' Lays out the tables through the layout engine, so iText handles flow and page breaks rather
    ''' than fixed coordinates.
    ''' </summary>
    Public Sub CreaPDFTable(parametri As String, outputPath As String)
        Dim config As PdfConfig = JsonConvert.DeserializeObject(Of PdfConfig)(parametri)
        Using writer As New PdfWriter(outputPath)
            Using pdfDocument As New PdfDocument(writer)
                pdfDocument.AddNewPage
                Dim documento As New Document(pdfDocument)
                ' iText takes the margins in the order top, right, bottom, left.
                documento.SetMargins(config.Margins.Top, config.Margins.Right, config.Margins.Bottom, config.Margins.Left)
                TableRicorsiva(documento, config.Tables)


                ' Closing the Document flushes the laid-out content into the PDF before the Using
                ' blocks dispose the document and writer.
                documento.Close()
            End Using
        End Using
    End Sub
    ''' <summary>
    ''' The container is late-bound, so the same routine adds to the Document at the top level and
    ''' to a Cell when nested.
    ''' </summary>
    Private Sub TableRicorsiva(contenitore As Object, tables As List(Of TableConfig))
        For Each tabConfig In tables
            ' Column widths are relative percentages, and the number of columns comes from
            ' Columns.
            Dim tabella As Table = New Table(UnitValue.CreatePercentArray(tabConfig.Columns.Select(Function(col) col.Width).ToArray()))
            tabella.SetWidth(UnitValue.CreatePercentValue(tabConfig.WidthPercent))

            For Each celConfig In tabConfig.Cells
                ' Every cell gets the same fixed styling: width 25, a 1 pt solid border, padding 5
                ' and a light grey background. A null text becomes an empty paragraph.
                Dim cella = New Cell(celConfig.RowSpan, celConfig.ColSpan).Add(New Paragraph(If(celConfig.Text, String.Empty))).SetWidth(25).SetFontSize(celConfig.FontSize).SetBorder(New SolidBorder(1)).SetPadding(5).SetBackgroundColor(New DeviceRgb(240, 240, 240))
                If celConfig.Tables IsNot Nothing Then
                    ' Nested tables go into the cell after its paragraph, before the cell joins
                    ' its parent table.
                    TableRicorsiva(cella, celConfig.Tables)
                End If
                tabella.AddCell(cella)
            Next

            contenitore.Add(tabella)
        Next

    End Sub
    ''' <summary>
    ''' Reads the six characters after the first one as RR, GG and BB. For example "#1E90FF" gives
    ''' 30, 144, 255. A null, short or non-hex value yields white.
    ''' </summary>
    Private Function ConvertHexToColor(hex As String) As Color
        If hex Is Nothing Then
            Return New DeviceRgb(Convert.ToInt32("FF", 16), Convert.ToInt32("FF", 16), Convert.ToInt32("FF", 16))
        End If
        Dim r As Integer
        Dim g As Integer
        Dim b As Integer
        Try
            r = Convert.ToInt32(hex.Substring(1, 2), 16)
            g = Convert.ToInt32(hex.Substring(3, 2), 16)
            b = Convert.ToInt32(hex.Substring(5, 2), 16)
            Return New DeviceRgb(r, g, b)
        Catch ex As Exception
            Return New DeviceRgb(Convert.ToInt32("FF", 16), Convert.ToInt32("FF", 16), Convert.ToInt32("FF", 16))
        End Try

    End Function

    ''' <summary>
    ''' There are 72 points per inch and 25.4 mm per inch, so 10 mm becomes 28.35 pt.
    ''' </summary>
    Public Function MmToPoints(mm As Single) As Single
        Return mm * 72.0F / 25.4F
    End Function

End Class
