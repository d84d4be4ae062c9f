Partial Class Frmstorico
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata mediante Progettazione Windows Form.  
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.DescrizioneMovimento = New System.Windows.Forms.Label()
        Me.agente_desc = New System.Windows.Forms.Label()
        Me.anagrafica_desc = New System.Windows.Forms.Label()
        Me.btn_ingrigliascarico = New System.Windows.Forms.Button()
        Me.categoria_desc = New System.Windows.Forms.Label()
        Me.ordinaperdescrizione = New System.Windows.Forms.CheckBox()
        Me.f9 = New System.Windows.Forms.CheckBox()
        Me.f12 = New System.Windows.Forms.CheckBox()
        Me.f11 = New System.Windows.Forms.CheckBox()
        Me.btn_ingrigliacarico = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ultimomovimento = New System.Windows.Forms.Label()
        Me.documentatisi = New System.Windows.Forms.CheckBox()
        Me.documentatino = New System.Windows.Forms.CheckBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.chkriassuntivo = New System.Windows.Forms.CheckBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.UtilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistroHACCPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ControlloPrezziModificatiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportMovimentiDaAltroDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabletToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotepadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InviaTransazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaNullToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AIPerIlRiordinoProdottiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatisticheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatisticaVenditeDettagliataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatisticaVenditePerCategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatisticaGeneraleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatisticaUltimoScaricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.check_bda = New System.Windows.Forms.Button()
        Me.soggettosi = New System.Windows.Forms.CheckBox()
        Me.SoggettoNo = New System.Windows.Forms.CheckBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.anagraficaforn_desc = New System.Windows.Forms.Label()
        Me.chkreggruppa = New System.Windows.Forms.CheckBox()
        Me.chkcodicearticoloimpostadiconsumo = New System.Windows.Forms.CheckBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.DifferenzaPrezzo = New System.Windows.Forms.CheckBox()
        Me.NRighe = New Welvovik.TestoG()
        Me.Note = New Welvovik.TestoG()
        Me.fidelity = New Welvovik.TestoG()
        Me.acodice = New Welvovik.TestoG()
        Me.dacodice = New Welvovik.TestoG()
        Me.zona = New Welvovik.TestoG()
        Me.codfornitorearticolo = New Welvovik.TestoG()
        Me.codfornitoreda = New Welvovik.TestoG()
        Me.citta = New Welvovik.TestoG()
        Me.SubLotto = New Welvovik.TestoG()
        Me.DataScadenza = New Welvovik.TestoG()
        Me.numerospedizione = New Welvovik.TestoG()
        Me.Taglia = New Welvovik.TestoG()
        Me.numeroseriale = New Welvovik.TestoG()
        Me.nomeutente = New Welvovik.TestoG()
        Me.movmediameseinferioere = New Welvovik.TestoG()
        Me.ggnonmov = New Welvovik.TestoG()
        Me.codiceiva = New Welvovik.TestoG()
        Me.noperazione = New Welvovik.TestoG()
        Me.Scaffale = New Welvovik.TestoG()
        Me.Marca = New Welvovik.TestoG()
        Me.Stagione = New Welvovik.TestoG()
        Me.tipodocumento = New Welvovik.TestoG()
        Me.numerodoc = New Welvovik.TestoG()
        Me.Operatore = New Welvovik.TestoG()
        Me.cassanstorico = New Welvovik.TestoG()
        Me.Magazzino = New Welvovik.TestoG()
        Me.lotto = New Welvovik.TestoG()
        Me.codiceiniziale = New Welvovik.TestoG()
        Me.Categoria = New Welvovik.TestoG()
        Me.idanagrafica = New Welvovik.TestoG()
        Me.codagente = New Welvovik.TestoG()
        Me.codmovimento = New Welvovik.TestoG()
        Me.alladata = New Welvovik.TestoG()
        Me.dalladata = New Welvovik.TestoG()
        Me.descrizioneiniziale = New Welvovik.TestoG()
        Me.cercaLottoInDistintaBase = New System.Windows.Forms.CheckBox()
        Dim Label7 = New System.Windows.Forms.Label()
        Dim Label6 = New System.Windows.Forms.Label()
        Dim Label2 = New System.Windows.Forms.Label()
        Dim Label24 = New System.Windows.Forms.Label()
        Dim Label1 = New System.Windows.Forms.Label()
        Dim Label4 = New System.Windows.Forms.Label()
        Dim Label3 = New System.Windows.Forms.Label()
        Dim Label5 = New System.Windows.Forms.Label()
        Dim Label8 = New System.Windows.Forms.Label()
        Dim Label9 = New System.Windows.Forms.Label()
        Dim Label10 = New System.Windows.Forms.Label()
        Dim Label11 = New System.Windows.Forms.Label()
        Dim Label12 = New System.Windows.Forms.Label()
        Dim Label16 = New System.Windows.Forms.Label()
        Dim Label17 = New System.Windows.Forms.Label()
        Dim Label18 = New System.Windows.Forms.Label()
        Dim Label19 = New System.Windows.Forms.Label()
        Dim Label20 = New System.Windows.Forms.Label()
        Dim Label21 = New System.Windows.Forms.Label()
        Dim Label22 = New System.Windows.Forms.Label()
        Dim Label23 = New System.Windows.Forms.Label()
        Dim Label25 = New System.Windows.Forms.Label()
        Dim Label26 = New System.Windows.Forms.Label()
        Dim Label27 = New System.Windows.Forms.Label()
        Dim Label28 = New System.Windows.Forms.Label()
        Dim Label29 = New System.Windows.Forms.Label()
        Dim Label30 = New System.Windows.Forms.Label()
        Dim Label31 = New System.Windows.Forms.Label()
        Dim Label32 = New System.Windows.Forms.Label()
        Dim Label33 = New System.Windows.Forms.Label()
        Dim Label34 = New System.Windows.Forms.Label()
        Dim Label35 = New System.Windows.Forms.Label()
        Dim Label37 = New System.Windows.Forms.Label()
        Dim Label40 = New System.Windows.Forms.Label()
        Dim Label39 = New System.Windows.Forms.Label()
        Dim Label41 = New System.Windows.Forms.Label()
        Dim Label42 = New System.Windows.Forms.Label()
        Dim Label43 = New System.Windows.Forms.Label()
        Dim Label13 = New System.Windows.Forms.Label()
        Dim Label44 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(141, 119)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(156, 20)
        Label7.TabIndex = 60
        Label7.Text = "Alla data"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(141, 96)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(156, 20)
        Label6.TabIndex = 59
        Label6.Text = "Dalla data"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(141, 41)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(156, 20)
        Label2.TabIndex = 55
        Label2.Text = "Descrizione articolo (Iniziale)"
        '
        'Label24
        '
        Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label24.Location = New System.Drawing.Point(141, 143)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(156, 20)
        Label24.TabIndex = 199
        Label24.Text = "Cod. movimento"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(141, 166)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(156, 20)
        Label1.TabIndex = 255
        Label1.Text = "Cod. agente"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(141, 189)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(156, 20)
        Label4.TabIndex = 258
        Label4.Text = "Cod. cliente/fornitore in mov."
        Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(141, 239)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(156, 20)
        Label3.TabIndex = 263
        Label3.Text = "Categoria"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(572, 398)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(86, 20)
        Label5.TabIndex = 267
        Label5.Text = "Tasto"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(141, 64)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(156, 20)
        Label8.TabIndex = 271
        Label8.Text = "Codice articolo (Iniziale)"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(141, 261)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(156, 20)
        Label9.TabIndex = 273
        Label9.Text = "Lotto"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(141, 449)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(156, 20)
        Label10.TabIndex = 275
        Label10.Text = "Magazzino"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(141, 398)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(156, 20)
        Label11.TabIndex = 279
        Label11.Text = "Terminale N."
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(141, 329)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(156, 20)
        Label12.TabIndex = 284
        Label12.Text = "Operatore"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(141, 352)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(156, 20)
        Label16.TabIndex = 290
        Label16.Text = "Num. doc."
        '
        'Label17
        '
        Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label17.Location = New System.Drawing.Point(141, 375)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(156, 20)
        Label17.TabIndex = 292
        Label17.Text = "Tipo  doc."
        '
        'Label18
        '
        Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label18.Location = New System.Drawing.Point(141, 474)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(156, 20)
        Label18.TabIndex = 295
        Label18.Text = "Ultimo movimento"
        '
        'Label19
        '
        Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label19.Location = New System.Drawing.Point(664, 398)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(93, 20)
        Label19.TabIndex = 299
        Label19.Text = "Documentati"
        '
        'Label20
        '
        Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label20.Location = New System.Drawing.Point(409, 261)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(86, 20)
        Label20.TabIndex = 301
        Label20.Text = "Stagione"
        '
        'Label21
        '
        Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label21.Location = New System.Drawing.Point(409, 285)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(86, 20)
        Label21.TabIndex = 303
        Label21.Text = "Marca"
        '
        'Label22
        '
        Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label22.Location = New System.Drawing.Point(409, 307)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(86, 20)
        Label22.TabIndex = 305
        Label22.Text = "Scaffale"
        '
        'Label23
        '
        Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label23.Location = New System.Drawing.Point(409, 350)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(86, 20)
        Label23.TabIndex = 308
        Label23.Text = "N. operazione"
        '
        'Label25
        '
        Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label25.Location = New System.Drawing.Point(409, 373)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(86, 20)
        Label25.TabIndex = 313
        Label25.Text = "Codice iva"
        '
        'Label26
        '
        Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label26.Location = New System.Drawing.Point(735, 195)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(145, 20)
        Label26.TabIndex = 316
        Label26.Text = "GG non mov."
        '
        'Label27
        '
        Label27.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label27.Location = New System.Drawing.Point(735, 216)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(145, 20)
        Label27.TabIndex = 318
        Label27.Text = "Mov. media mese inferiore"
        '
        'Label28
        '
        Label28.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label28.Location = New System.Drawing.Point(572, 352)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(86, 20)
        Label28.TabIndex = 320
        Label28.Text = "Nome utente"
        '
        'Label29
        '
        Label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label29.Location = New System.Drawing.Point(572, 375)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(86, 20)
        Label29.TabIndex = 322
        Label29.Text = "Numero seriale"
        '
        'Label30
        '
        Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label30.Location = New System.Drawing.Point(677, 307)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(86, 20)
        Label30.TabIndex = 324
        Label30.Text = "Taglia/Colore"
        '
        'Label31
        '
        Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label31.Location = New System.Drawing.Point(141, 305)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(156, 20)
        Label31.TabIndex = 330
        Label31.Text = "Scadenza lotto"
        '
        'Label32
        '
        Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label32.Location = New System.Drawing.Point(410, 398)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(85, 20)
        Label32.TabIndex = 328
        Label32.Text = "Numero spedizione"
        '
        'Label33
        '
        Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label33.Location = New System.Drawing.Point(141, 283)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(156, 20)
        Label33.TabIndex = 332
        Label33.Text = "Sublotto"
        '
        'Label34
        '
        Label34.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label34.Location = New System.Drawing.Point(763, 396)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(93, 20)
        Label34.TabIndex = 336
        Label34.Text = "Con soggetto"
        '
        'Label35
        '
        Label35.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label35.Location = New System.Drawing.Point(409, 327)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(86, 20)
        Label35.TabIndex = 338
        Label35.Text = "Città"
        '
        'Label37
        '
        Label37.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label37.Location = New System.Drawing.Point(409, 474)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(105, 20)
        Label37.TabIndex = 340
        Label37.Text = "Cod. fornitore da"
        Label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label40
        '
        Label40.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label40.Location = New System.Drawing.Point(141, 213)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(156, 20)
        Label40.TabIndex = 346
        Label40.Text = "Cod. fornitore in anagrafica art."
        Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label39
        '
        Label39.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label39.Location = New System.Drawing.Point(677, 263)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(86, 20)
        Label39.TabIndex = 349
        Label39.Text = "Zona"
        '
        'Label41
        '
        Label41.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label41.Location = New System.Drawing.Point(439, 64)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(33, 20)
        Label41.TabIndex = 351
        Label41.Text = "da"
        '
        'Label42
        '
        Label42.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label42.Location = New System.Drawing.Point(603, 64)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(33, 20)
        Label42.TabIndex = 353
        Label42.Text = "a"
        '
        'Label43
        '
        Label43.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label43.Location = New System.Drawing.Point(677, 284)
        Label43.Name = "Label43"
        Label43.Size = New System.Drawing.Size(86, 20)
        Label43.TabIndex = 355
        Label43.Text = "Fidelity"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(141, 423)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(156, 20)
        Label13.TabIndex = 359
        Label13.Text = "Note"
        '
        'Label44
        '
        Label44.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label44.Location = New System.Drawing.Point(735, 172)
        Label44.Name = "Label44"
        Label44.Size = New System.Drawing.Size(145, 20)
        Label44.TabIndex = 363
        Label44.Text = "N. righe"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 38)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 34)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "Ok"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(1, 503)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(948, 23)
        Me.ProgressBar1.TabIndex = 61
        '
        'DescrizioneMovimento
        '
        Me.DescrizioneMovimento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescrizioneMovimento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DescrizioneMovimento.Location = New System.Drawing.Point(409, 140)
        Me.DescrizioneMovimento.Name = "DescrizioneMovimento"
        Me.DescrizioneMovimento.Size = New System.Drawing.Size(303, 20)
        Me.DescrizioneMovimento.TabIndex = 200
        Me.DescrizioneMovimento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'agente_desc
        '
        Me.agente_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.agente_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.agente_desc.Location = New System.Drawing.Point(409, 166)
        Me.agente_desc.Name = "agente_desc"
        Me.agente_desc.Size = New System.Drawing.Size(303, 20)
        Me.agente_desc.TabIndex = 257
        Me.agente_desc.Text = " "
        Me.agente_desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'anagrafica_desc
        '
        Me.anagrafica_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.anagrafica_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.anagrafica_desc.Location = New System.Drawing.Point(409, 189)
        Me.anagrafica_desc.Name = "anagrafica_desc"
        Me.anagrafica_desc.Size = New System.Drawing.Size(303, 20)
        Me.anagrafica_desc.TabIndex = 260
        Me.anagrafica_desc.Text = " "
        Me.anagrafica_desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_ingrigliascarico
        '
        Me.btn_ingrigliascarico.Location = New System.Drawing.Point(12, 82)
        Me.btn_ingrigliascarico.Name = "btn_ingrigliascarico"
        Me.btn_ingrigliascarico.Size = New System.Drawing.Size(123, 34)
        Me.btn_ingrigliascarico.TabIndex = 15
        Me.btn_ingrigliascarico.Tag = "1"
        Me.btn_ingrigliascarico.Text = "In griglia scarico"
        Me.btn_ingrigliascarico.UseVisualStyleBackColor = True
        '
        'categoria_desc
        '
        Me.categoria_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.categoria_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.categoria_desc.Location = New System.Drawing.Point(409, 239)
        Me.categoria_desc.Name = "categoria_desc"
        Me.categoria_desc.Size = New System.Drawing.Size(303, 20)
        Me.categoria_desc.TabIndex = 264
        Me.categoria_desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ordinaperdescrizione
        '
        Me.ordinaperdescrizione.AutoSize = True
        Me.ordinaperdescrizione.Location = New System.Drawing.Point(433, 96)
        Me.ordinaperdescrizione.Name = "ordinaperdescrizione"
        Me.ordinaperdescrizione.Size = New System.Drawing.Size(131, 17)
        Me.ordinaperdescrizione.TabIndex = 265
        Me.ordinaperdescrizione.Text = "Ordina per descrizione"
        Me.ordinaperdescrizione.UseVisualStyleBackColor = True
        '
        'f9
        '
        Me.f9.AutoSize = True
        Me.f9.Checked = True
        Me.f9.CheckState = System.Windows.Forms.CheckState.Checked
        Me.f9.Location = New System.Drawing.Point(578, 421)
        Me.f9.Name = "f9"
        Me.f9.Size = New System.Drawing.Size(38, 17)
        Me.f9.TabIndex = 266
        Me.f9.Text = "F9"
        Me.f9.UseVisualStyleBackColor = True
        '
        'f12
        '
        Me.f12.AutoSize = True
        Me.f12.Checked = True
        Me.f12.CheckState = System.Windows.Forms.CheckState.Checked
        Me.f12.Location = New System.Drawing.Point(578, 460)
        Me.f12.Name = "f12"
        Me.f12.Size = New System.Drawing.Size(44, 17)
        Me.f12.TabIndex = 268
        Me.f12.Text = "F12"
        Me.f12.UseVisualStyleBackColor = True
        '
        'f11
        '
        Me.f11.AutoSize = True
        Me.f11.Checked = True
        Me.f11.CheckState = System.Windows.Forms.CheckState.Checked
        Me.f11.Location = New System.Drawing.Point(578, 440)
        Me.f11.Name = "f11"
        Me.f11.Size = New System.Drawing.Size(44, 17)
        Me.f11.TabIndex = 269
        Me.f11.Text = "F11"
        Me.f11.UseVisualStyleBackColor = True
        '
        'btn_ingrigliacarico
        '
        Me.btn_ingrigliacarico.Location = New System.Drawing.Point(12, 136)
        Me.btn_ingrigliacarico.Name = "btn_ingrigliacarico"
        Me.btn_ingrigliacarico.Size = New System.Drawing.Size(123, 34)
        Me.btn_ingrigliacarico.TabIndex = 16
        Me.btn_ingrigliacarico.Tag = "2"
        Me.btn_ingrigliacarico.Text = "In griglia carico"
        Me.btn_ingrigliacarico.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(12, 456)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(123, 32)
        Me.btn_chiudi.TabIndex = 21
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 272)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(123, 34)
        Me.Button2.TabIndex = 19
        Me.Button2.Tag = "2"
        Me.Button2.Text = "Elimina movimenti"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 310)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(123, 34)
        Me.Button3.TabIndex = 20
        Me.Button3.Tag = "2"
        Me.Button3.Text = "Elimina prezzi"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Location = New System.Drawing.Point(12, 258)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(123, 10)
        Me.Label14.TabIndex = 287
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Location = New System.Drawing.Point(12, 347)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(123, 10)
        Me.Label15.TabIndex = 288
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(12, 176)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(123, 34)
        Me.Button4.TabIndex = 293
        Me.Button4.Tag = "2"
        Me.Button4.Text = "Statistica per categoria"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ultimomovimento
        '
        Me.ultimomovimento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ultimomovimento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ultimomovimento.Location = New System.Drawing.Point(303, 474)
        Me.ultimomovimento.Name = "ultimomovimento"
        Me.ultimomovimento.Size = New System.Drawing.Size(100, 20)
        Me.ultimomovimento.TabIndex = 296
        Me.ultimomovimento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'documentatisi
        '
        Me.documentatisi.AutoSize = True
        Me.documentatisi.Checked = True
        Me.documentatisi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.documentatisi.Location = New System.Drawing.Point(664, 421)
        Me.documentatisi.Name = "documentatisi"
        Me.documentatisi.Size = New System.Drawing.Size(35, 17)
        Me.documentatisi.TabIndex = 298
        Me.documentatisi.Text = "Si"
        Me.documentatisi.UseVisualStyleBackColor = True
        '
        'documentatino
        '
        Me.documentatino.AutoSize = True
        Me.documentatino.Checked = True
        Me.documentatino.CheckState = System.Windows.Forms.CheckState.Checked
        Me.documentatino.Location = New System.Drawing.Point(664, 441)
        Me.documentatino.Name = "documentatino"
        Me.documentatino.Size = New System.Drawing.Size(40, 17)
        Me.documentatino.TabIndex = 297
        Me.documentatino.Text = "No"
        Me.documentatino.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(12, 216)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(123, 34)
        Me.Button5.TabIndex = 306
        Me.Button5.Tag = "2"
        Me.Button5.Text = "Ultimi 30 giorni"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(12, 473)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(90, 34)
        Me.Button6.TabIndex = 309
        Me.Button6.Tag = "1"
        Me.Button6.Text = "Allinea idarticolo con codice"
        Me.Button6.UseVisualStyleBackColor = True
        Me.Button6.Visible = False
        '
        'chkriassuntivo
        '
        Me.chkriassuntivo.AutoSize = True
        Me.chkriassuntivo.Location = New System.Drawing.Point(735, 242)
        Me.chkriassuntivo.Name = "chkriassuntivo"
        Me.chkriassuntivo.Size = New System.Drawing.Size(81, 17)
        Me.chkriassuntivo.TabIndex = 311
        Me.chkriassuntivo.Text = "Riassuntivo"
        Me.chkriassuntivo.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UtilityToolStripMenuItem, Me.StatisticheToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(949, 24)
        Me.MenuStrip1.TabIndex = 325
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'UtilityToolStripMenuItem
        '
        Me.UtilityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.RegistroHACCPToolStripMenuItem, Me.ControlloPrezziModificatiToolStripMenuItem, Me.ImportMovimentiDaAltroDatabaseToolStripMenuItem, Me.InviaTransazioniToolStripMenuItem, Me.EliminaNullToolStripMenuItem, Me.AIPerIlRiordinoProdottiToolStripMenuItem})
        Me.UtilityToolStripMenuItem.Name = "UtilityToolStripMenuItem"
        Me.UtilityToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.UtilityToolStripMenuItem.Text = "Utility"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(278, 22)
        Me.ToolStripMenuItem1.Text = "Registro fornitori HACCP (Allegato 1A)"
        '
        'RegistroHACCPToolStripMenuItem
        '
        Me.RegistroHACCPToolStripMenuItem.Name = "RegistroHACCPToolStripMenuItem"
        Me.RegistroHACCPToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.RegistroHACCPToolStripMenuItem.Text = "Registro prodotti HACCP (Allegato 1B)"
        '
        'ControlloPrezziModificatiToolStripMenuItem
        '
        Me.ControlloPrezziModificatiToolStripMenuItem.Name = "ControlloPrezziModificatiToolStripMenuItem"
        Me.ControlloPrezziModificatiToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.ControlloPrezziModificatiToolStripMenuItem.Text = "Controllo prezzi modificati"
        '
        'ImportMovimentiDaAltroDatabaseToolStripMenuItem
        '
        Me.ImportMovimentiDaAltroDatabaseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TabletToolStripMenuItem, Me.NotepadToolStripMenuItem})
        Me.ImportMovimentiDaAltroDatabaseToolStripMenuItem.Name = "ImportMovimentiDaAltroDatabaseToolStripMenuItem"
        Me.ImportMovimentiDaAltroDatabaseToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.ImportMovimentiDaAltroDatabaseToolStripMenuItem.Text = "Import movimenti da altro database"
        '
        'TabletToolStripMenuItem
        '
        Me.TabletToolStripMenuItem.Name = "TabletToolStripMenuItem"
        Me.TabletToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.TabletToolStripMenuItem.Tag = "2"
        Me.TabletToolStripMenuItem.Text = "Tablet"
        '
        'NotepadToolStripMenuItem
        '
        Me.NotepadToolStripMenuItem.Name = "NotepadToolStripMenuItem"
        Me.NotepadToolStripMenuItem.Size = New System.Drawing.Size(120, 22)
        Me.NotepadToolStripMenuItem.Tag = "3"
        Me.NotepadToolStripMenuItem.Text = "Notepad"
        '
        'InviaTransazioniToolStripMenuItem
        '
        Me.InviaTransazioniToolStripMenuItem.Name = "InviaTransazioniToolStripMenuItem"
        Me.InviaTransazioniToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.InviaTransazioniToolStripMenuItem.Text = "Invia transazioni Promoshop"
        '
        'EliminaNullToolStripMenuItem
        '
        Me.EliminaNullToolStripMenuItem.Name = "EliminaNullToolStripMenuItem"
        Me.EliminaNullToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.EliminaNullToolStripMenuItem.Text = "Elimina Null"
        '
        'AIPerIlRiordinoProdottiToolStripMenuItem
        '
        Me.AIPerIlRiordinoProdottiToolStripMenuItem.Name = "AIPerIlRiordinoProdottiToolStripMenuItem"
        Me.AIPerIlRiordinoProdottiToolStripMenuItem.Size = New System.Drawing.Size(278, 22)
        Me.AIPerIlRiordinoProdottiToolStripMenuItem.Text = "AI per il riordino prodotti"
        '
        'StatisticheToolStripMenuItem
        '
        Me.StatisticheToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatisticaVenditeDettagliataToolStripMenuItem, Me.StatisticaVenditePerCategoriaToolStripMenuItem, Me.ToolStripMenuItem2, Me.StatisticaGeneraleToolStripMenuItem, Me.StatisticaUltimoScaricoToolStripMenuItem})
        Me.StatisticheToolStripMenuItem.Name = "StatisticheToolStripMenuItem"
        Me.StatisticheToolStripMenuItem.Size = New System.Drawing.Size(73, 20)
        Me.StatisticheToolStripMenuItem.Text = "Statistiche"
        '
        'StatisticaVenditeDettagliataToolStripMenuItem
        '
        Me.StatisticaVenditeDettagliataToolStripMenuItem.Name = "StatisticaVenditeDettagliataToolStripMenuItem"
        Me.StatisticaVenditeDettagliataToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.StatisticaVenditeDettagliataToolStripMenuItem.Tag = "1"
        Me.StatisticaVenditeDettagliataToolStripMenuItem.Text = "Statistica vendite dettagliata"
        '
        'StatisticaVenditePerCategoriaToolStripMenuItem
        '
        Me.StatisticaVenditePerCategoriaToolStripMenuItem.Name = "StatisticaVenditePerCategoriaToolStripMenuItem"
        Me.StatisticaVenditePerCategoriaToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.StatisticaVenditePerCategoriaToolStripMenuItem.Text = "Statistica vendite per categoria"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItem2.Tag = "2"
        Me.ToolStripMenuItem2.Text = "Statistica acquisti"
        '
        'StatisticaGeneraleToolStripMenuItem
        '
        Me.StatisticaGeneraleToolStripMenuItem.Name = "StatisticaGeneraleToolStripMenuItem"
        Me.StatisticaGeneraleToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.StatisticaGeneraleToolStripMenuItem.Text = "Statistica generale"
        '
        'StatisticaUltimoScaricoToolStripMenuItem
        '
        Me.StatisticaUltimoScaricoToolStripMenuItem.Name = "StatisticaUltimoScaricoToolStripMenuItem"
        Me.StatisticaUltimoScaricoToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.StatisticaUltimoScaricoToolStripMenuItem.Text = "Statistica ultimo scarico"
        '
        'check_bda
        '
        Me.check_bda.Location = New System.Drawing.Point(409, 449)
        Me.check_bda.Name = "check_bda"
        Me.check_bda.Size = New System.Drawing.Size(76, 20)
        Me.check_bda.TabIndex = 333
        Me.check_bda.Tag = "2"
        Me.check_bda.Text = "Check"
        Me.check_bda.UseVisualStyleBackColor = True
        '
        'soggettosi
        '
        Me.soggettosi.AutoSize = True
        Me.soggettosi.Checked = True
        Me.soggettosi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.soggettosi.Location = New System.Drawing.Point(763, 421)
        Me.soggettosi.Name = "soggettosi"
        Me.soggettosi.Size = New System.Drawing.Size(35, 17)
        Me.soggettosi.TabIndex = 335
        Me.soggettosi.Text = "Si"
        Me.soggettosi.UseVisualStyleBackColor = True
        '
        'SoggettoNo
        '
        Me.SoggettoNo.AutoSize = True
        Me.SoggettoNo.Checked = True
        Me.SoggettoNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SoggettoNo.Location = New System.Drawing.Point(763, 441)
        Me.SoggettoNo.Name = "SoggettoNo"
        Me.SoggettoNo.Size = New System.Drawing.Size(40, 17)
        Me.SoggettoNo.TabIndex = 334
        Me.SoggettoNo.Text = "No"
        Me.SoggettoNo.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label36.Location = New System.Drawing.Point(590, 474)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(337, 20)
        Me.Label36.TabIndex = 341
        Me.Label36.Text = " "
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label38.Location = New System.Drawing.Point(12, 443)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(123, 10)
        Me.Label38.TabIndex = 344
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(12, 362)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(123, 34)
        Me.Button10.TabIndex = 342
        Me.Button10.Tag = "2"
        Me.Button10.Text = "Statistica vendite mensile"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'anagraficaforn_desc
        '
        Me.anagraficaforn_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.anagraficaforn_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.anagraficaforn_desc.Location = New System.Drawing.Point(409, 213)
        Me.anagraficaforn_desc.Name = "anagraficaforn_desc"
        Me.anagraficaforn_desc.Size = New System.Drawing.Size(303, 20)
        Me.anagraficaforn_desc.TabIndex = 347
        Me.anagraficaforn_desc.Text = " "
        Me.anagraficaforn_desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkreggruppa
        '
        Me.chkreggruppa.AutoSize = True
        Me.chkreggruppa.Location = New System.Drawing.Point(12, 119)
        Me.chkreggruppa.Name = "chkreggruppa"
        Me.chkreggruppa.Size = New System.Drawing.Size(120, 17)
        Me.chkreggruppa.TabIndex = 356
        Me.chkreggruppa.Text = "Raggruppa in griglia"
        Me.chkreggruppa.UseVisualStyleBackColor = True
        '
        'chkcodicearticoloimpostadiconsumo
        '
        Me.chkcodicearticoloimpostadiconsumo.AutoSize = True
        Me.chkcodicearticoloimpostadiconsumo.Location = New System.Drawing.Point(677, 332)
        Me.chkcodicearticoloimpostadiconsumo.Name = "chkcodicearticoloimpostadiconsumo"
        Me.chkcodicearticoloimpostadiconsumo.Size = New System.Drawing.Size(213, 17)
        Me.chkcodicearticoloimpostadiconsumo.TabIndex = 357
        Me.chkcodicearticoloimpostadiconsumo.Text = "Con codice articolo imposta di consumo"
        Me.chkcodicearticoloimpostadiconsumo.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(12, 402)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(123, 34)
        Me.Button7.TabIndex = 360
        Me.Button7.Tag = "2"
        Me.Button7.Text = "Statistica acquisti mensile"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'DifferenzaPrezzo
        '
        Me.DifferenzaPrezzo.AutoSize = True
        Me.DifferenzaPrezzo.Location = New System.Drawing.Point(433, 115)
        Me.DifferenzaPrezzo.Name = "DifferenzaPrezzo"
        Me.DifferenzaPrezzo.Size = New System.Drawing.Size(108, 17)
        Me.DifferenzaPrezzo.TabIndex = 361
        Me.DifferenzaPrezzo.Text = "Differenza prezzo"
        Me.DifferenzaPrezzo.UseVisualStyleBackColor = True
        '
        'NRighe
        '
        Me.NRighe.BackColor = System.Drawing.Color.White
        Me.NRighe.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.NRighe.Location = New System.Drawing.Point(886, 172)
        Me.NRighe.Name = "NRighe"
        Me.NRighe.Size = New System.Drawing.Size(41, 20)
        Me.NRighe.TabIndex = 362
        Me.NRighe.Tipo = 0
        '
        'Note
        '
        Me.Note.BackColor = System.Drawing.Color.White
        Me.Note.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Note.Location = New System.Drawing.Point(303, 423)
        Me.Note.Name = "Note"
        Me.Note.Size = New System.Drawing.Size(261, 20)
        Me.Note.TabIndex = 15
        Me.Note.Tipo = 0
        '
        'fidelity
        '
        Me.fidelity.BackColor = System.Drawing.Color.White
        Me.fidelity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.fidelity.Location = New System.Drawing.Point(769, 284)
        Me.fidelity.Name = "fidelity"
        Me.fidelity.Size = New System.Drawing.Size(170, 20)
        Me.fidelity.TabIndex = 354
        Me.fidelity.Tipo = 0
        '
        'acodice
        '
        Me.acodice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.acodice.Location = New System.Drawing.Point(642, 64)
        Me.acodice.Name = "acodice"
        Me.acodice.Size = New System.Drawing.Size(119, 20)
        Me.acodice.TabIndex = 352
        Me.acodice.Tipo = 0
        '
        'dacodice
        '
        Me.dacodice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dacodice.Location = New System.Drawing.Point(478, 64)
        Me.dacodice.Name = "dacodice"
        Me.dacodice.Size = New System.Drawing.Size(119, 20)
        Me.dacodice.TabIndex = 350
        Me.dacodice.Tipo = 0
        '
        'zona
        '
        Me.zona.BackColor = System.Drawing.Color.White
        Me.zona.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.zona.Location = New System.Drawing.Point(769, 263)
        Me.zona.Name = "zona"
        Me.zona.Size = New System.Drawing.Size(170, 20)
        Me.zona.TabIndex = 348
        Me.zona.Tipo = 0
        '
        'codfornitorearticolo
        '
        Me.codfornitorearticolo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codfornitorearticolo.Location = New System.Drawing.Point(303, 213)
        Me.codfornitorearticolo.Name = "codfornitorearticolo"
        Me.codfornitorearticolo.Size = New System.Drawing.Size(100, 20)
        Me.codfornitorearticolo.TabIndex = 7
        Me.codfornitorearticolo.Tipo = 0
        '
        'codfornitoreda
        '
        Me.codfornitoreda.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codfornitoreda.Location = New System.Drawing.Point(520, 474)
        Me.codfornitoreda.Name = "codfornitoreda"
        Me.codfornitoreda.Size = New System.Drawing.Size(64, 20)
        Me.codfornitoreda.TabIndex = 339
        Me.codfornitoreda.Tipo = 0
        '
        'citta
        '
        Me.citta.BackColor = System.Drawing.Color.White
        Me.citta.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.citta.Location = New System.Drawing.Point(501, 327)
        Me.citta.Name = "citta"
        Me.citta.Size = New System.Drawing.Size(170, 20)
        Me.citta.TabIndex = 337
        Me.citta.Tipo = 0
        '
        'SubLotto
        '
        Me.SubLotto.BackColor = System.Drawing.Color.White
        Me.SubLotto.Location = New System.Drawing.Point(303, 283)
        Me.SubLotto.Name = "SubLotto"
        Me.SubLotto.Size = New System.Drawing.Size(100, 20)
        Me.SubLotto.TabIndex = 9
        Me.SubLotto.Tipo = 0
        '
        'DataScadenza
        '
        Me.DataScadenza.BackColor = System.Drawing.Color.White
        Me.DataScadenza.Location = New System.Drawing.Point(303, 307)
        Me.DataScadenza.Name = "DataScadenza"
        Me.DataScadenza.Size = New System.Drawing.Size(100, 20)
        Me.DataScadenza.TabIndex = 10
        Me.DataScadenza.Tipo = 0
        '
        'numerospedizione
        '
        Me.numerospedizione.BackColor = System.Drawing.Color.White
        Me.numerospedizione.Location = New System.Drawing.Point(501, 397)
        Me.numerospedizione.Name = "numerospedizione"
        Me.numerospedizione.Size = New System.Drawing.Size(65, 20)
        Me.numerospedizione.TabIndex = 327
        Me.numerospedizione.Tipo = 0
        '
        'Taglia
        '
        Me.Taglia.BackColor = System.Drawing.Color.White
        Me.Taglia.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Taglia.Location = New System.Drawing.Point(769, 305)
        Me.Taglia.Name = "Taglia"
        Me.Taglia.Size = New System.Drawing.Size(63, 20)
        Me.Taglia.TabIndex = 323
        Me.Taglia.Tipo = 0
        '
        'numeroseriale
        '
        Me.numeroseriale.BackColor = System.Drawing.Color.White
        Me.numeroseriale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.numeroseriale.Location = New System.Drawing.Point(664, 375)
        Me.numeroseriale.Name = "numeroseriale"
        Me.numeroseriale.Size = New System.Drawing.Size(216, 20)
        Me.numeroseriale.TabIndex = 321
        Me.numeroseriale.Tipo = 0
        '
        'nomeutente
        '
        Me.nomeutente.BackColor = System.Drawing.Color.White
        Me.nomeutente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.nomeutente.Location = New System.Drawing.Point(664, 352)
        Me.nomeutente.Name = "nomeutente"
        Me.nomeutente.Size = New System.Drawing.Size(133, 20)
        Me.nomeutente.TabIndex = 319
        Me.nomeutente.Tipo = 0
        '
        'movmediameseinferioere
        '
        Me.movmediameseinferioere.BackColor = System.Drawing.Color.White
        Me.movmediameseinferioere.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.movmediameseinferioere.Location = New System.Drawing.Point(886, 216)
        Me.movmediameseinferioere.Name = "movmediameseinferioere"
        Me.movmediameseinferioere.Size = New System.Drawing.Size(41, 20)
        Me.movmediameseinferioere.TabIndex = 317
        Me.movmediameseinferioere.Tipo = 0
        '
        'ggnonmov
        '
        Me.ggnonmov.BackColor = System.Drawing.Color.White
        Me.ggnonmov.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ggnonmov.Location = New System.Drawing.Point(886, 195)
        Me.ggnonmov.Name = "ggnonmov"
        Me.ggnonmov.Size = New System.Drawing.Size(41, 20)
        Me.ggnonmov.TabIndex = 315
        Me.ggnonmov.Tipo = 0
        '
        'codiceiva
        '
        Me.codiceiva.BackColor = System.Drawing.Color.White
        Me.codiceiva.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codiceiva.Location = New System.Drawing.Point(501, 373)
        Me.codiceiva.Name = "codiceiva"
        Me.codiceiva.Size = New System.Drawing.Size(63, 20)
        Me.codiceiva.TabIndex = 312
        Me.codiceiva.Tipo = 0
        '
        'noperazione
        '
        Me.noperazione.BackColor = System.Drawing.Color.White
        Me.noperazione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.noperazione.Location = New System.Drawing.Point(501, 350)
        Me.noperazione.Name = "noperazione"
        Me.noperazione.Size = New System.Drawing.Size(63, 20)
        Me.noperazione.TabIndex = 307
        Me.noperazione.Tipo = 0
        '
        'Scaffale
        '
        Me.Scaffale.BackColor = System.Drawing.Color.White
        Me.Scaffale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Scaffale.Location = New System.Drawing.Point(501, 307)
        Me.Scaffale.Name = "Scaffale"
        Me.Scaffale.Size = New System.Drawing.Size(170, 20)
        Me.Scaffale.TabIndex = 304
        Me.Scaffale.Tipo = 0
        '
        'Marca
        '
        Me.Marca.BackColor = System.Drawing.Color.White
        Me.Marca.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Marca.Location = New System.Drawing.Point(501, 285)
        Me.Marca.Name = "Marca"
        Me.Marca.Size = New System.Drawing.Size(170, 20)
        Me.Marca.TabIndex = 302
        Me.Marca.Tipo = 0
        '
        'Stagione
        '
        Me.Stagione.BackColor = System.Drawing.Color.White
        Me.Stagione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Stagione.Location = New System.Drawing.Point(501, 261)
        Me.Stagione.Name = "Stagione"
        Me.Stagione.Size = New System.Drawing.Size(170, 20)
        Me.Stagione.TabIndex = 300
        Me.Stagione.Tipo = 0
        '
        'tipodocumento
        '
        Me.tipodocumento.BackColor = System.Drawing.Color.White
        Me.tipodocumento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tipodocumento.Location = New System.Drawing.Point(303, 373)
        Me.tipodocumento.Name = "tipodocumento"
        Me.tipodocumento.Size = New System.Drawing.Size(100, 20)
        Me.tipodocumento.TabIndex = 13
        Me.tipodocumento.Tipo = 0
        '
        'numerodoc
        '
        Me.numerodoc.BackColor = System.Drawing.Color.White
        Me.numerodoc.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.numerodoc.Location = New System.Drawing.Point(303, 350)
        Me.numerodoc.Name = "numerodoc"
        Me.numerodoc.Size = New System.Drawing.Size(100, 20)
        Me.numerodoc.TabIndex = 12
        Me.numerodoc.Tipo = 0
        '
        'Operatore
        '
        Me.Operatore.BackColor = System.Drawing.Color.White
        Me.Operatore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Operatore.Location = New System.Drawing.Point(303, 327)
        Me.Operatore.Name = "Operatore"
        Me.Operatore.Size = New System.Drawing.Size(100, 20)
        Me.Operatore.TabIndex = 11
        Me.Operatore.Tipo = 0
        '
        'cassanstorico
        '
        Me.cassanstorico.BackColor = System.Drawing.Color.White
        Me.cassanstorico.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cassanstorico.Location = New System.Drawing.Point(303, 396)
        Me.cassanstorico.Name = "cassanstorico"
        Me.cassanstorico.Size = New System.Drawing.Size(100, 20)
        Me.cassanstorico.TabIndex = 14
        Me.cassanstorico.Tipo = 0
        '
        'Magazzino
        '
        Me.Magazzino.BackColor = System.Drawing.Color.White
        Me.Magazzino.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Magazzino.Location = New System.Drawing.Point(303, 447)
        Me.Magazzino.Name = "Magazzino"
        Me.Magazzino.Size = New System.Drawing.Size(52, 20)
        Me.Magazzino.TabIndex = 16
        Me.Magazzino.Tipo = 0
        '
        'lotto
        '
        Me.lotto.BackColor = System.Drawing.Color.White
        Me.lotto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lotto.Location = New System.Drawing.Point(303, 259)
        Me.lotto.Name = "lotto"
        Me.lotto.Size = New System.Drawing.Size(100, 20)
        Me.lotto.TabIndex = 8
        Me.lotto.Tipo = 0
        '
        'codiceiniziale
        '
        Me.codiceiniziale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codiceiniziale.Location = New System.Drawing.Point(303, 64)
        Me.codiceiniziale.Name = "codiceiniziale"
        Me.codiceiniziale.Size = New System.Drawing.Size(130, 20)
        Me.codiceiniziale.TabIndex = 1
        Me.codiceiniziale.Tipo = 0
        '
        'Categoria
        '
        Me.Categoria.BackColor = System.Drawing.Color.White
        Me.Categoria.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Categoria.Location = New System.Drawing.Point(303, 237)
        Me.Categoria.Name = "Categoria"
        Me.Categoria.Size = New System.Drawing.Size(100, 20)
        Me.Categoria.TabIndex = 7
        Me.Categoria.Tipo = 0
        '
        'idanagrafica
        '
        Me.idanagrafica.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idanagrafica.Location = New System.Drawing.Point(303, 189)
        Me.idanagrafica.Name = "idanagrafica"
        Me.idanagrafica.Size = New System.Drawing.Size(100, 20)
        Me.idanagrafica.TabIndex = 6
        Me.idanagrafica.Tipo = 0
        '
        'codagente
        '
        Me.codagente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codagente.Location = New System.Drawing.Point(303, 166)
        Me.codagente.Name = "codagente"
        Me.codagente.Size = New System.Drawing.Size(100, 20)
        Me.codagente.TabIndex = 5
        Me.codagente.Tipo = 0
        '
        'codmovimento
        '
        Me.codmovimento.BackColor = System.Drawing.Color.White
        Me.codmovimento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codmovimento.Location = New System.Drawing.Point(303, 141)
        Me.codmovimento.Name = "codmovimento"
        Me.codmovimento.Size = New System.Drawing.Size(100, 20)
        Me.codmovimento.TabIndex = 4
        Me.codmovimento.Tipo = 0
        '
        'alladata
        '
        Me.alladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.alladata.Location = New System.Drawing.Point(303, 119)
        Me.alladata.Name = "alladata"
        Me.alladata.Size = New System.Drawing.Size(100, 20)
        Me.alladata.TabIndex = 3
        Me.alladata.Tipo = 1
        '
        'dalladata
        '
        Me.dalladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dalladata.Location = New System.Drawing.Point(303, 96)
        Me.dalladata.Name = "dalladata"
        Me.dalladata.Size = New System.Drawing.Size(100, 20)
        Me.dalladata.TabIndex = 2
        Me.dalladata.Tipo = 1
        '
        'descrizioneiniziale
        '
        Me.descrizioneiniziale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.descrizioneiniziale.Location = New System.Drawing.Point(303, 41)
        Me.descrizioneiniziale.Name = "descrizioneiniziale"
        Me.descrizioneiniziale.Size = New System.Drawing.Size(458, 20)
        Me.descrizioneiniziale.TabIndex = 0
        Me.descrizioneiniziale.Tipo = 0
        '
        'cercaLottoInDistintaBase
        '
        Me.cercaLottoInDistintaBase.AutoSize = True
        Me.cercaLottoInDistintaBase.Location = New System.Drawing.Point(578, 96)
        Me.cercaLottoInDistintaBase.Name = "cercaLottoInDistintaBase"
        Me.cercaLottoInDistintaBase.Size = New System.Drawing.Size(150, 17)
        Me.cercaLottoInDistintaBase.TabIndex = 364
        Me.cercaLottoInDistintaBase.Text = "Cerca lotto in distinta base"
        Me.cercaLottoInDistintaBase.UseVisualStyleBackColor = True
        '
        'Frmstorico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(949, 525)
        Me.Controls.Add(Me.cercaLottoInDistintaBase)
        Me.Controls.Add(Label44)
        Me.Controls.Add(Me.NRighe)
        Me.Controls.Add(Me.DifferenzaPrezzo)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Me.Note)
        Me.Controls.Add(Me.chkcodicearticoloimpostadiconsumo)
        Me.Controls.Add(Me.chkreggruppa)
        Me.Controls.Add(Label43)
        Me.Controls.Add(Me.fidelity)
        Me.Controls.Add(Label42)
        Me.Controls.Add(Me.acodice)
        Me.Controls.Add(Label41)
        Me.Controls.Add(Me.dacodice)
        Me.Controls.Add(Label39)
        Me.Controls.Add(Me.zona)
        Me.Controls.Add(Me.anagraficaforn_desc)
        Me.Controls.Add(Me.codfornitorearticolo)
        Me.Controls.Add(Label40)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.codfornitoreda)
        Me.Controls.Add(Label37)
        Me.Controls.Add(Label35)
        Me.Controls.Add(Me.citta)
        Me.Controls.Add(Label34)
        Me.Controls.Add(Me.soggettosi)
        Me.Controls.Add(Me.SoggettoNo)
        Me.Controls.Add(Me.check_bda)
        Me.Controls.Add(Label33)
        Me.Controls.Add(Me.SubLotto)
        Me.Controls.Add(Label31)
        Me.Controls.Add(Me.DataScadenza)
        Me.Controls.Add(Label32)
        Me.Controls.Add(Me.numerospedizione)
        Me.Controls.Add(Label30)
        Me.Controls.Add(Me.Taglia)
        Me.Controls.Add(Label29)
        Me.Controls.Add(Me.numeroseriale)
        Me.Controls.Add(Label28)
        Me.Controls.Add(Me.nomeutente)
        Me.Controls.Add(Label27)
        Me.Controls.Add(Me.movmediameseinferioere)
        Me.Controls.Add(Label26)
        Me.Controls.Add(Me.ggnonmov)
        Me.Controls.Add(Label25)
        Me.Controls.Add(Me.codiceiva)
        Me.Controls.Add(Me.chkriassuntivo)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Label23)
        Me.Controls.Add(Me.noperazione)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Label22)
        Me.Controls.Add(Me.Scaffale)
        Me.Controls.Add(Label21)
        Me.Controls.Add(Me.Marca)
        Me.Controls.Add(Label20)
        Me.Controls.Add(Me.Stagione)
        Me.Controls.Add(Label19)
        Me.Controls.Add(Me.documentatisi)
        Me.Controls.Add(Me.documentatino)
        Me.Controls.Add(Label18)
        Me.Controls.Add(Me.ultimomovimento)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Label17)
        Me.Controls.Add(Me.tipodocumento)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Me.numerodoc)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Me.Operatore)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Label11)
        Me.Controls.Add(Me.cassanstorico)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_ingrigliacarico)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Me.Magazzino)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Me.lotto)
        Me.Controls.Add(Me.codiceiniziale)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.f11)
        Me.Controls.Add(Me.f12)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.f9)
        Me.Controls.Add(Me.ordinaperdescrizione)
        Me.Controls.Add(Me.categoria_desc)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.Categoria)
        Me.Controls.Add(Me.btn_ingrigliascarico)
        Me.Controls.Add(Me.anagrafica_desc)
        Me.Controls.Add(Me.idanagrafica)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.agente_desc)
        Me.Controls.Add(Me.codagente)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label24)
        Me.Controls.Add(Me.codmovimento)
        Me.Controls.Add(Me.DescrizioneMovimento)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.alladata)
        Me.Controls.Add(Me.dalladata)
        Me.Controls.Add(Me.descrizioneiniziale)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Frmstorico"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Storico movimenti"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
