<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCodiceIva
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
        Dim lblId As System.Windows.Forms.Label
        Dim lblCodice As System.Windows.Forms.Label
        Dim lblDescrizione As System.Windows.Forms.Label
        Dim lblAliquota As System.Windows.Forms.Label
        Dim lblTipo As System.Windows.Forms.Label
        Dim lblReparto As System.Windows.Forms.Label
        Dim lblContoricavo As System.Windows.Forms.Label
        Dim lblNatura As System.Windows.Forms.Label
        Dim lblIdFattureInCloud As System.Windows.Forms.Label
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.Id = New Welvovik.TestoG()
        Me.Codice = New Welvovik.TestoG()
        Me.Descrizione = New Welvovik.TestoG()
        Me.Aliquota = New Welvovik.TestoG()
        Me.Tipo = New Welvovik.TestoG()
        Me.Reparto = New Welvovik.TestoG()
        Me.Contoricavo = New Welvovik.TestoG()
        Me.Natura = New Welvovik.TestoG()
        Me.IdFattureInCloud = New Welvovik.TestoG()
        Me.OmaggioRivalsaIva = New System.Windows.Forms.CheckBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btn_salva = New System.Windows.Forms.ToolStripButton()
        Me.btn_elimina = New System.Windows.Forms.ToolStripButton()
        lblId = New System.Windows.Forms.Label()
        lblCodice = New System.Windows.Forms.Label()
        lblDescrizione = New System.Windows.Forms.Label()
        lblAliquota = New System.Windows.Forms.Label()
        lblTipo = New System.Windows.Forms.Label()
        lblReparto = New System.Windows.Forms.Label()
        lblContoricavo = New System.Windows.Forms.Label()
        lblNatura = New System.Windows.Forms.Label()
        lblIdFattureInCloud = New System.Windows.Forms.Label()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblId
        '
        lblId.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblId.Location = New System.Drawing.Point(3, 35)
        lblId.Name = "lblId"
        lblId.Size = New System.Drawing.Size(130, 20)
        lblId.Text = "Id"
        '
        'lblCodice
        '
        lblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice.Location = New System.Drawing.Point(303, 35)
        lblCodice.Name = "lblCodice"
        lblCodice.Size = New System.Drawing.Size(130, 20)
        lblCodice.Text = "Codice"
        '
        'lblDescrizione
        '
        lblDescrizione.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblDescrizione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblDescrizione.Location = New System.Drawing.Point(3, 60)
        lblDescrizione.Name = "lblDescrizione"
        lblDescrizione.Size = New System.Drawing.Size(130, 20)
        lblDescrizione.Text = "Descrizione"
        '
        'lblAliquota
        '
        lblAliquota.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblAliquota.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblAliquota.Location = New System.Drawing.Point(303, 60)
        lblAliquota.Name = "lblAliquota"
        lblAliquota.Size = New System.Drawing.Size(130, 20)
        lblAliquota.Text = "Aliquota"
        '
        'lblTipo
        '
        lblTipo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblTipo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblTipo.Location = New System.Drawing.Point(3, 85)
        lblTipo.Name = "lblTipo"
        lblTipo.Size = New System.Drawing.Size(130, 20)
        lblTipo.Text = "Tipo"
        '
        'lblReparto
        '
        lblReparto.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblReparto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblReparto.Location = New System.Drawing.Point(303, 85)
        lblReparto.Name = "lblReparto"
        lblReparto.Size = New System.Drawing.Size(130, 20)
        lblReparto.Text = "Reparto"
        '
        'lblContoricavo
        '
        lblContoricavo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblContoricavo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblContoricavo.Location = New System.Drawing.Point(3, 110)
        lblContoricavo.Name = "lblContoricavo"
        lblContoricavo.Size = New System.Drawing.Size(130, 20)
        lblContoricavo.Text = "Conto ricavo"
        '
        'lblNatura
        '
        lblNatura.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblNatura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblNatura.Location = New System.Drawing.Point(303, 110)
        lblNatura.Name = "lblNatura"
        lblNatura.Size = New System.Drawing.Size(130, 20)
        lblNatura.Text = "Natura"
        '
        'lblIdFattureInCloud
        '
        lblIdFattureInCloud.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblIdFattureInCloud.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblIdFattureInCloud.Location = New System.Drawing.Point(3, 135)
        lblIdFattureInCloud.Name = "lblIdFattureInCloud"
        lblIdFattureInCloud.Size = New System.Drawing.Size(130, 20)
        lblIdFattureInCloud.Text = "Id FattureInCloud"
        '
        'Griglia
        '
        Me.Griglia.AllowUserToAddRows = False
        Me.Griglia.AllowUserToDeleteRows = False
        Me.Griglia.AllowUserToResizeRows = False
        Me.Griglia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Griglia.Location = New System.Drawing.Point(3, 165)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.ReadOnly = True
        Me.Griglia.RowHeadersVisible = False
        Me.Griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Griglia.Size = New System.Drawing.Size(595, 395)
        Me.Griglia.TabIndex = 30
        '
        'Id
        '
        Me.Id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Id.ReadOnly = True
        Me.Id.Location = New System.Drawing.Point(139, 35)
        Me.Id.Name = "Id"
        Me.Id.Size = New System.Drawing.Size(150, 20)
        Me.Id.TabIndex = 25
        Me.Id.Tipo = 0
        '
        'Codice
        '
        Me.Codice.Location = New System.Drawing.Point(439, 35)
        Me.Codice.Name = "Codice"
        Me.Codice.Size = New System.Drawing.Size(150, 20)
        Me.Codice.TabIndex = 2
        Me.Codice.Tipo = 0
        '
        'Descrizione
        '
        Me.Descrizione.Location = New System.Drawing.Point(139, 60)
        Me.Descrizione.Name = "Descrizione"
        Me.Descrizione.Size = New System.Drawing.Size(150, 20)
        Me.Descrizione.TabIndex = 3
        Me.Descrizione.Tipo = 0
        '
        'Aliquota
        '
        Me.Aliquota.Location = New System.Drawing.Point(439, 60)
        Me.Aliquota.Name = "Aliquota"
        Me.Aliquota.Size = New System.Drawing.Size(150, 20)
        Me.Aliquota.TabIndex = 4
        Me.Aliquota.Tipo = 0
        '
        'Tipo
        '
        Me.Tipo.Location = New System.Drawing.Point(139, 85)
        Me.Tipo.Name = "Tipo"
        Me.Tipo.Size = New System.Drawing.Size(150, 20)
        Me.Tipo.TabIndex = 5
        Me.Tipo.Tipo = 0
        '
        'Reparto
        '
        Me.Reparto.Location = New System.Drawing.Point(439, 85)
        Me.Reparto.Name = "Reparto"
        Me.Reparto.Size = New System.Drawing.Size(150, 20)
        Me.Reparto.TabIndex = 6
        Me.Reparto.Tipo = 0
        '
        'Contoricavo
        '
        Me.Contoricavo.Location = New System.Drawing.Point(139, 110)
        Me.Contoricavo.Name = "Contoricavo"
        Me.Contoricavo.Size = New System.Drawing.Size(150, 20)
        Me.Contoricavo.TabIndex = 7
        Me.Contoricavo.Tipo = 0
        '
        'Natura
        '
        Me.Natura.Location = New System.Drawing.Point(439, 110)
        Me.Natura.Name = "Natura"
        Me.Natura.Size = New System.Drawing.Size(150, 20)
        Me.Natura.TabIndex = 8
        Me.Natura.Tipo = 0
        '
        'IdFattureInCloud
        '
        Me.IdFattureInCloud.Location = New System.Drawing.Point(139, 135)
        Me.IdFattureInCloud.Name = "IdFattureInCloud"
        Me.IdFattureInCloud.Size = New System.Drawing.Size(150, 20)
        Me.IdFattureInCloud.TabIndex = 9
        Me.IdFattureInCloud.Tipo = 0
        '
        'OmaggioRivalsaIva
        '
        Me.OmaggioRivalsaIva.Location = New System.Drawing.Point(303, 135)
        Me.OmaggioRivalsaIva.Name = "OmaggioRivalsaIva"
        Me.OmaggioRivalsaIva.Size = New System.Drawing.Size(280, 20)
        Me.OmaggioRivalsaIva.TabIndex = 10
        Me.OmaggioRivalsaIva.Text = "Omaggio con rivalsa iva"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_salva, Me.btn_elimina})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(603, 25)
        Me.ToolStrip1.TabIndex = 36
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btn_salva
        '
        Me.btn_salva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Text = "Salva (F9)"
        '
        'btn_elimina
        '
        Me.btn_elimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn_elimina.Name = "btn_elimina"
        Me.btn_elimina.Text = "Elimina"
        '
        'frmCodiceIva
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(603, 566)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(Me.Codice)
        Me.Controls.Add(Me.Descrizione)
        Me.Controls.Add(Me.Aliquota)
        Me.Controls.Add(Me.Tipo)
        Me.Controls.Add(Me.Reparto)
        Me.Controls.Add(Me.Contoricavo)
        Me.Controls.Add(Me.Natura)
        Me.Controls.Add(Me.IdFattureInCloud)
        Me.Controls.Add(Me.OmaggioRivalsaIva)
        Me.Controls.Add(Me.Griglia)
        Me.Controls.Add(lblId)
        Me.Controls.Add(lblCodice)
        Me.Controls.Add(lblDescrizione)
        Me.Controls.Add(lblAliquota)
        Me.Controls.Add(lblTipo)
        Me.Controls.Add(lblReparto)
        Me.Controls.Add(lblContoricavo)
        Me.Controls.Add(lblNatura)
        Me.Controls.Add(lblIdFattureInCloud)
        Me.KeyPreview = True
        Me.Name = "frmCodiceIva"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tabella codici iva"
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Griglia As System.Windows.Forms.DataGridView
    Friend WithEvents Id As Welvovik.TestoG
    Friend WithEvents Codice As Welvovik.TestoG
    Friend WithEvents Descrizione As Welvovik.TestoG
    Friend WithEvents Aliquota As Welvovik.TestoG
    Friend WithEvents Tipo As Welvovik.TestoG
    Friend WithEvents Reparto As Welvovik.TestoG
    Friend WithEvents Contoricavo As Welvovik.TestoG
    Friend WithEvents Natura As Welvovik.TestoG
    Friend WithEvents IdFattureInCloud As Welvovik.TestoG
    Friend WithEvents OmaggioRivalsaIva As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btn_salva As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_elimina As System.Windows.Forms.ToolStripButton
End Class
