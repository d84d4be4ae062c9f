''' <summary>
''' Comandi di Contabilità (Primanota P.D., Primanota, Protocollo), Utility > Primanota e il
''' pulsante Primanota semplice, che nessun gestore apriva.
''' </summary>
Partial Public Class frmmenu

    Private Sub PrimanotaPDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrimanotaPDToolStripMenuItem.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 14, 1) = "0" Then Exit Sub ' solo per il titolare
        Dim f As New frmcontricerca
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub PrimanotaSemplice_Click(sender As Object, e As EventArgs) Handles PrimanotaToolStripMenuItem1.Click, ToolStripMenuItem44.Click, ToolStripButton9.Click
        If TipoUtente <> 1 And Mid(glchiaveutente, 14, 1) = "0" Then Exit Sub ' solo per il titolare
        With New frmcontabilitaRic
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ToolStripMenuItem79_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem79.Click
        With New frmProtocolloRicerca
            .ShowDialog()
            .Dispose()
        End With
    End Sub
End Class
