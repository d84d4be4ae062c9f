''' <summary>
''' Comandi del partitario: Contabilità > Partitario - Consultazione e il pulsante Partitario,
''' Contabilità > Partitario - Nuova voce, Utility > Scadenzario (assegni), che nessun gestore apriva.
''' </summary>
Partial Public Class frmmenu

    Private Sub PartitarioConsultazione_Click(sender As Object, e As EventArgs) Handles PartitarioConsultazioneToolStripMenuItem.Click, ToolStripButton12.Click
        Dim f As New Frmpartitario
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub PartitarioNuovaVoce_Click(sender As Object, e As EventArgs) Handles PartitarioNuovaVoceToolStripMenuItem1.Click
        Dim f As New frmPartitarioDati
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Scadenzario_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem45.Click
        Dim f As New frmcontassegnipart
        f.ShowDialog()
        f.Dispose()
    End Sub
End Class
