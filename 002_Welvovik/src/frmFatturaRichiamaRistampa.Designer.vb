Partial Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim Label17 As System.Windows.Forms.Label
        Dim Label15 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim Label18 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFatturaRichiamaRistampa))
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tipodocumento = New System.Windows.Forms.ComboBox()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.btn_ristampa = New System.Windows.Forms.Button()
        Me.btn_ingriglia = New System.Windows.Forms.Button()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.Btn_InGrigliaAcquisti = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ImpostaFlagFATTURATOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpostaFlagNONFATTURATOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelezionaTuttiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.nf = New System.Windows.Forms.CheckBox()
        Me.btn_modificadettaglio = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Emessiacliente = New System.Windows.Forms.CheckBox()
        Me.emessiafornitore = New System.Windows.Forms.CheckBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MenùToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiepilogoArticoliDeiDocumentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreaPDFDocumentiSulDesktopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreaFileExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaDocumentiDiCaricoB = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetColonneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParametriToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VersioneLightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabellaCodiciIvaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabellaCodiciPagamentoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggironaSoftwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FatturaElettronicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreaFatturaElettronicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeggiFatturaElettronicaReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.LeggiFatturaElettronicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeggiRigaNToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InviaPECAdSDIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParametriFEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImportOrtomagToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportVisualplaningToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabellaCodiciPagamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.grigliatemp = New System.Windows.Forms.DataGridView()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.grigliavuota = New System.Windows.Forms.CheckBox()
        Me.Avanti = New System.Windows.Forms.Button()
        Me.Indietro = New System.Windows.Forms.Button()
        Me.lblpage = New System.Windows.Forms.Label()
        Me.Operatore = New Welvovik.TestoG()
        Me.Colore = New Welvovik.TestoG()
        Me.Codiceiva = New Welvovik.TestoG()
        Me.codicecig = New Welvovik.TestoG()
        Me.annotazioni = New Welvovik.TestoG()
        Me.idfattura = New Welvovik.TestoG()
        Me.zona = New Welvovik.TestoG()
        Me.citta = New Welvovik.TestoG()
        Me.importo = New Welvovik.TestoG()
        Me.luogo1 = New Welvovik.TestoG()
        Me.codicearticolo = New Welvovik.TestoG()
        Me.lettera = New Welvovik.TestoG()
        Me.griglia = New Welvovik.DoubleBufferedDataGridView()
        Me.alladata = New Welvovik.TestoG()
        Me.dalladata = New Welvovik.TestoG()
        Me.numdoc = New Welvovik.TestoG()
        Me.idcliente = New Welvovik.TestoG()
        Me.cliente_d = New Welvovik.TestoG()
        Me.TerminaleN = New Welvovik.TestoG()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Label17 = New System.Windows.Forms.Label()
        Label15 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Label18 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.grigliatemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 38)
        Label1.Name = "lblCodice"
        Label1.Size = New System.Drawing.Size(129, 20)
        Label1.TabIndex = 30
        Label1.Text = "Codice cliente"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(12, 87)
        Label2.Name = "Label1"
        Label2.Size = New System.Drawing.Size(129, 20)
        Label2.TabIndex = 206
        Label2.Text = "Alla data"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(12, 63)
        Label6.Name = "Label2"
        Label6.Size = New System.Drawing.Size(129, 20)
        Label6.TabIndex = 205
        Label6.Text = "Dalla data"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(12, 110)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(129, 20)
        Label3.TabIndex = 30
        Label3.Text = "Num. documento"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(253, 110)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(58, 20)
        Label5.TabIndex = 221
        Label5.Text = "Lettera"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(561, 113)
        Label7.Name = "Label6"
        Label7.Size = New System.Drawing.Size(129, 20)
        Label7.TabIndex = 226
        Label7.Text = "Codice articolo"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(561, 139)
        Label8.Name = "Label7"
        Label8.Size = New System.Drawing.Size(129, 20)
        Label8.TabIndex = 228
        Label8.Text = "Luogo di destinazione"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(788, 116)
        Label9.Name = "Label8"
        Label9.Size = New System.Drawing.Size(129, 20)
        Label9.TabIndex = 231
        Label9.Text = "Importo maggiore di"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(788, 139)
        Label10.Name = "Label9"
        Label10.Size = New System.Drawing.Size(64, 20)
        Label10.TabIndex = 238
        Label10.Text = "Città"
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(988, 139)
        Label12.Name = "Label10"
        Label12.Size = New System.Drawing.Size(51, 20)
        Label12.TabIndex = 240
        Label12.Text = "Zona"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(788, 91)
        Label13.Name = "Label12"
        Label13.Size = New System.Drawing.Size(129, 20)
        Label13.TabIndex = 247
        Label13.Text = "Annotazioni"
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(1029, 116)
        Label14.Name = "Label13"
        Label14.Size = New System.Drawing.Size(64, 20)
        Label14.TabIndex = 251
        Label14.Text = "CIG"
        '
        'Label17
        '
        Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label17.Location = New System.Drawing.Point(1099, 91)
        Label17.Name = "Label14"
        Label17.Size = New System.Drawing.Size(66, 20)
        Label17.TabIndex = 247
        Label17.Text = "Codice iva"
        '
        'Label15
        '
        Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label15.Location = New System.Drawing.Point(1157, 139)
        Label15.Name = "terter"
        Label15.Size = New System.Drawing.Size(86, 20)
        Label15.TabIndex = 255
        Label15.Text = "Colore (0/1/2)"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(836, 68)
        Label16.Name = "Label15"
        Label16.Size = New System.Drawing.Size(66, 20)
        Label16.TabIndex = 259
        Label16.Text = "Cod.operatore"
        '
        'Label18
        '
        Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label18.Location = New System.Drawing.Point(973, 69)
        Label18.Name = "Label16"
        Label18.Size = New System.Drawing.Size(114, 20)
        Label18.TabIndex = 261
        Label18.Text = "Codice terminale"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(12, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(129, 20)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Tipo documento"
        '
        'tipodocumento
        '
        Me.tipodocumento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tipodocumento.FormattingEnabled = True
        Me.tipodocumento.Location = New System.Drawing.Point(147, 135)
        Me.tipodocumento.Name = "tipodocumento"
        Me.tipodocumento.Size = New System.Drawing.Size(247, 21)
        Me.tipodocumento.TabIndex = 207
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Image = CType(resources.GetObject("btn_chiudi.Image"), System.Drawing.Image)
        Me.btn_chiudi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_chiudi.Location = New System.Drawing.Point(12, 606)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(114, 38)
        Me.btn_chiudi.TabIndex = 211
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_chiudi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'btn_ristampa
        '
        Me.btn_ristampa.Image = CType(resources.GetObject("btn_ristampa.Image"), System.Drawing.Image)
        Me.btn_ristampa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_ristampa.Location = New System.Drawing.Point(12, 167)
        Me.btn_ristampa.Name = "btn_ristampa"
        Me.btn_ristampa.Size = New System.Drawing.Size(114, 43)
        Me.btn_ristampa.TabIndex = 210
        Me.btn_ristampa.Text = "Ristampa documento"
        Me.btn_ristampa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_ristampa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_ristampa.UseVisualStyleBackColor = True
        '
        'btn_ingriglia
        '
        Me.btn_ingriglia.Image = CType(resources.GetObject("btn_ingriglia.Image"), System.Drawing.Image)
        Me.btn_ingriglia.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_ingriglia.Location = New System.Drawing.Point(12, 262)
        Me.btn_ingriglia.Name = "btn_ingriglia"
        Me.btn_ingriglia.Size = New System.Drawing.Size(114, 43)
        Me.btn_ingriglia.TabIndex = 209
        Me.btn_ingriglia.Tag = "1"
        Me.btn_ingriglia.Text = "In griglia scarico"
        Me.btn_ingriglia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_ingriglia.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_ingriglia.UseVisualStyleBackColor = True
        '
        'btn_ok
        '
        Me.btn_ok.Image = CType(resources.GetObject("btn_ok.Image"), System.Drawing.Image)
        Me.btn_ok.Location = New System.Drawing.Point(253, 64)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(125, 43)
        Me.btn_ok.TabIndex = 4
        Me.btn_ok.Text = "Aggiorna documenti scarico"
        Me.btn_ok.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'Btn_InGrigliaAcquisti
        '
        Me.Btn_InGrigliaAcquisti.Image = CType(resources.GetObject("Btn_InGrigliaAcquisti.Image"), System.Drawing.Image)
        Me.Btn_InGrigliaAcquisti.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_InGrigliaAcquisti.Location = New System.Drawing.Point(12, 311)
        Me.Btn_InGrigliaAcquisti.Name = "Btn_InGrigliaAcquisti"
        Me.Btn_InGrigliaAcquisti.Size = New System.Drawing.Size(114, 43)
        Me.Btn_InGrigliaAcquisti.TabIndex = 209
        Me.Btn_InGrigliaAcquisti.Tag = "2"
        Me.Btn_InGrigliaAcquisti.Text = "In griglia acquisti"
        Me.Btn_InGrigliaAcquisti.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Btn_InGrigliaAcquisti.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Btn_InGrigliaAcquisti.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImpostaFlagFATTURATOToolStripMenuItem, Me.ImpostaFlagNONFATTURATOToolStripMenuItem, Me.ToolStripSeparator1, Me.SelezionaTuttiToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(244, 76)
        '
        'ImpostaFlagFATTURATOToolStripMenuItem
        '
        Me.ImpostaFlagFATTURATOToolStripMenuItem.Name = "ImpostaFlagFATTURATOToolStripMenuItem"
        Me.ImpostaFlagFATTURATOToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.ImpostaFlagFATTURATOToolStripMenuItem.Text = "Imposta flag ""FATTURATO"""
        '
        'ImpostaFlagNONFATTURATOToolStripMenuItem
        '
        Me.ImpostaFlagNONFATTURATOToolStripMenuItem.Name = "ImpostaFlagNONFATTURATOToolStripMenuItem"
        Me.ImpostaFlagNONFATTURATOToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.ImpostaFlagNONFATTURATOToolStripMenuItem.Text = "Imposta flag ""NON FATTURATO"""
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(240, 6)
        '
        'SelezionaTuttiToolStripMenuItem
        '
        Me.SelezionaTuttiToolStripMenuItem.Name = "SelezionaTuttiToolStripMenuItem"
        Me.SelezionaTuttiToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.SelezionaTuttiToolStripMenuItem.Text = "Seleziona tutti"
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(12, 410)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(114, 43)
        Me.Button1.TabIndex = 210
        Me.Button1.Text = "Elenco documenti"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(522, 67)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(101, 43)
        Me.Button4.TabIndex = 208
        Me.Button4.Text = "Elimina"
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = False
        '
        'nf
        '
        Me.nf.AutoSize = True
        Me.nf.Location = New System.Drawing.Point(418, 147)
        Me.nf.Name = "nf"
        Me.nf.Size = New System.Drawing.Size(88, 17)
        Me.nf.TabIndex = 216
        Me.nf.Text = "Non fatturato"
        Me.nf.UseVisualStyleBackColor = True
        '
        'btn_modificadettaglio
        '
        Me.btn_modificadettaglio.Image = CType(resources.GetObject("btn_modificadettaglio.Image"), System.Drawing.Image)
        Me.btn_modificadettaglio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_modificadettaglio.Location = New System.Drawing.Point(12, 213)
        Me.btn_modificadettaglio.Name = "btn_modificadettaglio"
        Me.btn_modificadettaglio.Size = New System.Drawing.Size(114, 43)
        Me.btn_modificadettaglio.TabIndex = 218
        Me.btn_modificadettaglio.Text = "Modifica dettaglio"
        Me.btn_modificadettaglio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_modificadettaglio.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_modificadettaglio.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(12, 361)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(114, 43)
        Me.Button2.TabIndex = 219
        Me.Button2.Text = "Partitario"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.Location = New System.Drawing.Point(12, 459)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(114, 43)
        Me.Button8.TabIndex = 223
        Me.Button8.Text = "Contabilità PD"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.Location = New System.Drawing.Point(12, 508)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(114, 43)
        Me.Button9.TabIndex = 224
        Me.Button9.Text = "Movimenti magazzino collegati"
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button9.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 650)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(114, 10)
        Me.ProgressBar1.TabIndex = 233
        '
        'Emessiacliente
        '
        Me.Emessiacliente.AutoSize = True
        Me.Emessiacliente.Checked = True
        Me.Emessiacliente.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Emessiacliente.Location = New System.Drawing.Point(418, 110)
        Me.Emessiacliente.Name = "Emessiacliente"
        Me.Emessiacliente.Size = New System.Drawing.Size(98, 17)
        Me.Emessiacliente.TabIndex = 235
        Me.Emessiacliente.Text = "Emessi a clienti"
        Me.Emessiacliente.UseVisualStyleBackColor = True
        '
        'emessiafornitore
        '
        Me.emessiafornitore.AutoSize = True
        Me.emessiafornitore.Checked = True
        Me.emessiafornitore.CheckState = System.Windows.Forms.CheckState.Checked
        Me.emessiafornitore.Location = New System.Drawing.Point(418, 129)
        Me.emessiafornitore.Name = "emessiafornitore"
        Me.emessiafornitore.Size = New System.Drawing.Size(105, 17)
        Me.emessiafornitore.TabIndex = 234
        Me.emessiafornitore.Text = "Emessi a fornitori"
        Me.emessiafornitore.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(391, 66)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(125, 43)
        Me.Button12.TabIndex = 236
        Me.Button12.Text = "Aggiorna documenti carico"
        Me.Button12.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(629, 67)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(96, 43)
        Me.Button13.TabIndex = 241
        Me.Button13.Text = "Stampa griglia"
        Me.Button13.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button13.UseVisualStyleBackColor = True
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenùToolStripMenuItem, Me.FatturaElettronicaToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1328, 24)
        Me.MenuStrip1.TabIndex = 242
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MenùToolStripMenuItem
        '
        Me.MenùToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripMenuItem22, Me.RiepilogoArticoliDeiDocumentiToolStripMenuItem, Me.ToolStripMenuItem8, Me.CreaPDFDocumentiSulDesktopToolStripMenuItem, Me.ToolStripMenuItem15, Me.ToolStripMenuItem20, Me.ToolStripMenuItem19, Me.ToolStripMenuItem21, Me.CreaFileExportToolStripMenuItem, Me.ModificaDocumentiDiCaricoB, Me.ToolStripMenuItem14, Me.ToolStripMenuItem1, Me.ToolStripSeparator2, Me.ResetColonneToolStripMenuItem, Me.ParametriToolStripMenuItem1, Me.VersioneLightToolStripMenuItem, Me.TabellaCodiciIvaToolStripMenuItem1, Me.TabellaCodiciPagamentoToolStripMenuItem1, Me.AggironaSoftwareToolStripMenuItem})
        Me.MenùToolStripMenuItem.Name = "MenùToolStripMenuItem"
        Me.MenùToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.MenùToolStripMenuItem.Text = "Utility"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(360, 22)
        Me.ToolStripMenuItem9.Text = "Crea nota di credito da documento precedente"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(360, 22)
        Me.ToolStripMenuItem10.Text = "Crea nota e fattura per correzione scissione pagamenti"
        '
        'RiepilogoArticoliDeiDocumentiToolStripMenuItem
        '
        Me.RiepilogoArticoliDeiDocumentiToolStripMenuItem.Name = "RiepilogoArticoliDeiDocumentiToolStripMenuItem"
        Me.RiepilogoArticoliDeiDocumentiToolStripMenuItem.Size = New System.Drawing.Size(360, 22)
        Me.RiepilogoArticoliDeiDocumentiToolStripMenuItem.Text = "Riepilogo articoli dei documenti"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(360, 22)
        Me.ToolStripMenuItem8.Text = "Riepilogo per fatturato cliente"
        '
        'CreaPDFDocumentiSulDesktopToolStripMenuItem
        '
        Me.CreaPDFDocumentiSulDesktopToolStripMenuItem.Name = "CreaPDFDocumentiSulDesktopToolStripMenuItem"
        Me.CreaPDFDocumentiSulDesktopToolStripMenuItem.Size = New System.Drawing.Size(360, 22)
        Me.CreaPDFDocumentiSulDesktopToolStripMenuItem.Text = "Crea PDF documenti sul desktop"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(360, 22)
        Me.ToolStripMenuItem15.Text = "Invia fattura via email"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(360, 22)
        Me.ToolStripMenuItem20.Text = "Invia fattura elettronica via email"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(360, 22)
        Me.ToolStripMenuItem19.Text = "Leggi fattura da riga selezionata"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(360, 22)
        Me.ToolStripMenuItem21.Text = "Lista email inviate"
        '
        'CreaFileExportToolStripMenuItem
        '
        Me.CreaFileExportToolStripMenuItem.Name = "CreaFileExportToolStripMenuItem"
        Me.CreaFileExportToolStripMenuItem.Size = New System.Drawing.Size(360, 22)
        Me.CreaFileExportToolStripMenuItem.Text = "Crea file export MBPCXXXX.DAT"
        '
        'ModificaDocumentiDiCaricoB
        '
        Me.ModificaDocumentiDiCaricoB.Name = "ModificaDocumentiDiCaricoB"
        Me.ModificaDocumentiDiCaricoB.Size = New System.Drawing.Size(360, 22)
        Me.ModificaDocumentiDiCaricoB.Text = "Modifica documenti di carico B"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(360, 22)
        Me.ToolStripMenuItem14.Text = "Crea bolla elettronica"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(360, 22)
        Me.ToolStripMenuItem1.Text = "Cerca doppi articoli in fattura"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(357, 6)
        '
        'ResetColonneToolStripMenuItem
        '
        Me.ResetColonneToolStripMenuItem.Name = "ResetColonneToolStripMenuItem"
        Me.ResetColonneToolStripMenuItem.Size = New System.Drawing.Size(360, 22)
        Me.ResetColonneToolStripMenuItem.Text = "Reset colonne"
        '
        'ParametriToolStripMenuItem1
        '
        Me.ParametriToolStripMenuItem1.Name = "ParametriToolStripMenuItem1"
        Me.ParametriToolStripMenuItem1.Size = New System.Drawing.Size(360, 22)
        Me.ParametriToolStripMenuItem1.Text = "Parametri"
        '
        'VersioneLightToolStripMenuItem
        '
        Me.VersioneLightToolStripMenuItem.Name = "VersioneLightToolStripMenuItem"
        Me.VersioneLightToolStripMenuItem.Size = New System.Drawing.Size(360, 22)
        Me.VersioneLightToolStripMenuItem.Text = "Versione Light"
        '
        'TabellaCodiciIvaToolStripMenuItem1
        '
        Me.TabellaCodiciIvaToolStripMenuItem1.Name = "TabellaCodiciIvaToolStripMenuItem1"
        Me.TabellaCodiciIvaToolStripMenuItem1.Size = New System.Drawing.Size(360, 22)
        Me.TabellaCodiciIvaToolStripMenuItem1.Text = "Tabella codici iva"
        '
        'TabellaCodiciPagamentoToolStripMenuItem1
        '
        Me.TabellaCodiciPagamentoToolStripMenuItem1.Name = "TabellaCodiciPagamentoToolStripMenuItem1"
        Me.TabellaCodiciPagamentoToolStripMenuItem1.Size = New System.Drawing.Size(360, 22)
        Me.TabellaCodiciPagamentoToolStripMenuItem1.Text = "Tabella codici pagamento"
        '
        'AggironaSoftwareToolStripMenuItem
        '
        Me.AggironaSoftwareToolStripMenuItem.Name = "AggironaSoftwareToolStripMenuItem"
        Me.AggironaSoftwareToolStripMenuItem.Size = New System.Drawing.Size(360, 22)
        Me.AggironaSoftwareToolStripMenuItem.Text = "Aggiorna software"
        '
        'FatturaElettronicaToolStripMenuItem
        '
        Me.FatturaElettronicaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreaFatturaElettronicaToolStripMenuItem, Me.ToolStripMenuItem4, Me.ToolStripMenuItem3, Me.ToolStripMenuItem17, Me.ToolStripMenuItem18, Me.LeggiFatturaElettronicaReport, Me.ToolStripMenuItem2, Me.ToolStripSeparator3, Me.ToolStripMenuItem16, Me.ToolStripMenuItem12, Me.ToolStripMenuItem13, Me.ToolStripSeparator5, Me.LeggiFatturaElettronicaToolStripMenuItem, Me.LeggiRigaNToolStripMenuItem, Me.InviaPECAdSDIToolStripMenuItem, Me.ParametriFEToolStripMenuItem, Me.ToolStripSeparator4, Me.ImportOrtomagToolStripMenuItem, Me.ImportVisualplaningToolStripMenuItem, Me.ToolStripMenuItem7, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem11, Me.TabellaCodiciPagamentoToolStripMenuItem})
        Me.FatturaElettronicaToolStripMenuItem.Name = "FatturaElettronicaToolStripMenuItem"
        Me.FatturaElettronicaToolStripMenuItem.Size = New System.Drawing.Size(115, 20)
        Me.FatturaElettronicaToolStripMenuItem.Text = "Fattura elettronica"
        '
        'CreaFatturaElettronicaToolStripMenuItem
        '
        Me.CreaFatturaElettronicaToolStripMenuItem.Name = "CreaFatturaElettronicaToolStripMenuItem"
        Me.CreaFatturaElettronicaToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.CreaFatturaElettronicaToolStripMenuItem.Tag = "massiva"
        Me.CreaFatturaElettronicaToolStripMenuItem.Text = "Crea fattura elettronica massiva XML"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem4.Text = "Crea fattura elettronica XML solo selezionate"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem3.Text = "Fatturazioneelettronica.aruba.it"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem17.Tag = ""
        Me.ToolStripMenuItem17.Text = "Crea fattura elettronica OOP"
        Me.ToolStripMenuItem17.Visible = False
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem18.Text = "Crea fattura elettronica GIT"
        '
        'LeggiFatturaElettronicaReport
        '
        Me.LeggiFatturaElettronicaReport.Name = "LeggiFatturaElettronicaReport"
        Me.LeggiFatturaElettronicaReport.Size = New System.Drawing.Size(308, 22)
        Me.LeggiFatturaElettronicaReport.Text = "Leggi fattura elettronica  da file"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem2.Text = "Sfoglia cartella FE"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(305, 6)
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem16.Tag = "massiva"
        Me.ToolStripMenuItem16.Text = "Invio a FattureInCloud Auth2"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem12.Text = "www.fattureincloud.it"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem13.Text = "Invio a FattureInCloud API"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(305, 6)
        '
        'LeggiFatturaElettronicaToolStripMenuItem
        '
        Me.LeggiFatturaElettronicaToolStripMenuItem.Name = "LeggiFatturaElettronicaToolStripMenuItem"
        Me.LeggiFatturaElettronicaToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.LeggiFatturaElettronicaToolStripMenuItem.Text = "Leggi fattura elettronica in XML"
        Me.LeggiFatturaElettronicaToolStripMenuItem.Visible = False
        '
        'LeggiRigaNToolStripMenuItem
        '
        Me.LeggiRigaNToolStripMenuItem.Name = "LeggiRigaNToolStripMenuItem"
        Me.LeggiRigaNToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.LeggiRigaNToolStripMenuItem.Text = "Leggi riga N."
        '
        'InviaPECAdSDIToolStripMenuItem
        '
        Me.InviaPECAdSDIToolStripMenuItem.Name = "InviaPECAdSDIToolStripMenuItem"
        Me.InviaPECAdSDIToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.InviaPECAdSDIToolStripMenuItem.Text = "Invia PEC al SDI"
        Me.InviaPECAdSDIToolStripMenuItem.Visible = False
        '
        'ParametriFEToolStripMenuItem
        '
        Me.ParametriFEToolStripMenuItem.Name = "ParametriFEToolStripMenuItem"
        Me.ParametriFEToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.ParametriFEToolStripMenuItem.Text = "Parametri FE"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(305, 6)
        '
        'ImportOrtomagToolStripMenuItem
        '
        Me.ImportOrtomagToolStripMenuItem.Name = "ImportOrtomagToolStripMenuItem"
        Me.ImportOrtomagToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.ImportOrtomagToolStripMenuItem.Text = "Import Ortomag"
        '
        'ImportVisualplaningToolStripMenuItem
        '
        Me.ImportVisualplaningToolStripMenuItem.Name = "ImportVisualplaningToolStripMenuItem"
        Me.ImportVisualplaningToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.ImportVisualplaningToolStripMenuItem.Text = "Import VisualPlanning"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem7.Text = "Import TelneVel"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem5.Text = "Import AvvocatiN"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem6.Text = "Import Oleificio"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem11.Text = "Import Wincash"
        '
        'TabellaCodiciPagamentoToolStripMenuItem
        '
        Me.TabellaCodiciPagamentoToolStripMenuItem.Name = "TabellaCodiciPagamentoToolStripMenuItem"
        Me.TabellaCodiciPagamentoToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.TabellaCodiciPagamentoToolStripMenuItem.Text = "Crea file export"
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(12, 557)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(114, 43)
        Me.Button3.TabIndex = 244
        Me.Button3.Text = "Form scarico"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(1310, 154)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(13, 13)
        Me.Label11.TabIndex = 245
        Me.Label11.Text = "  "
        '
        'grigliatemp
        '
        Me.grigliatemp.AllowUserToAddRows = False
        Me.grigliatemp.AllowUserToDeleteRows = False
        Me.grigliatemp.AllowUserToOrderColumns = True
        Me.grigliatemp.AllowUserToResizeRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Lavender
        Me.grigliatemp.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.grigliatemp.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliatemp.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grigliatemp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grigliatemp.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grigliatemp.DefaultCellStyle = DataGridViewCellStyle13
        Me.grigliatemp.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grigliatemp.Location = New System.Drawing.Point(1220, 35)
        Me.grigliatemp.Name = "grigliatemp"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliatemp.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grigliatemp.RowHeadersVisible = False
        Me.grigliatemp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grigliatemp.Size = New System.Drawing.Size(73, 57)
        Me.grigliatemp.TabIndex = 249
        Me.grigliatemp.Visible = False
        '
        'grigliavuota
        '
        Me.grigliavuota.AutoSize = True
        Me.grigliavuota.Location = New System.Drawing.Point(88, 285)
        Me.grigliavuota.Name = "grigliavuota"
        Me.grigliavuota.Size = New System.Drawing.Size(33, 17)
        Me.grigliavuota.TabIndex = 253
        Me.grigliavuota.Text = "V"
        Me.grigliavuota.UseVisualStyleBackColor = True
        '
        'Avanti
        '
        Me.Avanti.Location = New System.Drawing.Point(629, 35)
        Me.Avanti.Name = "Avanti"
        Me.Avanti.Size = New System.Drawing.Size(45, 26)
        Me.Avanti.TabIndex = 257
        Me.Avanti.Text = ">>>"
        Me.Avanti.UseVisualStyleBackColor = True
        '
        'Indietro
        '
        Me.Indietro.Location = New System.Drawing.Point(578, 35)
        Me.Indietro.Name = "Indietro"
        Me.Indietro.Size = New System.Drawing.Size(45, 26)
        Me.Indietro.TabIndex = 256
        Me.Indietro.Text = "<<<"
        Me.Indietro.UseVisualStyleBackColor = True
        '
        'lblpage
        '
        Me.lblpage.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblpage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblpage.Location = New System.Drawing.Point(680, 38)
        Me.lblpage.Name = "lblpage"
        Me.lblpage.Size = New System.Drawing.Size(66, 23)
        Me.lblpage.TabIndex = 258
        Me.lblpage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Operatore
        '
        Me.Operatore.BackColor = System.Drawing.Color.White
        Me.Operatore.Location = New System.Drawing.Point(908, 69)
        Me.Operatore.Name = "Operatore"
        Me.Operatore.Size = New System.Drawing.Size(59, 20)
        Me.Operatore.TabIndex = 260
        Me.Operatore.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'Colore
        '
        Me.Colore.BackColor = System.Drawing.Color.White
        Me.Colore.Location = New System.Drawing.Point(1249, 139)
        Me.Colore.Name = "Colore"
        Me.Colore.Size = New System.Drawing.Size(44, 20)
        Me.Colore.TabIndex = 254
        Me.Colore.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'Codiceiva
        '
        Me.Codiceiva.BackColor = System.Drawing.Color.White
        Me.Codiceiva.Location = New System.Drawing.Point(1171, 92)
        Me.Codiceiva.Name = "Codiceiva"
        Me.Codiceiva.Size = New System.Drawing.Size(42, 20)
        Me.Codiceiva.TabIndex = 252
        Me.Codiceiva.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'codicecig
        '
        Me.codicecig.BackColor = System.Drawing.Color.White
        Me.codicecig.Location = New System.Drawing.Point(1099, 116)
        Me.codicecig.Name = "codicecig"
        Me.codicecig.Size = New System.Drawing.Size(224, 20)
        Me.codicecig.TabIndex = 250
        Me.codicecig.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'annotazioni
        '
        Me.annotazioni.BackColor = System.Drawing.Color.White
        Me.annotazioni.Location = New System.Drawing.Point(923, 91)
        Me.annotazioni.Name = "annotazioni"
        Me.annotazioni.Size = New System.Drawing.Size(164, 20)
        Me.annotazioni.TabIndex = 246
        Me.annotazioni.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'idfattura
        '
        Me.idfattura.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.idfattura.Location = New System.Drawing.Point(788, 68)
        Me.idfattura.Multiline = True
        Me.idfattura.Name = "idfattura"
        Me.idfattura.Size = New System.Drawing.Size(42, 20)
        Me.idfattura.TabIndex = 243
        Me.idfattura.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.idfattura.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'zona
        '
        Me.zona.BackColor = System.Drawing.Color.White
        Me.zona.Location = New System.Drawing.Point(1045, 139)
        Me.zona.Name = "zona"
        Me.zona.Size = New System.Drawing.Size(102, 20)
        Me.zona.TabIndex = 239
        Me.zona.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'citta
        '
        Me.citta.BackColor = System.Drawing.Color.White
        Me.citta.Location = New System.Drawing.Point(858, 139)
        Me.citta.Name = "citta"
        Me.citta.Size = New System.Drawing.Size(124, 20)
        Me.citta.TabIndex = 237
        Me.citta.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'importo
        '
        Me.importo.BackColor = System.Drawing.Color.White
        Me.importo.Location = New System.Drawing.Point(923, 116)
        Me.importo.Name = "importo"
        Me.importo.Size = New System.Drawing.Size(100, 20)
        Me.importo.TabIndex = 230
        Me.importo.Tipo = Welvovik.TestoG.TipoDati.Valuta
        '
        'luogo1
        '
        Me.luogo1.BackColor = System.Drawing.Color.White
        Me.luogo1.Location = New System.Drawing.Point(696, 139)
        Me.luogo1.Name = "luogo1"
        Me.luogo1.Size = New System.Drawing.Size(86, 20)
        Me.luogo1.TabIndex = 227
        Me.luogo1.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'codicearticolo
        '
        Me.codicearticolo.BackColor = System.Drawing.Color.White
        Me.codicearticolo.Location = New System.Drawing.Point(696, 113)
        Me.codicearticolo.Name = "codicearticolo"
        Me.codicearticolo.Size = New System.Drawing.Size(86, 20)
        Me.codicearticolo.TabIndex = 225
        Me.codicearticolo.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'lettera
        '
        Me.lettera.BackColor = System.Drawing.Color.White
        Me.lettera.Location = New System.Drawing.Point(317, 111)
        Me.lettera.Name = "lettera"
        Me.lettera.Size = New System.Drawing.Size(61, 20)
        Me.lettera.TabIndex = 220
        Me.lettera.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.AllowUserToOrderColumns = True
        Me.griglia.AllowUserToResizeRows = False
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.Lavender
        Me.griglia.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle18
        Me.griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglia.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.griglia.DefaultCellStyle = DataGridViewCellStyle20
        Me.griglia.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.griglia.Location = New System.Drawing.Point(132, 170)
        Me.griglia.Name = "griglia"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.RowHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.griglia.RowHeadersVisible = False
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.griglia.Size = New System.Drawing.Size(1191, 449)
        Me.griglia.TabIndex = 212
        '
        'alladata
        '
        Me.alladata.BackColor = System.Drawing.Color.White
        Me.alladata.Location = New System.Drawing.Point(147, 89)
        Me.alladata.Name = "alladata"
        Me.alladata.Size = New System.Drawing.Size(100, 20)
        Me.alladata.TabIndex = 2
        Me.alladata.Tipo = Welvovik.TestoG.TipoDati.Data
        '
        'dalladata
        '
        Me.dalladata.BackColor = System.Drawing.Color.White
        Me.dalladata.Location = New System.Drawing.Point(147, 63)
        Me.dalladata.Name = "dalladata"
        Me.dalladata.Size = New System.Drawing.Size(100, 20)
        Me.dalladata.TabIndex = 1
        Me.dalladata.Tipo = Welvovik.TestoG.TipoDati.Data
        '
        'numdoc
        '
        Me.numdoc.BackColor = System.Drawing.Color.White
        Me.numdoc.Location = New System.Drawing.Point(147, 110)
        Me.numdoc.Name = "numdoc"
        Me.numdoc.Size = New System.Drawing.Size(100, 20)
        Me.numdoc.TabIndex = 3
        Me.numdoc.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'idcliente
        '
        Me.idcliente.BackColor = System.Drawing.Color.White
        Me.idcliente.Location = New System.Drawing.Point(147, 38)
        Me.idcliente.Name = "idcliente"
        Me.idcliente.Size = New System.Drawing.Size(53, 20)
        Me.idcliente.TabIndex = 0
        Me.idcliente.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'cliente_d
        '
        Me.cliente_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cliente_d.Location = New System.Drawing.Point(206, 38)
        Me.cliente_d.Multiline = True
        Me.cliente_d.Name = "cliente_d"
        Me.cliente_d.Size = New System.Drawing.Size(357, 20)
        Me.cliente_d.TabIndex = 31
        Me.cliente_d.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cliente_d.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'TerminaleN
        '
        Me.TerminaleN.BackColor = System.Drawing.Color.White
        Me.TerminaleN.Location = New System.Drawing.Point(1099, 69)
        Me.TerminaleN.Name = "TerminaleN"
        Me.TerminaleN.Size = New System.Drawing.Size(66, 20)
        Me.TerminaleN.TabIndex = 262
        Me.TerminaleN.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(360, 22)
        Me.ToolStripMenuItem22.Text = "Incrocia Documenti emessi con Partitario"
        '
        'frmFatturaRichiamaRistampa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(1328, 656)
        Me.Controls.Add(Me.TerminaleN)
        Me.Controls.Add(Label18)
        Me.Controls.Add(Me.Operatore)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Me.lblpage)
        Me.Controls.Add(Me.Avanti)
        Me.Controls.Add(Me.Indietro)
        Me.Controls.Add(Me.Colore)
        Me.Controls.Add(Label15)
        Me.Controls.Add(Me.grigliavuota)
        Me.Controls.Add(Me.Codiceiva)
        Me.Controls.Add(Me.codicecig)
        Me.Controls.Add(Label14)
        Me.Controls.Add(Me.grigliatemp)
        Me.Controls.Add(Me.annotazioni)
        Me.Controls.Add(Label17)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.idfattura)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.zona)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Me.citta)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Emessiacliente)
        Me.Controls.Add(Me.emessiafornitore)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.importo)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Me.luogo1)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.codicearticolo)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.lettera)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.btn_modificadettaglio)
        Me.Controls.Add(Me.nf)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btn_ristampa)
        Me.Controls.Add(Me.Btn_InGrigliaAcquisti)
        Me.Controls.Add(Me.btn_ingriglia)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.tipodocumento)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.alladata)
        Me.Controls.Add(Me.dalladata)
        Me.Controls.Add(Me.numdoc)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.idcliente)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.cliente_d)
        Me.Controls.Add(Label1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmFatturaRichiamaRistampa"
        Me.ShowInTaskbar = False
        Me.Text = "Richiama e ristampa"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.grigliatemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
