''' <summary>
''' Comandi del menu per l'anagrafica che nel Designer non avevano un gestore.
''' </summary>
Partial Class frmmenu

    ' Anagrafica > Riepilogo contabile
    Private Sub RiepilogoContabileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RiepilogoContabileToolStripMenuItem.Click
        With New frmclientiriepilogo
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ' Utility > Calcola codice fiscale
    Private Sub PrimanoteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrimanoteToolStripMenuItem.Click
        With New FormCF
            .ShowDialog()
            .Dispose()
        End With
    End Sub
End Class
