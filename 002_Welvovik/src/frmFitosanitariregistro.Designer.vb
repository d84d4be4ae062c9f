<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFitosanitariregistro
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dal = New Welvovik.TestoG()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.al = New Welvovik.TestoG()
        Me.btn_aggiorna = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.griglia = New System.Windows.Forms.DataGridView()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(25, 13)
        Me.Label1.Text = "Dal"
        Me.Label1.AutoSize = True
        '
        'dal
        '
        Me.dal.Location = New System.Drawing.Point(45, 12)
        Me.dal.Name = "dal"
        Me.dal.Size = New System.Drawing.Size(90, 20)
        Me.dal.Tipo = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(150, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 13)
        Me.Label2.Text = "Al"
        Me.Label2.AutoSize = True
        '
        'al
        '
        Me.al.Location = New System.Drawing.Point(175, 12)
        Me.al.Name = "al"
        Me.al.Size = New System.Drawing.Size(90, 20)
        Me.al.Tipo = 1
        '
        'btn_aggiorna
        '
        Me.btn_aggiorna.Location = New System.Drawing.Point(280, 10)
        Me.btn_aggiorna.Name = "btn_aggiorna"
        Me.btn_aggiorna.Size = New System.Drawing.Size(90, 23)
        Me.btn_aggiorna.Text = "Aggiorna"
        '
        '
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Location = New System.Drawing.Point(790, 10)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(90, 23)
        Me.btn_chiudi.Text = "Chiudi"
        '
        'griglia
        '
        Me.griglia.Location = New System.Drawing.Point(12, 45)
        Me.griglia.Name = "griglia"
        Me.griglia.Size = New System.Drawing.Size(876, 443)
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.ReadOnly = True
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'frmFitosanitariregistro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 500)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_aggiorna)
        Me.Controls.Add(Me.al)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dal)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmFitosanitariregistro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Registro carico e scarico fitofarmaci"
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dal As Welvovik.TestoG
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents al As Welvovik.TestoG
    Friend WithEvents btn_aggiorna As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
End Class
