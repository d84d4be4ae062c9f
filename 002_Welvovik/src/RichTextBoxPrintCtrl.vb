Imports System.Drawing.Printing

Namespace RichTextBoxPrintCtrl
    ''' <summary>
    ''' Casella di testo che stampa il proprio contenuto pagina per pagina su un PrintDocument.
    ''' </summary>
    Public Class RichTextBoxPrintCtrl
        Inherits RichTextBox

        ''' <summary>
        ''' Disegna il testo da charFrom a charTo nei margini della pagina e restituisce l'indice del
        ''' primo carattere che non vi è entrato (charTo se è entrato tutto).
        ''' </summary>
        Public Function Print(ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As PrintPageEventArgs) As Integer
            If charFrom >= charTo Then Return charTo
            Dim testo As String = Me.Text.Substring(charFrom, charTo - charFrom)
            Dim formato As New StringFormat(StringFormatFlags.LineLimit)
            Dim caratteri As Integer
            Dim righe As Integer
            e.Graphics.MeasureString(testo, Me.Font, New SizeF(e.MarginBounds.Width, e.MarginBounds.Height), formato, caratteri, righe)
            ' Una pagina prende almeno un carattere, così la stampa avanza sempre.
            If caratteri = 0 Then caratteri = 1
            e.Graphics.DrawString(testo.Substring(0, caratteri), Me.Font, New SolidBrush(Me.ForeColor), e.MarginBounds, formato)
            Return charFrom + caratteri
        End Function
    End Class
End Namespace
