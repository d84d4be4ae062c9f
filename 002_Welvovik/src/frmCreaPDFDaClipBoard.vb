Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports PdfSharp.Pdf
Public Class frmCreaPDFDaClipBoard

    Private Sub frmCreaPDFDaClipBoard_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The default output is appunti.pdf in the user's temp folder; the path stays editable in
        ' nomefile.
        nomefile.Text = System.IO.Path.Combine(System.IO.Path.GetTempPath, "appunti.pdf")
        ' Opening the form pastes the clipboard straight away.
        btn_incolla_Click(btn_incolla, e)
    End Sub

    Private Sub btn_incolla_Click(sender As Object, e As EventArgs) Handles btn_incolla.Click
        ' Text and image are pasted independently. A kind the clipboard does not hold leaves its
        ' field unchanged.
        If Clipboard.ContainsImage Then immagine.Image = Clipboard.GetImage
        If Clipboard.ContainsText Then testo.Text = Clipboard.GetText
    End Sub

    Private Sub btn_creapdf_Click(sender As Object, e As EventArgs) Handles btn_creapdf.Click
        ' ImpostaCaratteriPdf runs before any XFont is created.
        ImpostaCaratteriPdf()
        Dim document As New PdfDocument
        Dim page As PdfPage = document.AddPage
        Dim gfx As XGraphics = XGraphics.FromPdfPage(page)
        ' y is the top of the next block, starting below a 40-point margin.
        Dim y As Double = 40
        If testo.Text <> "" Then
            Dim tf As New XTextFormatter(gfx)
            Dim font As New XFont("DejaVu Sans", 10)
            ' Text gets the page height minus 80 points of margins, or half of that when an image
            ' follows. On an 842-point page, that is 762 or 381.
            Dim alto As Double = If(immagine.Image Is Nothing, page.Height.Point - 80, (page.Height.Point - 80) / 2)
            tf.DrawString(testo.Text, font, XBrushes.Black, New XRect(40, y, page.Width.Point - 80, alto), XStringFormats.TopLeft)
            y += alto
        End If
        If immagine.Image IsNot Nothing Then
            Dim img As XImage = XI(immagine.Image)
            ' The image is scaled to fit both the width inside the margins and the height left
            ' below y. It is capped at 1, so it is never enlarged. For example, a 1000-point-wide
            ' image on a 595-point page gets 0.515.
            Dim scala As Double = Math.Min((page.Width.Point - 80) / img.PointWidth, (page.Height.Point - 40 - y) / img.PointHeight)
            If scala > 1 Then scala = 1
            gfx.DrawImage(img, 40, y, img.PointWidth * scala, img.PointHeight * scala)
        End If
        document.Save(nomefile.Text)
        MsgBox("Creato il file " & nomefile.Text, vbInformation)
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
End Class
