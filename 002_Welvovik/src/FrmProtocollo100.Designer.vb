<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProtocollo100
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
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmProtocollo100))
        Dim Label10 As System.Windows.Forms.Label
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.A = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.B = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Id = New Welvovik.TestoG()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Uscita = New System.Windows.Forms.RadioButton()
        Me.Entrata = New System.Windows.Forms.RadioButton()
        Me.Chkfile = New System.Windows.Forms.CheckBox()
        Me.Nomefile = New Welvovik.TestoG()
        Me.DescOggetto = New Welvovik.TestoG()
        Me.ChkTutti = New System.Windows.Forms.CheckBox()
        Me.NuovoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SalvaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StampaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CopiaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.FiltroOggetto = New Welvovik.TestoG()
        Me.Filtronprot = New Welvovik.TestoG()
        Me.FiltroData = New Welvovik.TestoG()
        Me.Filtro = New Welvovik.TestoG()
        Me.IdOggetto = New Welvovik.TestoG()
        Me.Progressivo = New Welvovik.TestoG()
        Me.Data = New Welvovik.TestoG()
        Me.Idavvocato = New Welvovik.TestoG()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(3, 75)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(104, 20)
        Label1.TabIndex = 18
        Label1.Text = "Data"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(181, 47)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(104, 20)
        Label2.TabIndex = 30
        Label2.Text = "Nome file"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(3, 98)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(104, 20)
        Label3.TabIndex = 31
        Label3.Text = "Progressivo"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(3, 122)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(104, 20)
        Label4.TabIndex = 35
        Label4.Text = "Oggetto"
        '
        'Label5
        '
        Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(3, 401)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(37, 20)
        Label5.TabIndex = 38
        Label5.Text = "Filtri"
        '
        'Label6
        '
        Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(46, 401)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(59, 20)
        Label6.TabIndex = 40
        Label6.Text = "Soggetto"
        '
        'Label7
        '
        Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(211, 401)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(59, 20)
        Label7.TabIndex = 42
        Label7.Text = "Data"
        '
        'Label8
        '
        Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(371, 401)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(34, 20)
        Label8.TabIndex = 44
        Label8.Text = "Prog."
        '
        'Label9
        '
        Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(471, 401)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(59, 20)
        Label9.TabIndex = 46
        Label9.Text = "Oggetto"
        '
        'Griglia
        '
        Me.Griglia.AllowUserToAddRows = False
        Me.Griglia.AllowUserToDeleteRows = False
        Me.Griglia.AllowUserToOrderColumns = True
        Me.Griglia.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.PapayaWhip
        Me.Griglia.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.Griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Griglia.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.A, Me.B})
        Me.Griglia.Location = New System.Drawing.Point(3, 206)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.RowHeadersVisible = False
        Me.Griglia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Griglia.Size = New System.Drawing.Size(758, 177)
        Me.Griglia.TabIndex = 23
        '
        'A
        '
        Me.A.HeaderText = "A"
        Me.A.Name = "A"
        Me.A.ReadOnly = True
        '
        'B
        '
        Me.B.HeaderText = "B"
        Me.B.Name = "B"
        Me.B.ReadOnly = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoToolStripButton, Me.SalvaToolStripButton, Me.StampaToolStripButton, Me.toolStripSeparator, Me.CopiaToolStripButton, Me.toolStripSeparator1, Me.ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(766, 25)
        Me.ToolStrip1.TabIndex = 24
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'Id
        '
        Me.Id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Id.Location = New System.Drawing.Point(433, 48)
        Me.Id.Name = "Id"
        Me.Id.Size = New System.Drawing.Size(65, 20)
        Me.Id.TabIndex = 25
        Me.Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Uscita)
        Me.Panel1.Controls.Add(Me.Entrata)
        Me.Panel1.Location = New System.Drawing.Point(3, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(172, 39)
        Me.Panel1.TabIndex = 27
        '
        'Uscita
        '
        Me.Uscita.AutoSize = True
        Me.Uscita.Location = New System.Drawing.Point(84, 12)
        Me.Uscita.Name = "Uscita"
        Me.Uscita.Size = New System.Drawing.Size(55, 17)
        Me.Uscita.TabIndex = 28
        Me.Uscita.Text = "Uscita"
        Me.Uscita.UseVisualStyleBackColor = True
        '
        'Entrata
        '
        Me.Entrata.AutoSize = True
        Me.Entrata.Checked = True
        Me.Entrata.Location = New System.Drawing.Point(9, 12)
        Me.Entrata.Name = "Entrata"
        Me.Entrata.Size = New System.Drawing.Size(59, 17)
        Me.Entrata.TabIndex = 27
        Me.Entrata.TabStop = True
        Me.Entrata.Text = "Entrata"
        Me.Entrata.UseVisualStyleBackColor = True
        '
        'Chkfile
        '
        Me.Chkfile.AutoSize = True
        Me.Chkfile.Location = New System.Drawing.Point(683, 50)
        Me.Chkfile.Name = "Chkfile"
        Me.Chkfile.Size = New System.Drawing.Size(42, 17)
        Me.Chkfile.TabIndex = 28
        Me.Chkfile.Text = "File"
        Me.Chkfile.UseVisualStyleBackColor = True
        '
        'Nomefile
        '
        Me.Nomefile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Nomefile.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Nomefile.Location = New System.Drawing.Point(281, 47)
        Me.Nomefile.Name = "Nomefile"
        Me.Nomefile.Size = New System.Drawing.Size(146, 20)
        Me.Nomefile.TabIndex = 29
        Me.Nomefile.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DescOggetto
        '
        Me.DescOggetto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescOggetto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.DescOggetto.Location = New System.Drawing.Point(161, 127)
        Me.DescOggetto.Name = "DescOggetto"
        Me.DescOggetto.Size = New System.Drawing.Size(546, 20)
        Me.DescOggetto.TabIndex = 37
        '
        'ChkTutti
        '
        Me.ChkTutti.AutoSize = True
        Me.ChkTutti.Location = New System.Drawing.Point(683, 73)
        Me.ChkTutti.Name = "ChkTutti"
        Me.ChkTutti.Size = New System.Drawing.Size(47, 17)
        Me.ChkTutti.TabIndex = 47
        Me.ChkTutti.Text = "Tutti"
        Me.ChkTutti.UseVisualStyleBackColor = True
        '
        'NuovoToolStripButton
        '
        Me.NuovoToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NuovoToolStripButton.Image = CType(resources.GetObject("NuovoToolStripButton.Image"), System.Drawing.Image)
        Me.NuovoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuovoToolStripButton.Name = "NuovoToolStripButton"
        Me.NuovoToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NuovoToolStripButton.Text = "&Nuovo"
        '
        'SalvaToolStripButton
        '
        Me.SalvaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SalvaToolStripButton.Image = CType(resources.GetObject("SalvaToolStripButton.Image"), System.Drawing.Image)
        Me.SalvaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SalvaToolStripButton.Name = "SalvaToolStripButton"
        Me.SalvaToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SalvaToolStripButton.Text = "&Salva"
        '
        'StampaToolStripButton
        '
        Me.StampaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StampaToolStripButton.Image = CType(resources.GetObject("StampaToolStripButton.Image"), System.Drawing.Image)
        Me.StampaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StampaToolStripButton.Name = "StampaToolStripButton"
        Me.StampaToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.StampaToolStripButton.Text = "&Stampa"
        '
        'CopiaToolStripButton
        '
        Me.CopiaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CopiaToolStripButton.Image = CType(resources.GetObject("CopiaToolStripButton.Image"), System.Drawing.Image)
        Me.CopiaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopiaToolStripButton.Name = "CopiaToolStripButton"
        Me.CopiaToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CopiaToolStripButton.Text = "&Copia"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(32, 22)
        Me.ToolStripButton1.Text = "PDF"
        '
        'FiltroOggetto
        '
        Me.FiltroOggetto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FiltroOggetto.Location = New System.Drawing.Point(536, 401)
        Me.FiltroOggetto.Name = "FiltroOggetto"
        Me.FiltroOggetto.Size = New System.Drawing.Size(83, 20)
        Me.FiltroOggetto.TabIndex = 45
        Me.FiltroOggetto.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'Filtronprot
        '
        Me.Filtronprot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Filtronprot.Location = New System.Drawing.Point(411, 401)
        Me.Filtronprot.Name = "Filtronprot"
        Me.Filtronprot.Size = New System.Drawing.Size(47, 20)
        Me.Filtronprot.TabIndex = 43
        Me.Filtronprot.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'FiltroData
        '
        Me.FiltroData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FiltroData.Location = New System.Drawing.Point(276, 401)
        Me.FiltroData.Name = "FiltroData"
        Me.FiltroData.Size = New System.Drawing.Size(83, 20)
        Me.FiltroData.TabIndex = 41
        Me.FiltroData.Tipo = Welvovik.TestoG.Tipi.Data
        '
        'Filtro
        '
        Me.Filtro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Filtro.Location = New System.Drawing.Point(111, 401)
        Me.Filtro.Name = "Filtro"
        Me.Filtro.Size = New System.Drawing.Size(83, 20)
        Me.Filtro.TabIndex = 39
        Me.Filtro.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'IdOggetto
        '
        Me.IdOggetto.Location = New System.Drawing.Point(111, 125)
        Me.IdOggetto.Name = "IdOggetto"
        Me.IdOggetto.Size = New System.Drawing.Size(44, 20)
        Me.IdOggetto.TabIndex = 36
        Me.IdOggetto.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'Progressivo
        '
        Me.Progressivo.Location = New System.Drawing.Point(111, 101)
        Me.Progressivo.Name = "Progressivo"
        Me.Progressivo.Size = New System.Drawing.Size(92, 20)
        Me.Progressivo.TabIndex = 34
        Me.Progressivo.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'Data
        '
        Me.Data.Location = New System.Drawing.Point(111, 75)
        Me.Data.Name = "Data"
        Me.Data.Size = New System.Drawing.Size(92, 20)
        Me.Data.TabIndex = 33
        Me.Data.Tipo = Welvovik.TestoG.Tipi.Data
        '
        'Idavvocato
        '
        Me.Idavvocato.Location = New System.Drawing.Point(350, 101)
        Me.Idavvocato.Name = "Idavvocato"
        Me.Idavvocato.Size = New System.Drawing.Size(44, 20)
        Me.Idavvocato.TabIndex = 49
        Me.Idavvocato.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(240, 101)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(104, 20)
        Label10.TabIndex = 48
        Label10.Text = "Id Avvocato"
        '
        'FrmProtocollo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(766, 430)
        Me.Controls.Add(Me.Idavvocato)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Me.ChkTutti)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Me.FiltroOggetto)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.Filtronprot)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.FiltroData)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.Filtro)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.DescOggetto)
        Me.Controls.Add(Me.IdOggetto)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.Progressivo)
        Me.Controls.Add(Me.Data)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Nomefile)
        Me.Controls.Add(Me.Chkfile)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Griglia)
        Me.Controls.Add(Label1)
        Me.KeyPreview = True
        Me.Name = "FrmProtocollo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Protocollo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Griglia As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuovoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SalvaToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StampaToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopiaToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Id As Welvovik.TestoG
    Friend WithEvents A As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents B As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Uscita As System.Windows.Forms.RadioButton
    Friend WithEvents Entrata As System.Windows.Forms.RadioButton
    Friend WithEvents Chkfile As System.Windows.Forms.CheckBox
    Friend WithEvents Nomefile As Welvovik.TestoG
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Data As Welvovik.TestoG
    Friend WithEvents Progressivo As Welvovik.TestoG
    Friend WithEvents IdOggetto As Welvovik.TestoG
    Friend WithEvents DescOggetto As Welvovik.TestoG
    Friend WithEvents Filtro As Welvovik.TestoG
    Friend WithEvents FiltroData As Welvovik.TestoG
    Friend WithEvents Filtronprot As Welvovik.TestoG
    Friend WithEvents FiltroOggetto As Welvovik.TestoG
    Friend WithEvents ChkTutti As System.Windows.Forms.CheckBox
    Friend WithEvents Idavvocato As Welvovik.TestoG
End Class
