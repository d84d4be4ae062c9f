Imports System.IO
Imports Welvovik

''' <summary>
''' Output jobs through the program's own code: a label PDF (EtichettaPDF) read back from the file.
''' </summary>
Public Class OutputTests

    Private Shared Function TestoPdf(percorso As String) As String
        Dim testo As String = ""
        Using pdf As New iText.Kernel.Pdf.PdfDocument(New iText.Kernel.Pdf.PdfReader(percorso))
            For i = 1 To pdf.GetNumberOfPages()
                testo &= iText.Kernel.Pdf.Canvas.Parser.PdfTextExtractor.GetTextFromPage(pdf.GetPage(i), New iText.Kernel.Pdf.Canvas.Parser.Listener.SimpleTextExtractionStrategy()) & vbLf
            Next
        End Using
        Return testo
    End Function

    <Fact>
    Public Sub EtichettaPdfScritta()
        Dim percorso = Path.Combine(Path.GetTempPath(), "etichetta-" & Guid.NewGuid().ToString("N") & ".pdf")
        Dim parametri As New EtichettaPDF.ParametriScheda With {
            .Campi = New List(Of EtichettaPDF.ParametroStampa) From {
                New EtichettaPDF.ParametroStampa With {.NomeCampo = "Cliente", .PosX = 40, .PosY = 60, .FontSize = 12, .Bold = True}},
            .PosizioneBarcodeX = 40, .PosizioneBarcodeY = 200,
            .Lista = New EtichettaPDF.ParametriLista With {.PosizioneYIniziale = 300, .PosizioneXNumero = 60, .PosizioneXTesto = 80, .FontSize = 10, .SpaziaturaRighe = 15}}
        Dim valori As New Dictionary(Of String, String) From {{"Cliente", "Rossi Mario"}, {"Numero", "A123"}}
        Dim righe As New List(Of EtichettaPDF.RigaLista) From {New EtichettaPDF.RigaLista With {.Quantita = 3, .Descrizione = "Olio extravergine"}}

        Call New EtichettaPDF().CreaPDF(percorso, parametri, valori, righe)

        Dim testo = TestoPdf(percorso)
        Assert.Contains("Rossi Mario", testo)
        Assert.Contains("A123", testo)
        Assert.Contains("Olio extravergine", testo)
        File.Delete(percorso)
    End Sub

End Class
