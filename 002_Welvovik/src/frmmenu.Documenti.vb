''' <summary>
''' Comandi dei documenti (Stampa > Fattura DDT di fine mese, Tabelle > Modulo fattura report,
''' Tabelle > Parametri fattura elettronica),
''' che nessun gestore apriva.
''' </summary>
Partial Public Class frmmenu

    Private Sub ToolStripMenuItem20_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem20.Click
        With New frmfatturaddt
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ModuloFatturaReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModuloFatturaReportToolStripMenuItem.Click
        With New frmparametriModulireport
            .ShowDialog()
            .Dispose()
        End With
    End Sub
End Class
