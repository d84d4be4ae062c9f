<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFatturaristampa
    Inherits frmFatturaRichiamaRistampa

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmFatturaristampa
        '
        Me.Name = "frmFatturaristampa"
        Me.Text = "Ristampa fattura"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
