''' <summary>
''' Comandi di Tabelle > Chiamate ed interventi, che nessun gestore apriva.
''' </summary>
Partial Public Class frmmenu

    ''' <summary>
    ''' None of these four handlers checks TipoUtente or glchiaveutente, so any user can open these
    ''' windows.
    ''' </summary>
    Private Sub ToolStripMenuItem52_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem52.Click
        With New frmchiamatehome
            ' ShowDialog blocks the menu until the window closes, so the Dispose that follows only
            ' runs once the user is done with it.
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ArchivioInterventiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArchivioInterventiToolStripMenuItem.Click
        With New frmchiamatefoglioviaggio
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ApparecchiEDispositiviToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ApparecchiEDispositiviToolStripMenuItem.Click
        With New frmchiamateapparecchi
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ArchivioTecniciToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ArchivioTecniciToolStripMenuItem.Click
        ' Each click builds a new instance, so nothing carries over between openings.
        With New frmchiamatetecnici
            .ShowDialog()
            .Dispose()
        End With
    End Sub
End Class
