<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAvanzate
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim lblTabelle As System.Windows.Forms.Label
        Me.Tabelle = New System.Windows.Forms.ListBox()
        Me.btn_modifica = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        lblTabelle = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblTabelle
        '
        lblTabelle.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblTabelle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblTabelle.Location = New System.Drawing.Point(3, 9)
        lblTabelle.Name = "lblTabelle"
        lblTabelle.Size = New System.Drawing.Size(376, 20)
        lblTabelle.Text = "Tabelle dell'archivio"
        '
        'Tabelle
        '
        Me.Tabelle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Tabelle.Location = New System.Drawing.Point(3, 33)
        Me.Tabelle.Name = "Tabelle"
        Me.Tabelle.Size = New System.Drawing.Size(376, 368)
        Me.Tabelle.TabIndex = 0
        '
        'btn_modifica
        '
        Me.btn_modifica.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_modifica.Location = New System.Drawing.Point(3, 407)
        Me.btn_modifica.Name = "btn_modifica"
        Me.btn_modifica.Size = New System.Drawing.Size(120, 28)
        Me.btn_modifica.TabIndex = 1
        Me.btn_modifica.Text = "Modifica tabella"
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_chiudi.Location = New System.Drawing.Point(279, 407)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(100, 28)
        Me.btn_chiudi.TabIndex = 2
        Me.btn_chiudi.Text = "Chiudi"
        '
        'FrmAvanzate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 441)
        Me.Controls.Add(lblTabelle)
        Me.Controls.Add(Me.Tabelle)
        Me.Controls.Add(Me.btn_modifica)
        Me.Controls.Add(Me.btn_chiudi)
        Me.KeyPreview = True
        Me.Name = "FrmAvanzate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Avanzate"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Tabelle As System.Windows.Forms.ListBox
    Friend WithEvents btn_modifica As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
End Class
