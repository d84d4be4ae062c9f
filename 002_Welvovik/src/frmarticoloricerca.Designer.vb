<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmarticoloricerca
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
        Me.ricerca = New System.Windows.Forms.TextBox()
        Me.btn_cerca = New System.Windows.Forms.Button()
        Me.btn_scheda = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.griglia = New System.Windows.Forms.DataGridView()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.Text = "Codice / descrizione"
        Me.Label1.AutoSize = True
        '
        'ricerca
        '
        Me.ricerca.Location = New System.Drawing.Point(130, 12)
        Me.ricerca.Name = "ricerca"
        Me.ricerca.Size = New System.Drawing.Size(300, 20)
        '
        'btn_cerca
        '
        Me.btn_cerca.Location = New System.Drawing.Point(440, 10)
        Me.btn_cerca.Name = "btn_cerca"
        Me.btn_cerca.Size = New System.Drawing.Size(90, 23)
        Me.btn_cerca.Text = "Cerca"
        '
        'btn_scheda
        '
        Me.btn_scheda.Location = New System.Drawing.Point(540, 10)
        Me.btn_scheda.Name = "btn_scheda"
        Me.btn_scheda.Size = New System.Drawing.Size(110, 23)
        Me.btn_scheda.Text = "Scheda articolo"
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Location = New System.Drawing.Point(690, 10)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(90, 23)
        Me.btn_chiudi.Text = "Chiudi"
        '
        'griglia
        '
        Me.griglia.Location = New System.Drawing.Point(12, 45)
        Me.griglia.Name = "griglia"
        Me.griglia.Size = New System.Drawing.Size(776, 443)
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.ReadOnly = True
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'frmarticoloricerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_scheda)
        Me.Controls.Add(Me.btn_cerca)
        Me.Controls.Add(Me.ricerca)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmarticoloricerca"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Ricerca articolo"
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ricerca As System.Windows.Forms.TextBox
    Friend WithEvents btn_cerca As System.Windows.Forms.Button
    Friend WithEvents btn_scheda As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
End Class
