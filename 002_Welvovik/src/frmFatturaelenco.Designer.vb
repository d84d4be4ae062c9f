<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFatturaelenco
    Inherits FrmElenco

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'frmFatturaelenco
        '
        Me.Name = "frmFatturaelenco"
        Me.Text = "Elenco fatture"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
