<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmClientiLista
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
        Dim Label1 As System.Windows.Forms.Label
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.Tipo = New Welvovik.TestoG()
        Me.btnchiudi = New System.Windows.Forms.Button()
        Me.BTN_SCHEDAANAGRAFICA = New System.Windows.Forms.Button()
        Label1 = New System.Windows.Forms.Label()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(141, 15)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(156, 20)
        Label1.TabIndex = 3
        Label1.Text = "Tipo (C/F, vuoto = tutti)"
        '
        'Tipo
        '
        Me.Tipo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Tipo.Location = New System.Drawing.Point(303, 15)
        Me.Tipo.Name = "Tipo"
        Me.Tipo.Size = New System.Drawing.Size(40, 20)
        Me.Tipo.TabIndex = 0
        Me.Tipo.Tipo = 0
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglia.Location = New System.Drawing.Point(141, 45)
        Me.griglia.Name = "griglia"
        Me.griglia.ReadOnly = True
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.griglia.Size = New System.Drawing.Size(831, 504)
        Me.griglia.TabIndex = 1
        '
        'BTN_SCHEDAANAGRAFICA
        '
        Me.BTN_SCHEDAANAGRAFICA.Location = New System.Drawing.Point(12, 45)
        Me.BTN_SCHEDAANAGRAFICA.Name = "BTN_SCHEDAANAGRAFICA"
        Me.BTN_SCHEDAANAGRAFICA.Size = New System.Drawing.Size(123, 34)
        Me.BTN_SCHEDAANAGRAFICA.TabIndex = 2
        Me.BTN_SCHEDAANAGRAFICA.Text = "Scheda anagrafica"
        Me.BTN_SCHEDAANAGRAFICA.UseVisualStyleBackColor = True
        '
        'btnchiudi
        '
        Me.btnchiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnchiudi.Location = New System.Drawing.Point(12, 515)
        Me.btnchiudi.Name = "btnchiudi"
        Me.btnchiudi.Size = New System.Drawing.Size(123, 34)
        Me.btnchiudi.TabIndex = 4
        Me.btnchiudi.Text = "Chiudi"
        Me.btnchiudi.UseVisualStyleBackColor = True
        '
        'FrmClientiLista
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.btnchiudi)
        Me.Controls.Add(Me.BTN_SCHEDAANAGRAFICA)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.Tipo)
        Me.Controls.Add(Me.griglia)
        Me.KeyPreview = True
        Me.Name = "FrmClientiLista"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Elenco schede anagrafiche"
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
    Friend WithEvents Tipo As Welvovik.TestoG
    Friend WithEvents btnchiudi As System.Windows.Forms.Button
    Friend WithEvents BTN_SCHEDAANAGRAFICA As System.Windows.Forms.Button
End Class
