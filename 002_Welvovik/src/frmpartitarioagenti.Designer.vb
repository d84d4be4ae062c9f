<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmpartitarioagenti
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
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Me.codagente = New Welvovik.TestoG()
        Me.agente_desc = New System.Windows.Forms.Label()
        Me.dalladata = New Welvovik.TestoG()
        Me.alladata = New Welvovik.TestoG()
        Me.btn_visualizza = New System.Windows.Forms.Button()
        Me.btnchiudi = New System.Windows.Forms.Button()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.Totale = New Welvovik.TestoG()
        Label1 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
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
        Label1.TabIndex = 10
        Label1.Text = "Agente (F2)"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(141, 70)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(156, 20)
        Label6.TabIndex = 11
        Label6.Text = "Dalla data"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(141, 93)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(156, 20)
        Label7.TabIndex = 12
        Label7.Text = "Alla data"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(430, 93)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(110, 20)
        Label2.TabIndex = 13
        Label2.Text = "Totale provvigioni"
        '
        'codagente
        '
        Me.codagente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codagente.Location = New System.Drawing.Point(303, 15)
        Me.codagente.Name = "codagente"
        Me.codagente.Size = New System.Drawing.Size(112, 20)
        Me.codagente.TabIndex = 0
        Me.codagente.Tipo = 0
        '
        'agente_desc
        '
        Me.agente_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.agente_desc.Location = New System.Drawing.Point(421, 15)
        Me.agente_desc.Name = "agente_desc"
        Me.agente_desc.Size = New System.Drawing.Size(355, 46)
        Me.agente_desc.TabIndex = 14
        '
        'dalladata
        '
        Me.dalladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dalladata.Location = New System.Drawing.Point(303, 70)
        Me.dalladata.Name = "dalladata"
        Me.dalladata.Size = New System.Drawing.Size(112, 20)
        Me.dalladata.TabIndex = 1
        Me.dalladata.Tipo = 1
        '
        'alladata
        '
        Me.alladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.alladata.Location = New System.Drawing.Point(303, 93)
        Me.alladata.Name = "alladata"
        Me.alladata.Size = New System.Drawing.Size(112, 20)
        Me.alladata.TabIndex = 2
        Me.alladata.Tipo = 1
        '
        'Totale
        '
        Me.Totale.Location = New System.Drawing.Point(546, 93)
        Me.Totale.Name = "Totale"
        Me.Totale.ReadOnly = True
        Me.Totale.Size = New System.Drawing.Size(112, 20)
        Me.Totale.TabIndex = 15
        Me.Totale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Totale.Tipo = 0
        '
        'btn_visualizza
        '
        Me.btn_visualizza.Location = New System.Drawing.Point(12, 15)
        Me.btn_visualizza.Name = "btn_visualizza"
        Me.btn_visualizza.Size = New System.Drawing.Size(123, 34)
        Me.btn_visualizza.TabIndex = 3
        Me.btn_visualizza.Text = "Visualizza"
        Me.btn_visualizza.UseVisualStyleBackColor = True
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglia.Location = New System.Drawing.Point(141, 125)
        Me.griglia.Name = "griglia"
        Me.griglia.ReadOnly = True
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.griglia.Size = New System.Drawing.Size(831, 424)
        Me.griglia.TabIndex = 4
        '
        'btnchiudi
        '
        Me.btnchiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnchiudi.Location = New System.Drawing.Point(12, 515)
        Me.btnchiudi.Name = "btnchiudi"
        Me.btnchiudi.Size = New System.Drawing.Size(123, 34)
        Me.btnchiudi.TabIndex = 5
        Me.btnchiudi.Text = "Chiudi"
        Me.btnchiudi.UseVisualStyleBackColor = True
        '
        'frmpartitarioagenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.btnchiudi)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.btn_visualizza)
        Me.Controls.Add(Me.Totale)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.alladata)
        Me.Controls.Add(Me.dalladata)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.agente_desc)
        Me.Controls.Add(Me.codagente)
        Me.Controls.Add(Label1)
        Me.KeyPreview = True
        Me.Name = "frmpartitarioagenti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Riepilogo agenti"
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents codagente As Welvovik.TestoG
    Friend WithEvents agente_desc As System.Windows.Forms.Label
    Friend WithEvents dalladata As Welvovik.TestoG
    Friend WithEvents alladata As Welvovik.TestoG
    Friend WithEvents Totale As Welvovik.TestoG
    Friend WithEvents btn_visualizza As System.Windows.Forms.Button
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
    Friend WithEvents btnchiudi As System.Windows.Forms.Button
End Class
