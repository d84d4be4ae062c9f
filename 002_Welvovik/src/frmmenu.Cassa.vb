''' <summary>
''' Comandi del menu per la cassa che nel Designer non avevano un gestore.
''' </summary>
Partial Class frmmenu

    ' Magazzino > Gestione cassa (Ctrl+A), Contabilità > Gestione cassa
    Private Sub GestioneCassaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestioneCassaToolStripMenuItem.Click, ToolStripMenuItem26.Click
        With New frmGestioneCassa
            .ShowDialog()
            .Dispose()
        End With
    End Sub
End Class
