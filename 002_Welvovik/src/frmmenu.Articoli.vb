''' <summary>
''' Comandi di Magazzino (Variazione prezzi in lista, Scheda riparazione, Utility CRAI) e di
''' Servizio > Macro su archivi > Gestione record, che nel Designer non avevano un gestore.
''' </summary>
Partial Class frmmenu

    Private Sub ToolStripMenuItem36_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem36.Click
        With New frmprezzimodifica
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub SchedaRiparazioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SchedaRiparazioneToolStripMenuItem.Click
        With New Frmriparazionelista
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub UtilityCRAIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UtilityCRAIToolStripMenuItem.Click
        With New frmcraiattivaofferte
            .ShowDialog()
            .Dispose()
        End With
    End Sub

End Class
