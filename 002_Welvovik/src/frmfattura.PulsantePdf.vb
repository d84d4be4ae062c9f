' Button and input handlers: the PDF button runs the print handler with flags set, then opens the
' resulting file, and two input changes rerun calcoli.
Imports System.IO

Partial Public Class frmfattura
    Inherits System.Windows.Forms.Form

    Public Sub btn_pdf_Click(sender As Object, e As EventArgs) Handles btn_pdf.Click
        ' All three flags are assigned before btn_stampa_Click runs, which happens within this
        ' same call.
        flagCreaPDF = True
        flagInvioEmail = False
        SalvaNonStampa = True
        btn_stampa_Click(sender, e)
        ' If the file does not exist after the print handler returns, nothing is opened.
        If File.Exists(NomeFilePDFPubblico) Then
            Process.Start(NomeFilePDFPubblico)
        End If
    End Sub

    Private Sub TabPage4_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub PagSuFattura_TextChanged(sender As Object, e As EventArgs) Handles PagSuFatt.TextChanged
        ' Totals are recomputed on every text change, keystroke by keystroke.
        calcoli()
    End Sub

    Private Sub chkricalcolatotali_CheckedChanged(sender As Object, e As EventArgs) Handles chkricalcolatotali.CheckedChanged
        calcoli()
    End Sub
End Class
