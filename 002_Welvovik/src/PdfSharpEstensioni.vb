Imports System.IO
Imports System.Runtime.CompilerServices
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports PdfSharp.Fonts

''' <summary>
''' Adattamenti a PDFsharp 6 del codice scritto per PDFsharp-GDI 1.x: le chiamate che passano
''' Brush, Pen e RectangleF di System.Drawing dove PDFsharp vuole XBrush, XPen e XRect; la
''' scrittura di un codice a barre ZXing in un Bitmap; i caratteri del PDF presi dai font DejaVu
''' della macchina (PDFsharp 6 non ne trova da solo fuori da Windows).
''' </summary>
Public Module PdfSharpEstensioni

    ''' <summary>Imposta una volta sola il risolutore dei caratteri di PDFsharp.</summary>
    Public Sub ImpostaCaratteriPdf()
        ' The resolver is installed only when none is set yet, so a resolver set elsewhere is kept
        ' and later calls change nothing.
        If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New RisolutoreCaratteriPdf
    End Sub

    ''' <summary>
    ''' Only a SolidBrush keeps its colour, carried as ARGB so transparency survives; any other
    ''' brush type, or Nothing (TryCast then yields Nothing), becomes solid black.
    ''' </summary>
    Friend Function XB(brush As Brush) As XBrush
        Dim solido = TryCast(brush, SolidBrush)
        Return New XSolidBrush(XColor.FromArgb(If(solido Is Nothing, Color.Black, solido.Color).ToArgb()))
    End Function

    ''' <summary>
    ''' Copies origin and size unchanged, so RectangleF layout coordinates map one to one onto PDF
    ''' coordinates.
    ''' </summary>
    Friend Function XR(r As RectangleF) As XRect
        Return New XRect(r.X, r.Y, r.Width, r.Height)
    End Function

    ''' <summary>
    ''' When no format is given, top-left alignment is used for the formatter overloads, unlike the
    ''' XGraphics overloads further down, which fall back to XStringFormats.Default.
    ''' </summary>
    <Extension>
    Public Sub DrawString(tf As XTextFormatter, text As String, font As XFont, brush As Brush, layoutRectangle As RectangleF, Optional format As XStringFormat = Nothing)
        tf.DrawString(text, font, XB(brush), XR(layoutRectangle), If(format, XStringFormats.TopLeft))
    End Sub

    ''' <summary>
    ''' Here the brush is already an XBrush, so only the rectangle is converted.
    ''' </summary>
    <Extension>
    Public Sub DrawString(tf As XTextFormatter, text As String, font As XFont, brush As XBrush, layoutRectangle As RectangleF, Optional format As XStringFormat = Nothing)
        tf.DrawString(text, font, brush, XR(layoutRectangle), If(format, XStringFormats.TopLeft))
    End Sub

    ''' <summary>
    ''' Only the brush is converted; the rectangle is already an XRect.
    ''' </summary>
    <Extension>
    Public Sub DrawString(tf As XTextFormatter, text As String, font As XFont, brush As Brush, layoutRectangle As XRect, Optional format As XStringFormat = Nothing)
        tf.DrawString(text, font, XB(brush), layoutRectangle, If(format, XStringFormats.TopLeft))
    End Sub

    ''' <summary>
    ''' Only colour and width are carried over; any other setting of the System.Drawing pen, such as
    ''' its dash style, is not passed to the XPen.
    ''' </summary>
    Friend Function XP(pen As Pen) As XPen
        Return New XPen(XColor.FromArgb(pen.Color.ToArgb()), pen.Width)
    End Function

    ''' <summary>
    ''' The image is re-encoded as PNG in memory for every draw call.
    ''' </summary>
    Friend Function XI(img As Image) As XImage
        Dim flusso As New MemoryStream
        img.Save(flusso, Imaging.ImageFormat.Png)
        ' Save leaves the stream at its end, so it is rewound for FromStream to read the PNG from
        ' the start.
        flusso.Position = 0
        Return XImage.FromStream(flusso)
    End Function

    <Extension>
    Public Sub DrawLine(g As XGraphics, pen As Pen, x1 As Double, y1 As Double, x2 As Double, y2 As Double)
        g.DrawLine(XP(pen), x1, y1, x2, y2)
    End Sub

    <Extension>
    Public Sub DrawRectangle(g As XGraphics, pen As Pen, rect As Rectangle)
        ' Integer rectangle coordinates widen to the doubles PDFsharp expects; this overload draws
        ' the outline with the converted pen.
        g.DrawRectangle(XP(pen), rect.X, rect.Y, rect.Width, rect.Height)
    End Sub

    <Extension>
    Public Sub DrawRectangle(g As XGraphics, brush As Brush, rect As Rectangle)
        ' With a brush, PDFsharp fills the rectangle instead of outlining it.
        g.DrawRectangle(XB(brush), rect.X, rect.Y, rect.Width, rect.Height)
    End Sub

    <Extension>
    Public Sub DrawRectangle(g As XGraphics, brush As XBrush, rect As Rectangle)
        g.DrawRectangle(brush, rect.X, rect.Y, rect.Width, rect.Height)
    End Sub

    <Extension>
    Public Sub DrawImage(g As XGraphics, img As Image, punto As Point)
        ' Draws the image at the point using the image's own size.
        g.DrawImage(XI(img), punto.X, punto.Y)
    End Sub

    <Extension>
    Public Sub DrawImage(g As XGraphics, img As Image, rect As Rectangle)
        ' Stretches the image to fill the rectangle.
        g.DrawImage(XI(img), rect.X, rect.Y, rect.Width, rect.Height)
    End Sub

    <Extension>
    Public Sub DrawString(g As XGraphics, text As String, font As XFont, brush As Brush, x As Double, y As Double)
        g.DrawString(text, font, XB(brush), x, y)
    End Sub

    <Extension>
    Public Sub DrawString(g As XGraphics, text As String, font As XFont, brush As Brush, punto As XPoint, Optional format As XStringFormat = Nothing)
        ' A missing format falls back to XStringFormats.Default rather than top-left.
        g.DrawString(text, font, XB(brush), punto, If(format, XStringFormats.Default))
    End Sub

    <Extension>
    Public Sub DrawString(g As XGraphics, text As String, font As XFont, brush As Brush, punto As Point)
        g.DrawString(text, font, XB(brush), punto.X, punto.Y)
    End Sub

    <Extension>
    Public Sub DrawString(g As XGraphics, text As String, font As XFont, brush As Brush, layoutRectangle As RectangleF, Optional format As XStringFormat = Nothing)
        g.DrawString(text, font, XB(brush), XR(layoutRectangle), If(format, XStringFormats.Default))
    End Sub

    ''' <summary>ZXing.Net 0.16 ha tolto Write dall'interfaccia non generica.</summary>
    <Extension>
    Public Function Write(writer As ZXing.IBarcodeWriter, contents As String) As Bitmap
        ' DirectCast throws InvalidCastException when the writer is not a non-generic
        ' ZXing.BarcodeWriter.
        Return DirectCast(writer, ZXing.BarcodeWriter).Write(contents)
    End Function

    ''' <summary>Arial, Verdana, Courier New… → DejaVu Sans / Sans Mono / Serif.</summary>
    Private Class RisolutoreCaratteriPdf
        Implements IFontResolver

        ''' <summary>
        ''' Folders are tried in this order, and the first one also supplies the fallback font in
        ''' GetFont.
        ''' </summary>
        Private Shared ReadOnly Cartelle As String() = {"/usr/share/fonts/truetype/dejavu", "/usr/share/fonts/dejavu"}

        Public Function ResolveTypeface(familyName As String, isBold As Boolean, isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            ' A null family name counts as empty and resolves to DejaVuSans.
            Dim f = If(familyName, "").ToLowerInvariant()
            ' The monospace test runs first, so a name matching both lists becomes DejaVuSansMono.
            ' Example: "Courier New" italic gives "DejaVuSansMono-Oblique".
            Dim nome = If(f.Contains("cour") OrElse f.Contains("mono") OrElse f.Contains("consolas"), "DejaVuSansMono",
                       If(f.Contains("times") OrElse f.Contains("georgia"), "DejaVuSerif", "DejaVuSans"))
            Dim stile = If(isBold AndAlso isItalic, "-BoldOblique", If(isBold, "-Bold", If(isItalic, "-Oblique", "")))
            ' DejaVu Serif names its slanted faces Italic; for example "Times New Roman" bold and
            ' italic goes from "-BoldOblique" to "DejaVuSerif-BoldItalic".
            If nome = "DejaVuSerif" Then stile = stile.Replace("Oblique", "Italic")
            Return New FontResolverInfo(nome & stile)
        End Function

        ''' <summary>
        ''' The face name from ResolveTypeface plus ".ttf" is looked up folder by folder, and the
        ''' first match is returned.
        ''' </summary>
        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            For Each c In Cartelle
                If File.Exists(Path.Combine(c, faceName & ".ttf")) Then Return File.ReadAllBytes(Path.Combine(c, faceName & ".ttf"))
            Next
            ' With no match, plain DejaVuSans from the first folder is read, so a missing bold or
            ' mono face comes out as regular sans.
            Return File.ReadAllBytes(Path.Combine(Cartelle(0), "DejaVuSans.ttf"))
        End Function
    End Class

End Module
