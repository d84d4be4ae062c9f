<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmpagamento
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
        Dim lblTipoPagamento As System.Windows.Forms.Label
        Dim lblNRate As System.Windows.Forms.Label
        Dim lblTipoScadenza1 As System.Windows.Forms.Label
        Dim lblScadenzaGG As System.Windows.Forms.Label
        Dim lblDecorrenza As System.Windows.Forms.Label
        Dim lblFrequenza As System.Windows.Forms.Label
        Dim lblTipoScadenza2 As System.Windows.Forms.Label
        Dim lblImportoBollo As System.Windows.Forms.Label
        Dim lblCodice_FE As System.Windows.Forms.Label
        Dim lblIbanFE As System.Windows.Forms.Label
        Dim lblIstitutoFinanziarioFE As System.Windows.Forms.Label
        Dim lblcontanti As System.Windows.Forms.Label
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.Id = New Welvovik.TestoG()
        Me.Codice = New Welvovik.TestoG()
        Me.Descrizione = New Welvovik.TestoG()
        Me.TipoPagamento = New Welvovik.TestoG()
        Me.NRate = New Welvovik.TestoG()
        Me.TipoScadenza1 = New Welvovik.TestoG()
        Me.ScadenzaGG = New Welvovik.TestoG()
        Me.Decorrenza = New Welvovik.TestoG()
        Me.Frequenza = New Welvovik.TestoG()
        Me.TipoScadenza2 = New Welvovik.TestoG()
        Me.ImportoBollo = New Welvovik.TestoG()
        Me.Codice_FE = New Welvovik.TestoG()
        Me.IbanFE = New Welvovik.TestoG()
        Me.IstitutoFinanziarioFE = New Welvovik.TestoG()
        Me.contanti = New Welvovik.TestoG()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btn_salva = New System.Windows.Forms.ToolStripButton()
        Me.btn_elimina = New System.Windows.Forms.ToolStripButton()
        lblId = New System.Windows.Forms.Label()
        lblCodice = New System.Windows.Forms.Label()
        lblDescrizione = New System.Windows.Forms.Label()
        lblTipoPagamento = New System.Windows.Forms.Label()
        lblNRate = New System.Windows.Forms.Label()
        lblTipoScadenza1 = New System.Windows.Forms.Label()
        lblScadenzaGG = New System.Windows.Forms.Label()
        lblDecorrenza = New System.Windows.Forms.Label()
        lblFrequenza = New System.Windows.Forms.Label()
        lblTipoScadenza2 = New System.Windows.Forms.Label()
        lblImportoBollo = New System.Windows.Forms.Label()
        lblCodice_FE = New System.Windows.Forms.Label()
        lblIbanFE = New System.Windows.Forms.Label()
        lblIstitutoFinanziarioFE = New System.Windows.Forms.Label()
        lblcontanti = New System.Windows.Forms.Label()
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
        'lblTipoPagamento
        '
        lblTipoPagamento.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblTipoPagamento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblTipoPagamento.Location = New System.Drawing.Point(303, 60)
        lblTipoPagamento.Name = "lblTipoPagamento"
        lblTipoPagamento.Size = New System.Drawing.Size(130, 20)
        lblTipoPagamento.Text = "Tipo pagamento"
        '
        'lblNRate
        '
        lblNRate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblNRate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblNRate.Location = New System.Drawing.Point(3, 85)
        lblNRate.Name = "lblNRate"
        lblNRate.Size = New System.Drawing.Size(130, 20)
        lblNRate.Text = "N. rate"
        '
        'lblTipoScadenza1
        '
        lblTipoScadenza1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblTipoScadenza1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblTipoScadenza1.Location = New System.Drawing.Point(303, 85)
        lblTipoScadenza1.Name = "lblTipoScadenza1"
        lblTipoScadenza1.Size = New System.Drawing.Size(130, 20)
        lblTipoScadenza1.Text = "Tipo scadenza 1"
        '
        'lblScadenzaGG
        '
        lblScadenzaGG.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblScadenzaGG.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblScadenzaGG.Location = New System.Drawing.Point(3, 110)
        lblScadenzaGG.Name = "lblScadenzaGG"
        lblScadenzaGG.Size = New System.Drawing.Size(130, 20)
        lblScadenzaGG.Text = "Scadenza gg"
        '
        'lblDecorrenza
        '
        lblDecorrenza.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblDecorrenza.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblDecorrenza.Location = New System.Drawing.Point(303, 110)
        lblDecorrenza.Name = "lblDecorrenza"
        lblDecorrenza.Size = New System.Drawing.Size(130, 20)
        lblDecorrenza.Text = "Decorrenza"
        '
        'lblFrequenza
        '
        lblFrequenza.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblFrequenza.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblFrequenza.Location = New System.Drawing.Point(3, 135)
        lblFrequenza.Name = "lblFrequenza"
        lblFrequenza.Size = New System.Drawing.Size(130, 20)
        lblFrequenza.Text = "Frequenza"
        '
        'lblTipoScadenza2
        '
        lblTipoScadenza2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblTipoScadenza2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblTipoScadenza2.Location = New System.Drawing.Point(303, 135)
        lblTipoScadenza2.Name = "lblTipoScadenza2"
        lblTipoScadenza2.Size = New System.Drawing.Size(130, 20)
        lblTipoScadenza2.Text = "Tipo scadenza 2"
        '
        'lblImportoBollo
        '
        lblImportoBollo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblImportoBollo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblImportoBollo.Location = New System.Drawing.Point(3, 160)
        lblImportoBollo.Name = "lblImportoBollo"
        lblImportoBollo.Size = New System.Drawing.Size(130, 20)
        lblImportoBollo.Text = "Importo bollo"
        '
        'lblCodice_FE
        '
        lblCodice_FE.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice_FE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice_FE.Location = New System.Drawing.Point(303, 160)
        lblCodice_FE.Name = "lblCodice_FE"
        lblCodice_FE.Size = New System.Drawing.Size(130, 20)
        lblCodice_FE.Text = "Codice FE"
        '
        'lblIbanFE
        '
        lblIbanFE.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblIbanFE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblIbanFE.Location = New System.Drawing.Point(3, 185)
        lblIbanFE.Name = "lblIbanFE"
        lblIbanFE.Size = New System.Drawing.Size(130, 20)
        lblIbanFE.Text = "IBAN FE"
        '
        'lblIstitutoFinanziarioFE
        '
        lblIstitutoFinanziarioFE.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblIstitutoFinanziarioFE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblIstitutoFinanziarioFE.Location = New System.Drawing.Point(303, 185)
        lblIstitutoFinanziarioFE.Name = "lblIstitutoFinanziarioFE"
        lblIstitutoFinanziarioFE.Size = New System.Drawing.Size(130, 20)
        lblIstitutoFinanziarioFE.Text = "Istituto finanziario FE"
        '
        'lblcontanti
        '
        lblcontanti.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblcontanti.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblcontanti.Location = New System.Drawing.Point(3, 210)
        lblcontanti.Name = "lblcontanti"
        lblcontanti.Size = New System.Drawing.Size(130, 20)
        lblcontanti.Text = "Contanti"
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
        Me.Griglia.Location = New System.Drawing.Point(3, 240)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.ReadOnly = True
        Me.Griglia.RowHeadersVisible = False
        Me.Griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Griglia.Size = New System.Drawing.Size(595, 320)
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
        'TipoPagamento
        '
        Me.TipoPagamento.Location = New System.Drawing.Point(439, 60)
        Me.TipoPagamento.Name = "TipoPagamento"
        Me.TipoPagamento.Size = New System.Drawing.Size(150, 20)
        Me.TipoPagamento.TabIndex = 4
        Me.TipoPagamento.Tipo = 0
        '
        'NRate
        '
        Me.NRate.Location = New System.Drawing.Point(139, 85)
        Me.NRate.Name = "NRate"
        Me.NRate.Size = New System.Drawing.Size(150, 20)
        Me.NRate.TabIndex = 5
        Me.NRate.Tipo = 0
        '
        'TipoScadenza1
        '
        Me.TipoScadenza1.Location = New System.Drawing.Point(439, 85)
        Me.TipoScadenza1.Name = "TipoScadenza1"
        Me.TipoScadenza1.Size = New System.Drawing.Size(150, 20)
        Me.TipoScadenza1.TabIndex = 6
        Me.TipoScadenza1.Tipo = 0
        '
        'ScadenzaGG
        '
        Me.ScadenzaGG.Location = New System.Drawing.Point(139, 110)
        Me.ScadenzaGG.Name = "ScadenzaGG"
        Me.ScadenzaGG.Size = New System.Drawing.Size(150, 20)
        Me.ScadenzaGG.TabIndex = 7
        Me.ScadenzaGG.Tipo = 0
        '
        'Decorrenza
        '
        Me.Decorrenza.Location = New System.Drawing.Point(439, 110)
        Me.Decorrenza.Name = "Decorrenza"
        Me.Decorrenza.Size = New System.Drawing.Size(150, 20)
        Me.Decorrenza.TabIndex = 8
        Me.Decorrenza.Tipo = 0
        '
        'Frequenza
        '
        Me.Frequenza.Location = New System.Drawing.Point(139, 135)
        Me.Frequenza.Name = "Frequenza"
        Me.Frequenza.Size = New System.Drawing.Size(150, 20)
        Me.Frequenza.TabIndex = 9
        Me.Frequenza.Tipo = 0
        '
        'TipoScadenza2
        '
        Me.TipoScadenza2.Location = New System.Drawing.Point(439, 135)
        Me.TipoScadenza2.Name = "TipoScadenza2"
        Me.TipoScadenza2.Size = New System.Drawing.Size(150, 20)
        Me.TipoScadenza2.TabIndex = 10
        Me.TipoScadenza2.Tipo = 0
        '
        'ImportoBollo
        '
        Me.ImportoBollo.Location = New System.Drawing.Point(139, 160)
        Me.ImportoBollo.Name = "ImportoBollo"
        Me.ImportoBollo.Size = New System.Drawing.Size(150, 20)
        Me.ImportoBollo.TabIndex = 11
        Me.ImportoBollo.Tipo = 0
        '
        'Codice_FE
        '
        Me.Codice_FE.Location = New System.Drawing.Point(439, 160)
        Me.Codice_FE.Name = "Codice_FE"
        Me.Codice_FE.Size = New System.Drawing.Size(150, 20)
        Me.Codice_FE.TabIndex = 12
        Me.Codice_FE.Tipo = 0
        '
        'IbanFE
        '
        Me.IbanFE.Location = New System.Drawing.Point(139, 185)
        Me.IbanFE.Name = "IbanFE"
        Me.IbanFE.Size = New System.Drawing.Size(150, 20)
        Me.IbanFE.TabIndex = 13
        Me.IbanFE.Tipo = 0
        '
        'IstitutoFinanziarioFE
        '
        Me.IstitutoFinanziarioFE.Location = New System.Drawing.Point(439, 185)
        Me.IstitutoFinanziarioFE.Name = "IstitutoFinanziarioFE"
        Me.IstitutoFinanziarioFE.Size = New System.Drawing.Size(150, 20)
        Me.IstitutoFinanziarioFE.TabIndex = 14
        Me.IstitutoFinanziarioFE.Tipo = 0
        '
        'contanti
        '
        Me.contanti.Location = New System.Drawing.Point(139, 210)
        Me.contanti.Name = "contanti"
        Me.contanti.Size = New System.Drawing.Size(150, 20)
        Me.contanti.TabIndex = 15
        Me.contanti.Tipo = 0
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
        'frmpagamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(603, 566)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(Me.Codice)
        Me.Controls.Add(Me.Descrizione)
        Me.Controls.Add(Me.TipoPagamento)
        Me.Controls.Add(Me.NRate)
        Me.Controls.Add(Me.TipoScadenza1)
        Me.Controls.Add(Me.ScadenzaGG)
        Me.Controls.Add(Me.Decorrenza)
        Me.Controls.Add(Me.Frequenza)
        Me.Controls.Add(Me.TipoScadenza2)
        Me.Controls.Add(Me.ImportoBollo)
        Me.Controls.Add(Me.Codice_FE)
        Me.Controls.Add(Me.IbanFE)
        Me.Controls.Add(Me.IstitutoFinanziarioFE)
        Me.Controls.Add(Me.contanti)
        Me.Controls.Add(Me.Griglia)
        Me.Controls.Add(lblId)
        Me.Controls.Add(lblCodice)
        Me.Controls.Add(lblDescrizione)
        Me.Controls.Add(lblTipoPagamento)
        Me.Controls.Add(lblNRate)
        Me.Controls.Add(lblTipoScadenza1)
        Me.Controls.Add(lblScadenzaGG)
        Me.Controls.Add(lblDecorrenza)
        Me.Controls.Add(lblFrequenza)
        Me.Controls.Add(lblTipoScadenza2)
        Me.Controls.Add(lblImportoBollo)
        Me.Controls.Add(lblCodice_FE)
        Me.Controls.Add(lblIbanFE)
        Me.Controls.Add(lblIstitutoFinanziarioFE)
        Me.Controls.Add(lblcontanti)
        Me.KeyPreview = True
        Me.Name = "frmpagamento"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tabella modalità di pagamento"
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
    Friend WithEvents TipoPagamento As Welvovik.TestoG
    Friend WithEvents NRate As Welvovik.TestoG
    Friend WithEvents TipoScadenza1 As Welvovik.TestoG
    Friend WithEvents ScadenzaGG As Welvovik.TestoG
    Friend WithEvents Decorrenza As Welvovik.TestoG
    Friend WithEvents Frequenza As Welvovik.TestoG
    Friend WithEvents TipoScadenza2 As Welvovik.TestoG
    Friend WithEvents ImportoBollo As Welvovik.TestoG
    Friend WithEvents Codice_FE As Welvovik.TestoG
    Friend WithEvents IbanFE As Welvovik.TestoG
    Friend WithEvents IstitutoFinanziarioFE As Welvovik.TestoG
    Friend WithEvents contanti As Welvovik.TestoG
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btn_salva As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_elimina As System.Windows.Forms.ToolStripButton
End Class
