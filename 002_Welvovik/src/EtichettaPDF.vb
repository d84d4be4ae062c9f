' Builds a one-page A4 PDF label with iText. It places caller-supplied field values at configured
' coordinates, adds an optional Code 128 barcode, then a quantity/description list, then fixed
' texts. The nested classes carry only layout data, and CreaPDF reads them in that order, drawing
' everything on page 1. Each configured Y is measured down from the top edge and turned into PDF
' coordinates, which grow upward from the bottom, by subtracting it from the A4 height.
Imports iText.Kernel.Pdf
Imports iText.Layout
Imports iText.Kernel.Geom
Imports iText.Layout.Element
Imports iText.Layout.Properties
Imports iText.Barcodes
Imports iText.Kernel.Font
Imports iText.Kernel.Pdf.Canvas
Imports iText.Kernel.Colors

Public Class EtichettaPDF

    ''' <summary>
    ''' NomeCampo is the key looked up in the valori dictionary; PosX and PosY are in points, with
    ''' PosY counted from the top of the page.
    ''' </summary>
    Public Class ParametroStampa
        Public Property NomeCampo As String
        Public Property PosX As Single
        Public Property PosY As Single
        Public Property FontSize As Integer
        Public Property Bold As Boolean
    End Class

    Public Class ParametriScheda
        Public Property Campi As List(Of ParametroStampa)
        Public Property PosizioneBarcodeX As Single
        Public Property PosizioneBarcodeY As Single

        Public Property Lista As ParametriLista
        Public Property TestiFissi As List(Of TestoFisso)
    End Class

    Public Class TestoFisso
        Public Property Testo As String
        Public Property PosX As Single
        Public Property PosY As Single
        Public Property FontSize As Integer
        Public Property Bold As Boolean
    End Class

    Public Class RigaLista
        Public Property Quantita As Integer
        Public Property Descrizione As String
    End Class

    ''' <summary>
    ''' PosizioneYIniziale is counted from the top, and each following row moves down by
    ''' SpaziaturaRighe points.
    ''' </summary>
    Public Class ParametriLista
        Public Property PosizioneYIniziale As Single
        Public Property PosizioneXNumero As Single
        Public Property PosizioneXTesto As Single
        Public Property FontSize As Integer
        Public Property Bold As Boolean
        Public Property SpaziaturaRighe As Single
    End Class

    ''' <summary>
    ''' parametri.Campi and valori are used without checks, so they must not be Nothing; a Nothing
    ''' listaRighe, Lista or TestiFissi just skips that section.
    ''' </summary>
    Public Sub CreaPDF(pathOutput As String,
                       parametri As ParametriScheda,
                       valori As Dictionary(Of String, String),
                       listaRighe As List(Of RigaLista))

        Dim writer As New PdfWriter(pathOutput)
        Dim pdfDoc As New PdfDocument(writer)
        Dim doc As New Document(pdfDoc, PageSize.A4)
        ' The Finally closes the document, and with it the PDF and its writer, on every exit path,
        ' including when drawing throws.
        Try
        Dim font As PdfFont = PdfFontFactory.CreateFont("Helvetica")
        Dim fontBold As PdfFont = PdfFontFactory.CreateFont("Helvetica-Bold")
        Dim canvas As New PdfCanvas(pdfDoc.AddNewPage())

        Dim altezzaPagina As Single = PageSize.A4.GetHeight()

        ' Stampa campi singoli
        For Each campo In parametri.Campi
            ' A field whose key is missing from valori is still drawn, as an empty paragraph.
            Dim testo As String = ""
            If valori.ContainsKey(campo.NomeCampo) Then
                testo = valori(campo.NomeCampo)
            End If

            Dim fontUsed = If(campo.Bold, fontBold, font)
            ' Calcolo corretto coordinata Y partendo dall'alto
            Dim posY As Single = PageSize.A4.GetHeight() - campo.PosY
            ' VerticalAlignment.TOP makes the computed Y the top of the text, so PosY is the
            ' distance from the page top to the text's top.
            doc.ShowTextAligned(New Paragraph(testo).SetFont(fontUsed).SetFontSize(campo.FontSize),
                        campo.PosX, posY,
                        1,
                        TextAlignment.LEFT,
                        VerticalAlignment.TOP,
                        0)

        Next

        ' Stampa barcode
        If valori.ContainsKey("Numero") Then
            ' The barcode appears only when valori has a "Numero" entry, whose text becomes the
            ' encoded code.
            Dim barcode As New Barcode128(pdfDoc)
            barcode.SetCode(valori("Numero"))
            barcode.SetCodeType(Barcode128.CODE128)
            Dim barcodeImg As New iText.Layout.Element.Image(barcode.CreateFormXObject(pdfDoc))
            ' Calcolo corretto coordinata Y partendo dall'alto
            Dim barcodeY As Single = PageSize.A4.GetHeight() - parametri.PosizioneBarcodeY
            barcodeImg.SetFixedPosition(parametri.PosizioneBarcodeX, barcodeY)
            doc.Add(barcodeImg)
        End If

        ' Stampa lista righe
        If listaRighe IsNot Nothing AndAlso parametri.Lista IsNot Nothing Then
            Dim y As Single = altezzaPagina - parametri.Lista.PosizioneYIniziale
            Dim fontUsed = If(parametri.Lista.Bold, fontBold, font)
            Dim fontSize As Integer = parametri.Lista.FontSize
            Dim spaziatura As Single = parametri.Lista.SpaziaturaRighe

            For Each riga In listaRighe
                ' Quantities are right-aligned at PosizioneXNumero so their last digits line up;
                ' descriptions start left-aligned at PosizioneXTesto.
                doc.ShowTextAligned(New Paragraph(riga.Quantita.ToString()).SetFont(fontUsed).SetFontSize(fontSize),
                      parametri.Lista.PosizioneXNumero, y, 1,
                      TextAlignment.RIGHT, VerticalAlignment.TOP, 0)

                doc.ShowTextAligned(New Paragraph(riga.Descrizione).SetFont(fontUsed).SetFontSize(fontSize),
                      parametri.Lista.PosizioneXTesto, y, 1,
                      TextAlignment.LEFT, VerticalAlignment.TOP, 0)

                ' With PosizioneYIniziale 300 and spacing 15, rows sit at 542, 527, 512, and so
                ' on.
                y -= spaziatura
            Next
        End If

        ' Fixed texts are drawn last, so they overlap anything drawn earlier at the same place.
        If parametri.TestiFissi IsNot Nothing Then
            For Each testo In parametri.TestiFissi
                Dim posY As Single = PageSize.A4.GetHeight() - testo.PosY
                Dim fontUsed = If(testo.Bold, fontBold, font)
                doc.ShowTextAligned(New Paragraph(testo.Testo).SetFont(fontUsed).SetFontSize(testo.FontSize),
                      testo.PosX, posY,
                      1,
                      TextAlignment.LEFT,
                      VerticalAlignment.TOP,
                      0)
            Next
        End If


        Finally
        doc.Close()
        End Try

    End Sub

End Class
