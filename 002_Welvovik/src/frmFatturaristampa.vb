''' <summary>
''' Reprint of invoices: the document archive opened on immediate and deferred invoices.
''' </summary>
Public Class frmFatturaristampa
    Private Sub frmFatturaristampa_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        tipodocumento.Text = "IMMEDIATA/DIFFERITA"
        btn_ok.PerformClick()
    End Sub
End Class
