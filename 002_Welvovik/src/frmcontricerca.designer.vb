Partial Class frmcontricerca
    Inherits System.Windows.Forms.Form

    'Nota: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmcontricerca))
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label38 As System.Windows.Forms.Label
        Dim Label39 As System.Windows.Forms.Label
        Dim Label40 As System.Windows.Forms.Label
        Dim Label41 As System.Windows.Forms.Label
        Dim Label42 As System.Windows.Forms.Label
        Dim Label43 As System.Windows.Forms.Label
        Dim Label44 As System.Windows.Forms.Label
        Dim Label45 As System.Windows.Forms.Label
        Dim Label46 As System.Windows.Forms.Label
        Dim Label47 As System.Windows.Forms.Label
        Dim Label48 As System.Windows.Forms.Label
        Dim Label49 As System.Windows.Forms.Label
        Dim Label50 As System.Windows.Forms.Label
        Dim selectedStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ArticoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScaricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovoToolStripMenuItem = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CaricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovoToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabelleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UtentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParametriFatturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CambioPasswordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpostaStampanteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Aggiorna = New System.Windows.Forms.Button()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.MenùToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabelleToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioniDiStampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnteprimaDiStampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnteprimaDiStamToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.FineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BilancinoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MastrinoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PianoDeiContiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CausaliContabilitàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConteggioIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.RicostruzioneSaldiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChiusuraContabileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenùToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzionePaginaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.RicodificaCodiceContoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportRegistrazioniDaFileExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportRegistrazioneDaFattureElettronicheZipToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportRegistrazioniDaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenùToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpzioniPaginaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.NuovoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ApriToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SalvaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StampaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.TagliaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CopiaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.IncollaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ConSaldoIniziale = New System.Windows.Forms.CheckBox()
        Me.BtnChiudi = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.MovimentiDare = New System.Windows.Forms.CheckBox()
        Me.MovimentiAvere = New System.Windows.Forms.CheckBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.chk_filtraperdatadoc = New System.Windows.Forms.CheckBox()
        Me.chk_totaliregistrazione = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.indicaallegato = New System.Windows.Forms.CheckBox()
        Me.IdCentro = New System.Windows.Forms.Label()
        Me.chk_escludisecondaria = New System.Windows.Forms.CheckBox()
        Me.EscludiFattureChiuse = New System.Windows.Forms.CheckBox()
        Me.CentroDescrizione = New Welvovik.TestoG()
        Me.CentroCodice = New Welvovik.TestoG()
        Me.testoinpdf = New Welvovik.TestoG()
        Me.id = New Welvovik.TestoG()
        Me.Escludicausali = New Welvovik.TestoG()
        Me.alladata = New Welvovik.TestoG()
        Me.dalladata = New Welvovik.TestoG()
        Me.tiposottoconto = New Welvovik.TestoG()
        Me.sezionalefatturazione = New Welvovik.TestoG()
        Me.partedinota = New Welvovik.TestoG()
        Me.allimporto = New Welvovik.TestoG()
        Me.dallimporto = New Welvovik.TestoG()
        Me.descrizione = New Welvovik.TestoG()
        Me.descrizionec = New Welvovik.TestoG()
        Me.Datadoc = New Welvovik.TestoG()
        Me.sottoconto = New Welvovik.TestoG()
        Me.codice = New Welvovik.TestoG()
        Me.causale = New Welvovik.TestoG()
        Me.idcausale = New Welvovik.TestoG()
        Me.Numdoc = New Welvovik.TestoG()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.ImportoAChiudere = New Welvovik.TestoG()
        Me.IdCausaleChiusura = New Welvovik.TestoG()
        Me.Button7 = New System.Windows.Forms.Button()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label38 = New System.Windows.Forms.Label()
        Label39 = New System.Windows.Forms.Label()
        Label40 = New System.Windows.Forms.Label()
        Label41 = New System.Windows.Forms.Label()
        Label42 = New System.Windows.Forms.Label()
        Label43 = New System.Windows.Forms.Label()
        Label44 = New System.Windows.Forms.Label()
        Label45 = New System.Windows.Forms.Label()
        Label46 = New System.Windows.Forms.Label()
        Label47 = New System.Windows.Forms.Label()
        Label48 = New System.Windows.Forms.Label()
        Label49 = New System.Windows.Forms.Label()
        Label50 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(161, 58)
        Label1.Name = "LblPassword"
        Label1.Size = New System.Drawing.Size(122, 20)
        Label1.TabIndex = 23
        Label1.Text = "Dalla data"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(161, 84)
        Label2.Name = "Label1"
        Label2.Size = New System.Drawing.Size(122, 20)
        Label2.TabIndex = 22
        Label2.Text = "Alla data"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(383, 116)
        Label3.Name = "Label2"
        Label3.Size = New System.Drawing.Size(63, 20)
        Label3.TabIndex = 41
        Label3.Text = "Num.doc."
        AddHandler Label3.Click, AddressOf Me.Label2_Click
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(161, 137)
        Label4.Name = "Label3"
        Label4.Size = New System.Drawing.Size(122, 20)
        Label4.TabIndex = 40
        Label4.Text = "Causale"
        '
        'Label38
        '
        Label38.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label38.Location = New System.Drawing.Point(161, 163)
        Label38.Name = "Label7"
        Label38.Size = New System.Drawing.Size(122, 20)
        Label38.TabIndex = 252
        Label38.Text = "Conto"
        AddHandler Label38.Click, AddressOf Me.Label7_Click
        '
        'Label39
        '
        Label39.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label39.Location = New System.Drawing.Point(161, 188)
        Label39.Name = "Label4"
        Label39.Size = New System.Drawing.Size(122, 20)
        Label39.TabIndex = 255
        Label39.Text = "Sottoconto"
        '
        'Label40
        '
        Label40.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label40.Location = New System.Drawing.Point(161, 114)
        Label40.Name = "Label5"
        Label40.Size = New System.Drawing.Size(122, 20)
        Label40.TabIndex = 257
        Label40.Text = "Data doc."
        '
        'Label41
        '
        Label41.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label41.Location = New System.Drawing.Point(555, 58)
        Label41.Name = "Label6"
        Label41.Size = New System.Drawing.Size(122, 20)
        Label41.TabIndex = 261
        Label41.Text = "Dall'importo"
        '
        'Label42
        '
        Label42.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label42.Location = New System.Drawing.Point(555, 84)
        Label42.Name = "Label8"
        Label42.Size = New System.Drawing.Size(122, 20)
        Label42.TabIndex = 263
        Label42.Text = "All'importo"
        '
        'Label43
        '
        Label43.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label43.Location = New System.Drawing.Point(555, 112)
        Label43.Name = "Label9"
        Label43.Size = New System.Drawing.Size(122, 20)
        Label43.TabIndex = 265
        Label43.Text = "Parte di nota"
        '
        'Label44
        '
        Label44.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label44.Location = New System.Drawing.Point(555, 33)
        Label44.Name = "Label10"
        Label44.Size = New System.Drawing.Size(122, 20)
        Label44.TabIndex = 267
        Label44.Text = "Sezionale"
        '
        'Label45
        '
        Label45.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label45.Location = New System.Drawing.Point(900, 86)
        Label45.Name = "Label11"
        Label45.Size = New System.Drawing.Size(93, 20)
        Label45.TabIndex = 279
        Label45.Text = "Escludi causali"
        '
        'Label46
        '
        Label46.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label46.Location = New System.Drawing.Point(161, 33)
        Label46.Name = "Label12"
        Label46.Size = New System.Drawing.Size(122, 20)
        Label46.TabIndex = 281
        Label46.Text = "Id registrazione"
        '
        'Label47
        '
        Label47.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label47.Location = New System.Drawing.Point(900, 35)
        Label47.Name = "Label13"
        Label47.Size = New System.Drawing.Size(93, 20)
        Label47.TabIndex = 284
        Label47.Text = "Testo in PDF (/)"
        '
        'Label48
        '
        Label48.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label48.Location = New System.Drawing.Point(694, 189)
        Label48.Name = "Label14"
        Label48.Size = New System.Drawing.Size(61, 20)
        Label48.TabIndex = 323
        Label48.Text = "Centro"
        '
        'Label49
        '
        Label49.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label49.Location = New System.Drawing.Point(999, 63)
        Label49.Name = "Label15"
        Label49.Size = New System.Drawing.Size(108, 20)
        Label49.TabIndex = 331
        Label49.Text = "Importo a chiudere"
        '
        'Label50
        '
        Label50.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label50.Location = New System.Drawing.Point(1113, 63)
        Label50.Name = "Label16"
        Label50.Size = New System.Drawing.Size(41, 20)
        Label50.TabIndex = 333
        Label50.Text = "Causale"
        '
        'ArticoloToolStripMenuItem
        '
        Me.ArticoloToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ScaricoToolStripMenuItem, Me.NuovoToolStripMenuItem, Me.ToolStripMenuItem3, Me.CaricoToolStripMenuItem, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.NuovoToolStripMenuItem3})
        Me.ArticoloToolStripMenuItem.Name = "ArticoloToolStripMenuItem"
        Me.ArticoloToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.ArticoloToolStripMenuItem.Text = "Menù"
        '
        'ScaricoToolStripMenuItem
        '
        Me.ScaricoToolStripMenuItem.Name = "ScaricoToolStripMenuItem"
        Me.ScaricoToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.ScaricoToolStripMenuItem.Text = "Nuova registrazione"
        '
        'NuovoToolStripMenuItem
        '
        Me.NuovoToolStripMenuItem.Name = "NuovoToolStripMenuItem"
        Me.NuovoToolStripMenuItem.Size = New System.Drawing.Size(182, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(185, 22)
        Me.ToolStripMenuItem3.Text = "Imposta pagina"
        '
        'CaricoToolStripMenuItem
        '
        Me.CaricoToolStripMenuItem.Name = "CaricoToolStripMenuItem"
        Me.CaricoToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.CaricoToolStripMenuItem.Text = "Anteprima di stampa"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(185, 22)
        Me.ToolStripMenuItem1.Text = "Stampa..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(185, 22)
        Me.ToolStripMenuItem2.Text = "Stampa adesso"
        '
        'NuovoToolStripMenuItem3
        '
        Me.NuovoToolStripMenuItem3.Name = "NuovoToolStripMenuItem3"
        Me.NuovoToolStripMenuItem3.Size = New System.Drawing.Size(185, 22)
        Me.NuovoToolStripMenuItem3.Text = "Fine"
        '
        'TabelleToolStripMenuItem
        '
        Me.TabelleToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UtentiToolStripMenuItem, Me.ParametriFatturaToolStripMenuItem, Me.CambioPasswordToolStripMenuItem, Me.ImpostaStampanteToolStripMenuItem})
        Me.TabelleToolStripMenuItem.Name = "TabelleToolStripMenuItem"
        Me.TabelleToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.TabelleToolStripMenuItem.Text = "Tabelle"
        '
        'UtentiToolStripMenuItem
        '
        Me.UtentiToolStripMenuItem.Name = "UtentiToolStripMenuItem"
        Me.UtentiToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.UtentiToolStripMenuItem.Text = "Utenti"
        '
        'ParametriFatturaToolStripMenuItem
        '
        Me.ParametriFatturaToolStripMenuItem.Name = "ParametriFatturaToolStripMenuItem"
        Me.ParametriFatturaToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ParametriFatturaToolStripMenuItem.Text = "Parametri"
        '
        'CambioPasswordToolStripMenuItem
        '
        Me.CambioPasswordToolStripMenuItem.Name = "CambioPasswordToolStripMenuItem"
        Me.CambioPasswordToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.CambioPasswordToolStripMenuItem.Text = "Cambio password"
        '
        'ImpostaStampanteToolStripMenuItem
        '
        Me.ImpostaStampanteToolStripMenuItem.Name = "ImpostaStampanteToolStripMenuItem"
        Me.ImpostaStampanteToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ImpostaStampanteToolStripMenuItem.Text = "Imposta stampante"
        '
        'Aggiorna
        '
        Me.Aggiorna.Location = New System.Drawing.Point(431, 58)
        Me.Aggiorna.Name = "Aggiorna"
        Me.Aggiorna.Size = New System.Drawing.Size(118, 46)
        Me.Aggiorna.TabIndex = 7
        Me.Aggiorna.Text = "Aggiorna"
        Me.Aggiorna.UseVisualStyleBackColor = True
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
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(12, 42)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(133, 78)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "Nuova registrazione"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'MenùToolStripMenuItem
        '
        Me.MenùToolStripMenuItem.Name = "MenùToolStripMenuItem"
        Me.MenùToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.MenùToolStripMenuItem.Text = "Menù"
        '
        'TabelleToolStripMenuItem1
        '
        Me.TabelleToolStripMenuItem1.Name = "TabelleToolStripMenuItem1"
        Me.TabelleToolStripMenuItem1.Size = New System.Drawing.Size(57, 20)
        Me.TabelleToolStripMenuItem1.Text = "Tabelle"
        '
        'OpzioniDiStampaToolStripMenuItem
        '
        Me.OpzioniDiStampaToolStripMenuItem.Name = "OpzioniDiStampaToolStripMenuItem"
        Me.OpzioniDiStampaToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.OpzioniDiStampaToolStripMenuItem.Text = "Opzioni di stampa"
        '
        'AnteprimaDiStampaToolStripMenuItem
        '
        Me.AnteprimaDiStampaToolStripMenuItem.Name = "AnteprimaDiStampaToolStripMenuItem"
        Me.AnteprimaDiStampaToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.AnteprimaDiStampaToolStripMenuItem.Text = "Imposta stampante"
        '
        'AnteprimaDiStamToolStripMenuItem
        '
        Me.AnteprimaDiStamToolStripMenuItem.Name = "AnteprimaDiStamToolStripMenuItem"
        Me.AnteprimaDiStamToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.AnteprimaDiStamToolStripMenuItem.Text = "Anteprima di stampa"
        '
        'StampaToolStripMenuItem
        '
        Me.StampaToolStripMenuItem.Name = "StampaToolStripMenuItem"
        Me.StampaToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.StampaToolStripMenuItem.Text = "Stampa"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(182, 6)
        '
        'FineToolStripMenuItem
        '
        Me.FineToolStripMenuItem.Name = "FineToolStripMenuItem"
        Me.FineToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.FineToolStripMenuItem.Text = "Fine"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.MenùToolStripMenuItem2})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1172, 24)
        Me.MenuStrip1.TabIndex = 44
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.BilancinoToolStripMenuItem, Me.MastrinoToolStripMenuItem, Me.ToolStripSeparator4, Me.PianoDeiContiToolStripMenuItem, Me.ToolStripMenuItem6, Me.CausaliContabilitàToolStripMenuItem, Me.ConteggioIvaToolStripMenuItem, Me.ToolStripSeparator5, Me.RicostruzioneSaldiToolStripMenuItem, Me.ToolStripSeparator6, Me.ChiusuraContabileToolStripMenuItem})
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(64, 20)
        Me.ToolStripMenuItem4.Text = "Funzioni"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(181, 22)
        Me.ToolStripMenuItem5.Text = "Riepiloghi di verifica"
        '
        'BilancinoToolStripMenuItem
        '
        Me.BilancinoToolStripMenuItem.Name = "BilancinoToolStripMenuItem"
        Me.BilancinoToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.BilancinoToolStripMenuItem.Text = "Bilancino"
        '
        'MastrinoToolStripMenuItem
        '
        Me.MastrinoToolStripMenuItem.Name = "MastrinoToolStripMenuItem"
        Me.MastrinoToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.MastrinoToolStripMenuItem.Text = "Mastrino"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(178, 6)
        '
        'PianoDeiContiToolStripMenuItem
        '
        Me.PianoDeiContiToolStripMenuItem.Name = "PianoDeiContiToolStripMenuItem"
        Me.PianoDeiContiToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.PianoDeiContiToolStripMenuItem.Text = "Piano dei conti"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(181, 22)
        Me.ToolStripMenuItem6.Text = "Centri di costo"
        '
        'CausaliContabilitàToolStripMenuItem
        '
        Me.CausaliContabilitàToolStripMenuItem.Name = "CausaliContabilitàToolStripMenuItem"
        Me.CausaliContabilitàToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.CausaliContabilitàToolStripMenuItem.Text = "Causali contabilità"
        '
        'ConteggioIvaToolStripMenuItem
        '
        Me.ConteggioIvaToolStripMenuItem.Name = "ConteggioIvaToolStripMenuItem"
        Me.ConteggioIvaToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ConteggioIvaToolStripMenuItem.Text = "Conteggio Iva"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(178, 6)
        '
        'RicostruzioneSaldiToolStripMenuItem
        '
        Me.RicostruzioneSaldiToolStripMenuItem.Name = "RicostruzioneSaldiToolStripMenuItem"
        Me.RicostruzioneSaldiToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.RicostruzioneSaldiToolStripMenuItem.Text = "Ricostruzione saldi"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(178, 6)
        '
        'ChiusuraContabileToolStripMenuItem
        '
        Me.ChiusuraContabileToolStripMenuItem.Name = "ChiusuraContabileToolStripMenuItem"
        Me.ChiusuraContabileToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.ChiusuraContabileToolStripMenuItem.Text = "Chiusura contabile"
        '
        'MenùToolStripMenuItem2
        '
        Me.MenùToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem7, Me.OpzionePaginaToolStripMenuItem, Me.ToolStripSeparator3, Me.RicodificaCodiceContoToolStripMenuItem, Me.ImportRegistrazioniDaFileExcelToolStripMenuItem, Me.ImportRegistrazioneDaFattureElettronicheZipToolStripMenuItem, Me.ImportRegistrazioniDaToolStripMenuItem})
        Me.MenùToolStripMenuItem2.Name = "MenùToolStripMenuItem2"
        Me.MenùToolStripMenuItem2.Size = New System.Drawing.Size(50, 20)
        Me.MenùToolStripMenuItem2.Text = "Utility"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(318, 22)
        Me.ToolStripMenuItem7.Text = "Invia email estratto conto"
        '
        'OpzionePaginaToolStripMenuItem
        '
        Me.OpzionePaginaToolStripMenuItem.Name = "OpzionePaginaToolStripMenuItem"
        Me.OpzionePaginaToolStripMenuItem.Size = New System.Drawing.Size(318, 22)
        Me.OpzionePaginaToolStripMenuItem.Text = "Reset colonne"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(315, 6)
        '
        'RicodificaCodiceContoToolStripMenuItem
        '
        Me.RicodificaCodiceContoToolStripMenuItem.Name = "RicodificaCodiceContoToolStripMenuItem"
        Me.RicodificaCodiceContoToolStripMenuItem.Size = New System.Drawing.Size(318, 22)
        Me.RicodificaCodiceContoToolStripMenuItem.Text = "Ricodifica codice conto"
        '
        'ImportRegistrazioniDaFileExcelToolStripMenuItem
        '
        Me.ImportRegistrazioniDaFileExcelToolStripMenuItem.Name = "ImportRegistrazioniDaFileExcelToolStripMenuItem"
        Me.ImportRegistrazioniDaFileExcelToolStripMenuItem.Size = New System.Drawing.Size(318, 22)
        Me.ImportRegistrazioniDaFileExcelToolStripMenuItem.Text = "Import registrazioni da file excel"
        '
        'ImportRegistrazioneDaFattureElettronicheZipToolStripMenuItem
        '
        Me.ImportRegistrazioneDaFattureElettronicheZipToolStripMenuItem.Name = "ImportRegistrazioneDaFattureElettronicheZipToolStripMenuItem"
        Me.ImportRegistrazioneDaFattureElettronicheZipToolStripMenuItem.Size = New System.Drawing.Size(318, 22)
        Me.ImportRegistrazioneDaFattureElettronicheZipToolStripMenuItem.Text = "Import registrazione da fatture elettroniche zip"
        '
        'ImportRegistrazioniDaToolStripMenuItem
        '
        Me.ImportRegistrazioniDaToolStripMenuItem.Name = "ImportRegistrazioniDaToolStripMenuItem"
        Me.ImportRegistrazioniDaToolStripMenuItem.Size = New System.Drawing.Size(318, 22)
        Me.ImportRegistrazioniDaToolStripMenuItem.Text = "Import registrazioni da Invoice&&GO"
        '
        'MenùToolStripMenuItem1
        '
        Me.MenùToolStripMenuItem1.Name = "MenùToolStripMenuItem1"
        Me.MenùToolStripMenuItem1.Size = New System.Drawing.Size(50, 20)
        Me.MenùToolStripMenuItem1.Text = "Menù"
        '
        'OpzioniPaginaToolStripMenuItem
        '
        Me.OpzioniPaginaToolStripMenuItem.Name = "OpzioniPaginaToolStripMenuItem"
        Me.OpzioniPaginaToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.OpzioniPaginaToolStripMenuItem.Text = "Opzioni pagina"
        '
        'Button3
        '
        Me.Button3.AutoSize = True
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(12, 132)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(133, 76)
        Me.Button3.TabIndex = 15
        Me.Button3.UseVisualStyleBackColor = True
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
        'ApriToolStripButton
        '
        Me.ApriToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ApriToolStripButton.Image = CType(resources.GetObject("ApriToolStripButton.Image"), System.Drawing.Image)
        Me.ApriToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ApriToolStripButton.Name = "ApriToolStripButton"
        Me.ApriToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ApriToolStripButton.Text = "&Apri"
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
        'TagliaToolStripButton
        '
        Me.TagliaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TagliaToolStripButton.Image = CType(resources.GetObject("TagliaToolStripButton.Image"), System.Drawing.Image)
        Me.TagliaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TagliaToolStripButton.Name = "TagliaToolStripButton"
        Me.TagliaToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.TagliaToolStripButton.Text = "&Taglia"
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
        'IncollaToolStripButton
        '
        Me.IncollaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IncollaToolStripButton.Image = CType(resources.GetObject("IncollaToolStripButton.Image"), System.Drawing.Image)
        Me.IncollaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.IncollaToolStripButton.Name = "IncollaToolStripButton"
        Me.IncollaToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.IncollaToolStripButton.Text = "&Incolla"
        '
        'ToolStripButton
        '
        Me.ToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton.Image = CType(resources.GetObject("ToolStripButton.Image"), System.Drawing.Image)
        Me.ToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton.Name = "ToolStripButton"
        Me.ToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton.Text = "&?"
        '
        'ConSaldoIniziale
        '
        Me.ConSaldoIniziale.AutoSize = True
        Me.ConSaldoIniziale.Location = New System.Drawing.Point(694, 155)
        Me.ConSaldoIniziale.Name = "ConSaldoIniziale"
        Me.ConSaldoIniziale.Size = New System.Drawing.Size(107, 17)
        Me.ConSaldoIniziale.TabIndex = 49
        Me.ConSaldoIniziale.Text = "Con saldo iniziale"
        Me.ConSaldoIniziale.UseVisualStyleBackColor = True
        '
        'BtnChiudi
        '
        Me.BtnChiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnChiudi.AutoSize = True
        Me.BtnChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnChiudi.Location = New System.Drawing.Point(1071, 155)
        Me.BtnChiudi.Name = "BtnChiudi"
        Me.BtnChiudi.Size = New System.Drawing.Size(101, 59)
        Me.BtnChiudi.TabIndex = 12
        Me.BtnChiudi.Text = "Chiudi"
        Me.BtnChiudi.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(406, 58)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(22, 46)
        Me.Button2.TabIndex = 253
        Me.Button2.UseVisualStyleBackColor = True
        '
        'MovimentiDare
        '
        Me.MovimentiDare.AutoSize = True
        Me.MovimentiDare.Checked = True
        Me.MovimentiDare.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MovimentiDare.Location = New System.Drawing.Point(930, 139)
        Me.MovimentiDare.Name = "MovimentiDare"
        Me.MovimentiDare.Size = New System.Drawing.Size(98, 17)
        Me.MovimentiDare.TabIndex = 268
        Me.MovimentiDare.Text = "Movimenti dare"
        Me.MovimentiDare.UseVisualStyleBackColor = True
        '
        'MovimentiAvere
        '
        Me.MovimentiAvere.AutoSize = True
        Me.MovimentiAvere.Checked = True
        Me.MovimentiAvere.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MovimentiAvere.Location = New System.Drawing.Point(930, 156)
        Me.MovimentiAvere.Name = "MovimentiAvere"
        Me.MovimentiAvere.Size = New System.Drawing.Size(104, 17)
        Me.MovimentiAvere.TabIndex = 269
        Me.MovimentiAvere.Text = "Movimenti avere"
        Me.MovimentiAvere.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(655, 220)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(505, 13)
        Me.ProgressBar1.TabIndex = 272
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.AllowUserToOrderColumns = True
        Me.griglia.AllowUserToResizeRows = False
        selectedStyle1.BackColor = System.Drawing.Color.White
        Me.griglia.AlternatingRowsDefaultCellStyle = selectedStyle1
        Me.griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglia.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.griglia.Location = New System.Drawing.Point(12, 239)
        Me.griglia.Name = "griglia"
        Me.griglia.RowHeadersVisible = False
        Me.griglia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.griglia.Size = New System.Drawing.Size(1148, 188)
        Me.griglia.TabIndex = 273
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(777, 33)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(118, 46)
        Me.Button4.TabIndex = 12
        Me.Button4.Text = "Conteggio iva"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(777, 82)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(118, 46)
        Me.Button5.TabIndex = 13
        Me.Button5.Text = "Brogliaccio"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'chk_filtraperdatadoc
        '
        Me.chk_filtraperdatadoc.AutoSize = True
        Me.chk_filtraperdatadoc.Location = New System.Drawing.Point(694, 138)
        Me.chk_filtraperdatadoc.Name = "chk_filtraperdatadoc"
        Me.chk_filtraperdatadoc.Size = New System.Drawing.Size(114, 17)
        Me.chk_filtraperdatadoc.TabIndex = 277
        Me.chk_filtraperdatadoc.Text = "Filtra per data doc."
        Me.chk_filtraperdatadoc.UseVisualStyleBackColor = True
        '
        'chk_totaliregistrazione
        '
        Me.chk_totaliregistrazione.AutoSize = True
        Me.chk_totaliregistrazione.Location = New System.Drawing.Point(814, 138)
        Me.chk_totaliregistrazione.Name = "chk_totaliregistrazione"
        Me.chk_totaliregistrazione.Size = New System.Drawing.Size(110, 17)
        Me.chk_totaliregistrazione.TabIndex = 282
        Me.chk_totaliregistrazione.Text = "Totali registrazioni"
        Me.chk_totaliregistrazione.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'indicaallegato
        '
        Me.indicaallegato.AutoSize = True
        Me.indicaallegato.Location = New System.Drawing.Point(814, 155)
        Me.indicaallegato.Name = "indicaallegato"
        Me.indicaallegato.Size = New System.Drawing.Size(95, 17)
        Me.indicaallegato.TabIndex = 285
        Me.indicaallegato.Text = "Indica allegato"
        Me.indicaallegato.UseVisualStyleBackColor = True
        '
        'IdCentro
        '
        Me.IdCentro.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.IdCentro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IdCentro.Location = New System.Drawing.Point(1115, 194)
        Me.IdCentro.Name = "IdCentro"
        Me.IdCentro.Size = New System.Drawing.Size(57, 20)
        Me.IdCentro.TabIndex = 325
        Me.IdCentro.Visible = False
        '
        'chk_escludisecondaria
        '
        Me.chk_escludisecondaria.AutoSize = True
        Me.chk_escludisecondaria.Location = New System.Drawing.Point(694, 171)
        Me.chk_escludisecondaria.Name = "chk_escludisecondaria"
        Me.chk_escludisecondaria.Size = New System.Drawing.Size(115, 17)
        Me.chk_escludisecondaria.TabIndex = 326
        Me.chk_escludisecondaria.Text = "Escludi secondaria"
        Me.chk_escludisecondaria.UseVisualStyleBackColor = True
        '
        'EscludiFattureChiuse
        '
        Me.EscludiFattureChiuse.AutoSize = True
        Me.EscludiFattureChiuse.Location = New System.Drawing.Point(1034, 137)
        Me.EscludiFattureChiuse.Name = "EscludiFattureChiuse"
        Me.EscludiFattureChiuse.Size = New System.Drawing.Size(94, 17)
        Me.EscludiFattureChiuse.TabIndex = 328
        Me.EscludiFattureChiuse.Text = "Escludi chiuse"
        Me.EscludiFattureChiuse.UseVisualStyleBackColor = True
        '
        'CentroDescrizione
        '
        Me.CentroDescrizione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CentroDescrizione.Enabled = False
        Me.CentroDescrizione.Location = New System.Drawing.Point(836, 189)
        Me.CentroDescrizione.Name = "CentroDescrizione"
        Me.CentroDescrizione.Size = New System.Drawing.Size(233, 20)
        Me.CentroDescrizione.TabIndex = 324
        Me.CentroDescrizione.Tipo = 0
        '
        'CentroCodice
        '
        Me.CentroCodice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CentroCodice.Location = New System.Drawing.Point(761, 189)
        Me.CentroCodice.Name = "CentroCodice"
        Me.CentroCodice.Size = New System.Drawing.Size(69, 20)
        Me.CentroCodice.TabIndex = 322
        Me.CentroCodice.Tipo = 0
        '
        'testoinpdf
        '
        Me.testoinpdf.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.testoinpdf.Location = New System.Drawing.Point(999, 35)
        Me.testoinpdf.Name = "testoinpdf"
        Me.testoinpdf.Size = New System.Drawing.Size(248, 20)
        Me.testoinpdf.TabIndex = 283
        Me.testoinpdf.Tipo = 0
        '
        'id
        '
        Me.id.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.id.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.id.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.id.Location = New System.Drawing.Point(289, 33)
        Me.id.Name = "id"
        Me.id.Size = New System.Drawing.Size(88, 20)
        Me.id.TabIndex = 280
        Me.id.Tipo = 1
        '
        'Escludicausali
        '
        Me.Escludicausali.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Escludicausali.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.Escludicausali.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Escludicausali.Location = New System.Drawing.Point(900, 108)
        Me.Escludicausali.Name = "Escludicausali"
        Me.Escludicausali.Size = New System.Drawing.Size(93, 20)
        Me.Escludicausali.TabIndex = 278
        Me.Escludicausali.Tipo = 0
        '
        'alladata
        '
        Me.alladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.alladata.Location = New System.Drawing.Point(289, 82)
        Me.alladata.Name = "alladata"
        Me.alladata.Size = New System.Drawing.Size(88, 20)
        Me.alladata.TabIndex = 1
        Me.alladata.Tipo = 1
        '
        'dalladata
        '
        Me.dalladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dalladata.Location = New System.Drawing.Point(289, 56)
        Me.dalladata.Name = "dalladata"
        Me.dalladata.Size = New System.Drawing.Size(88, 20)
        Me.dalladata.TabIndex = 0
        Me.dalladata.Tipo = 1
        '
        'tiposottoconto
        '
        Me.tiposottoconto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tiposottoconto.Enabled = False
        Me.tiposottoconto.Location = New System.Drawing.Point(478, 33)
        Me.tiposottoconto.Name = "tiposottoconto"
        Me.tiposottoconto.Size = New System.Drawing.Size(41, 20)
        Me.tiposottoconto.TabIndex = 270
        Me.tiposottoconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tiposottoconto.Tipo = 0
        Me.tiposottoconto.Visible = False
        '
        'sezionalefatturazione
        '
        Me.sezionalefatturazione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.sezionalefatturazione.Location = New System.Drawing.Point(683, 33)
        Me.sezionalefatturazione.Name = "sezionalefatturazione"
        Me.sezionalefatturazione.Size = New System.Drawing.Size(88, 20)
        Me.sezionalefatturazione.TabIndex = 8
        Me.sezionalefatturazione.Tipo = 0
        '
        'partedinota
        '
        Me.partedinota.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.partedinota.Location = New System.Drawing.Point(683, 112)
        Me.partedinota.Name = "partedinota"
        Me.partedinota.Size = New System.Drawing.Size(88, 20)
        Me.partedinota.TabIndex = 11
        Me.partedinota.Tipo = 0
        '
        'allimporto
        '
        Me.allimporto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.allimporto.Location = New System.Drawing.Point(683, 84)
        Me.allimporto.Name = "allimporto"
        Me.allimporto.Size = New System.Drawing.Size(88, 20)
        Me.allimporto.TabIndex = 10
        Me.allimporto.Tipo = 2
        '
        'dallimporto
        '
        Me.dallimporto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dallimporto.Location = New System.Drawing.Point(683, 58)
        Me.dallimporto.Name = "dallimporto"
        Me.dallimporto.Size = New System.Drawing.Size(88, 20)
        Me.dallimporto.TabIndex = 9
        Me.dallimporto.Tipo = 2
        '
        'descrizione
        '
        Me.descrizione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.descrizione.Enabled = False
        Me.descrizione.Location = New System.Drawing.Point(383, 163)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.Size = New System.Drawing.Size(305, 20)
        Me.descrizione.TabIndex = 259
        Me.descrizione.Tipo = 0
        '
        'descrizionec
        '
        Me.descrizionec.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.descrizionec.Enabled = False
        Me.descrizionec.Location = New System.Drawing.Point(383, 189)
        Me.descrizionec.Name = "descrizionec"
        Me.descrizionec.Size = New System.Drawing.Size(305, 20)
        Me.descrizionec.TabIndex = 258
        Me.descrizionec.Tipo = 0
        '
        'Datadoc
        '
        Me.Datadoc.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Datadoc.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.Datadoc.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Datadoc.Location = New System.Drawing.Point(289, 114)
        Me.Datadoc.Name = "Datadoc"
        Me.Datadoc.Size = New System.Drawing.Size(88, 20)
        Me.Datadoc.TabIndex = 6
        Me.Datadoc.Tipo = 1
        '
        'sottoconto
        '
        Me.sottoconto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.sottoconto.Location = New System.Drawing.Point(289, 188)
        Me.sottoconto.Name = "sottoconto"
        Me.sottoconto.Size = New System.Drawing.Size(88, 20)
        Me.sottoconto.TabIndex = 5
        Me.sottoconto.Tipo = 0
        '
        'codice
        '
        Me.codice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codice.Location = New System.Drawing.Point(289, 163)
        Me.codice.Name = "codice"
        Me.codice.Size = New System.Drawing.Size(88, 20)
        Me.codice.TabIndex = 4
        Me.codice.Tipo = 0
        '
        'causale
        '
        Me.causale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.causale.Enabled = False
        Me.causale.Location = New System.Drawing.Point(383, 137)
        Me.causale.Name = "causale"
        Me.causale.Size = New System.Drawing.Size(305, 20)
        Me.causale.TabIndex = 48
        Me.causale.Tipo = 0
        '
        'idcausale
        '
        Me.idcausale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idcausale.Location = New System.Drawing.Point(289, 137)
        Me.idcausale.Name = "idcausale"
        Me.idcausale.Size = New System.Drawing.Size(88, 20)
        Me.idcausale.TabIndex = 3
        Me.idcausale.Tipo = 0
        '
        'Numdoc
        '
        Me.Numdoc.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Numdoc.Location = New System.Drawing.Point(452, 116)
        Me.Numdoc.Name = "Numdoc"
        Me.Numdoc.Size = New System.Drawing.Size(88, 20)
        Me.Numdoc.TabIndex = 2
        Me.Numdoc.Tipo = 0
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(999, 108)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(108, 22)
        Me.Button6.TabIndex = 329
        Me.Button6.Text = "Chiudi fatture"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'ImportoAChiudere
        '
        Me.ImportoAChiudere.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ImportoAChiudere.Location = New System.Drawing.Point(999, 86)
        Me.ImportoAChiudere.Name = "ImportoAChiudere"
        Me.ImportoAChiudere.Size = New System.Drawing.Size(108, 20)
        Me.ImportoAChiudere.TabIndex = 330
        Me.ImportoAChiudere.Tipo = 2
        '
        'IdCausaleChiusura
        '
        Me.IdCausaleChiusura.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.IdCausaleChiusura.Location = New System.Drawing.Point(1113, 86)
        Me.IdCausaleChiusura.Name = "IdCausaleChiusura"
        Me.IdCausaleChiusura.Size = New System.Drawing.Size(41, 20)
        Me.IdCausaleChiusura.TabIndex = 332
        Me.IdCausaleChiusura.Tipo = 0
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(261, 188)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(22, 20)
        Me.Button7.TabIndex = 334
        Me.Button7.UseVisualStyleBackColor = True
        '
        'frmcontricerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.CancelButton = Me.BtnChiudi
        Me.ClientSize = New System.Drawing.Size(1172, 439)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.IdCausaleChiusura)
        Me.Controls.Add(Label50)
        Me.Controls.Add(Me.ImportoAChiudere)
        Me.Controls.Add(Label49)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.EscludiFattureChiuse)
        Me.Controls.Add(Me.chk_escludisecondaria)
        Me.Controls.Add(Me.IdCentro)
        Me.Controls.Add(Me.CentroDescrizione)
        Me.Controls.Add(Me.CentroCodice)
        Me.Controls.Add(Label48)
        Me.Controls.Add(Me.indicaallegato)
        Me.Controls.Add(Me.testoinpdf)
        Me.Controls.Add(Label47)
        Me.Controls.Add(Me.chk_totaliregistrazione)
        Me.Controls.Add(Me.id)
        Me.Controls.Add(Label46)
        Me.Controls.Add(Label45)
        Me.Controls.Add(Me.Escludicausali)
        Me.Controls.Add(Me.chk_filtraperdatadoc)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.alladata)
        Me.Controls.Add(Me.dalladata)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.tiposottoconto)
        Me.Controls.Add(Me.MovimentiAvere)
        Me.Controls.Add(Me.MovimentiDare)
        Me.Controls.Add(Me.sezionalefatturazione)
        Me.Controls.Add(Label44)
        Me.Controls.Add(Me.partedinota)
        Me.Controls.Add(Label43)
        Me.Controls.Add(Me.allimporto)
        Me.Controls.Add(Label42)
        Me.Controls.Add(Me.dallimporto)
        Me.Controls.Add(Label41)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Me.descrizionec)
        Me.Controls.Add(Me.Datadoc)
        Me.Controls.Add(Label40)
        Me.Controls.Add(Me.sottoconto)
        Me.Controls.Add(Label39)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.codice)
        Me.Controls.Add(Label38)
        Me.Controls.Add(Me.BtnChiudi)
        Me.Controls.Add(Me.ConSaldoIniziale)
        Me.Controls.Add(Me.causale)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.idcausale)
        Me.Controls.Add(Me.Numdoc)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Aggiorna)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.Name = "frmcontricerca"
        Me.Text = "Giornale cassa"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
