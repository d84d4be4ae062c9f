Public Class frmsendcopiaeincolla

    Private Sub btn_incolla_Click(sender As Object, e As EventArgs) Handles btn_incolla.Click
        If Clipboard.ContainsText Then testo.Text = Clipboard.GetText
    End Sub

    ''' <summary>
    ''' Dopo l'attesa indicata (il tempo per portarsi sul programma o sulla pagina di destinazione)
    ''' incolla una riga alla volta nella finestra attiva, ciascuna seguita da Invio.
    ''' </summary>
    Private Sub btn_invia_Click(sender As Object, e As EventArgs) Handles btn_invia.Click
        Dim righe As String() = testo.Lines
        Me.WindowState = FormWindowState.Minimized
        Threading.Thread.Sleep(attesa.Value * 1000)
        For Each riga As String In righe
            If riga.Trim = "" Then Continue For
            Clipboard.SetText(riga)
            SendKeys.SendWait("^v{ENTER}")
            Application.DoEvents()
        Next
        Me.WindowState = FormWindowState.Normal
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
End Class
