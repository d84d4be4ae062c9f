Partial Class FrmInventario
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim Label2 As System.Windows.Forms.Label
        Dim Label19 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim Label15 As System.Windows.Forms.Label
        Dim Label18 As System.Windows.Forms.Label
        Dim Label60 As System.Windows.Forms.Label
        Dim Label20 As System.Windows.Forms.Label
        Dim Label21 As System.Windows.Forms.Label
        Dim Label22 As System.Windows.Forms.Label
        Dim Label23 As System.Windows.Forms.Label
        Dim Label24 As System.Windows.Forms.Label
        Dim Label26 As System.Windows.Forms.Label
        Dim Label27 As System.Windows.Forms.Label
        Dim Label28 As System.Windows.Forms.Label
        Dim Label29 As System.Windows.Forms.Label
        Dim Label30 As System.Windows.Forms.Label
        Dim Label31 As System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chk_minore0 = New System.Windows.Forms.CheckBox()
        Me.btnchiudi = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.categoria_desc = New System.Windows.Forms.Label()
        Me.ragioneFor = New System.Windows.Forms.Label()
        Me.chk_costo = New System.Windows.Forms.CheckBox()
        Me.chk_prezzo1 = New System.Windows.Forms.CheckBox()
        Me.chk_quantita = New System.Windows.Forms.CheckBox()
        Me.chk_giacenza = New System.Windows.Forms.CheckBox()
        Me.chk_codiceiva = New System.Windows.Forms.CheckBox()
        Me.chk_maggiore0 = New System.Windows.Forms.CheckBox()
        Me.chk_uguale0 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rb_costoanagrafica = New System.Windows.Forms.RadioButton()
        Me.rb_costominimo = New System.Windows.Forms.RadioButton()
        Me.rb_costomedio = New System.Windows.Forms.RadioButton()
        Me.rb_ultimocosto = New System.Windows.Forms.RadioButton()
        Me.chk_prezzo2 = New System.Windows.Forms.CheckBox()
        Me.chk_prezzo3 = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chk_indiceDiDurata = New System.Windows.Forms.CheckBox()
        Me.chk_scortamassima = New System.Windows.Forms.CheckBox()
        Me.chk_ultdtacqu = New System.Windows.Forms.CheckBox()
        Me.chk_ultdtvend = New System.Windows.Forms.CheckBox()
        Me.chk_scaffale = New System.Windows.Forms.CheckBox()
        Me.chk_prezzo1_IE = New System.Windows.Forms.CheckBox()
        Me.chk_prezzo2_IE = New System.Windows.Forms.CheckBox()
        Me.chk_prezzo3_IE = New System.Windows.Forms.CheckBox()
        Me.chk_codicebarre = New System.Windows.Forms.CheckBox()
        Me.chk_codice = New System.Windows.Forms.CheckBox()
        Me.chk_costoivato = New System.Windows.Forms.CheckBox()
        Me.chk_fornitore = New System.Windows.Forms.CheckBox()
        Me.chk_categoria = New System.Windows.Forms.CheckBox()
        Me.chk_prezzolistino = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PartendoDalCosto = New System.Windows.Forms.CheckBox()
        Me.arrotondaa = New Welvovik.TestoG()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Percentuale = New Welvovik.TestoG()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.chkordinaperimportogiacenza = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.UtilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportDaFileCSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportAnagrtaficaDiBaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaSoloPrezziToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportCostoEdEsistenzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportCodiciABarreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportClientiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportFornitoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreaFileEACQAnagraficaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaQuantitàDaFileCSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownloadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.InventarioConImpegnatoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SottoscortaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportGLSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportAmazonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiornaEsistenzaDaMovimentiDiMagazzinoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FunzioneReplaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaCatalogoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaArticoliSelezionatiInGrigliaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreaOrdiniAFornitoreDaInventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AdeguaBarcodeACodiceEAN1213ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InviaGiacenzeAdAmazonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportSuPrestashopToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.EliminaProdottiSuPrestashopToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CercaFiledOnTableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.chk_Elencasoloivisibili = New System.Windows.Forms.CheckBox()
        Me.daordinareconrotazione = New System.Windows.Forms.CheckBox()
        Me.Button_inventarioda = New System.Windows.Forms.Button()
        Me.testatareport = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.chktagliacolori = New System.Windows.Forms.CheckBox()
        Me.chkconimmagini = New System.Windows.Forms.CheckBox()
        Me.ordinaperfornitore = New System.Windows.Forms.CheckBox()
        Me.ordinapercategoria = New System.Windows.Forms.CheckBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.ragionecli = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Incrociacongriglia = New System.Windows.Forms.CheckBox()
        Me.articoloecommerce = New System.Windows.Forms.CheckBox()
        Me.chksenzascortaminima = New System.Windows.Forms.CheckBox()
        Me.Ordinapercodice = New System.Windows.Forms.CheckBox()
        Me.chk_ConNumeriSeriali = New System.Windows.Forms.CheckBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.ArticoliVecchiDiAcquisto = New System.Windows.Forms.CheckBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.RiempimentoRapido = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.articolidistintaase = New System.Windows.Forms.CheckBox()
        Me.chk_sottoscorta = New System.Windows.Forms.CheckBox()
        Me.RiepilogoPerCategoria = New System.Windows.Forms.CheckBox()
        Me.Articolo = New Welvovik.TestoG()
        Me.codfornitore = New Welvovik.TestoG()
        Me.quantitamaggioreugualea = New Welvovik.TestoG()
        Me.inizialecodicebarre = New Welvovik.TestoG()
        Me.categoria = New Welvovik.TestoG()
        Me.stagione = New Welvovik.TestoG()
        Me.Data = New Welvovik.TestoG()
        Me.totaleinventaioivainclusa = New Welvovik.TestoG()
        Me.magazzino = New Welvovik.TestoG()
        Me.ricaricaminore = New Welvovik.TestoG()
        Me.alprezzo = New Welvovik.TestoG()
        Me.dacodice = New Welvovik.TestoG()
        Me.totalequantita = New Welvovik.TestoG()
        Me.dalprezzo = New Welvovik.TestoG()
        Me.totaleinventario = New Welvovik.TestoG()
        Me.acodice = New Welvovik.TestoG()
        Me.codiceiva = New Welvovik.TestoG()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TipoPromozione = New Welvovik.TestoG()
        Me.Scaffale = New Welvovik.TestoG()
        Me.dataultimomovimento = New Welvovik.TestoG()
        Me.idfiltro = New Welvovik.TestoG()
        Me.Marca = New Welvovik.TestoG()
        Me.dataultimomovimentonon = New Welvovik.TestoG()
        Me.idcliente = New Welvovik.TestoG()
        Me.categoriacatalogo = New Welvovik.TestoG()
        Me.flagofferta = New Welvovik.TestoG()
        Me.evidenziazioneofferta = New Welvovik.TestoG()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Label2 = New System.Windows.Forms.Label()
        Label19 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Label15 = New System.Windows.Forms.Label()
        Label18 = New System.Windows.Forms.Label()
        Label60 = New System.Windows.Forms.Label()
        Label20 = New System.Windows.Forms.Label()
        Label21 = New System.Windows.Forms.Label()
        Label22 = New System.Windows.Forms.Label()
        Label23 = New System.Windows.Forms.Label()
        Label24 = New System.Windows.Forms.Label()
        Label26 = New System.Windows.Forms.Label()
        Label27 = New System.Windows.Forms.Label()
        Label28 = New System.Windows.Forms.Label()
        Label29 = New System.Windows.Forms.Label()
        Label30 = New System.Windows.Forms.Label()
        Label31 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(6, 11)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(156, 20)
        Label2.TabIndex = 55
        Label2.Text = "Descrizione articolo (Iniziale)"
        '
        'Label19
        '
        Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label19.Location = New System.Drawing.Point(6, 104)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(156, 20)
        Label19.TabIndex = 223
        Label19.Text = "Categoria"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(6, 80)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(156, 20)
        Label16.TabIndex = 221
        Label16.Text = "Cod. fornitore"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(6, 203)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(156, 20)
        Label3.TabIndex = 233
        Label3.Text = "Quantità"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(6, 128)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(156, 20)
        Label4.TabIndex = 237
        Label4.Text = "Stagione"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(6, 152)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(156, 20)
        Label5.TabIndex = 239
        Label5.Text = "Data di riferimento"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(6, 175)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(156, 20)
        Label6.TabIndex = 241
        Label6.Text = "Magazzino"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(6, 58)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(156, 20)
        Label7.TabIndex = 248
        Label7.Text = "A codice"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(6, 34)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(156, 20)
        Label8.TabIndex = 247
        Label8.Text = "Da codice"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(6, 293)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(156, 20)
        Label9.TabIndex = 250
        Label9.Text = "Testata report"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(236, 340)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(156, 20)
        Label10.TabIndex = 252
        Label10.Text = "Codice iva"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(6, 369)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(156, 26)
        Label11.TabIndex = 254
        Label11.Text = "Totale inventario"
        Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(287, 369)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(58, 26)
        Label12.TabIndex = 256
        Label12.Text = "Tot. Qu."
        Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 16)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(76, 20)
        Label1.TabIndex = 254
        Label1.Text = "% incremento"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(12, 40)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(76, 20)
        Label13.TabIndex = 257
        Label13.Text = "Arrotonda a"
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(6, 338)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(156, 20)
        Label14.TabIndex = 259
        Label14.Text = "Ricarica minore di"
        '
        'Label15
        '
        Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label15.Location = New System.Drawing.Point(6, 400)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(156, 26)
        Label15.TabIndex = 261
        Label15.Text = "Totale inventario iva inclusa"
        Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label18.Location = New System.Drawing.Point(10, 128)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(156, 20)
        Label18.TabIndex = 271
        Label18.Text = "Marca"
        '
        'Label60
        '
        Label60.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label60.Location = New System.Drawing.Point(241, 213)
        Label60.Name = "Label60"
        Label60.Size = New System.Drawing.Size(156, 20)
        Label60.TabIndex = 281
        Label60.Text = "Categoria catalogo"
        '
        'Label20
        '
        Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label20.Location = New System.Drawing.Point(276, 152)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(77, 20)
        Label20.TabIndex = 291
        Label20.Text = "Dal prezzo"
        '
        'Label21
        '
        Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label21.Location = New System.Drawing.Point(436, 152)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(77, 20)
        Label21.TabIndex = 293
        Label21.Text = "Al prezzo"
        '
        'Label22
        '
        Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label22.Location = New System.Drawing.Point(11, 211)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(156, 20)
        Label22.TabIndex = 297
        Label22.Text = "Flag offerta"
        '
        'Label23
        '
        Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label23.Location = New System.Drawing.Point(11, 234)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(156, 20)
        Label23.TabIndex = 299
        Label23.Text = "Evidenziazione offerta"
        '
        'Label24
        '
        Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label24.Location = New System.Drawing.Point(241, 236)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(156, 20)
        Label24.TabIndex = 309
        Label24.Text = "Cod. cliente"
        '
        'Label26
        '
        Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label26.Location = New System.Drawing.Point(10, 258)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(193, 20)
        Label26.TabIndex = 314
        Label26.Text = "Data ultimo movimento non >="
        '
        'Label27
        '
        Label27.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label27.Location = New System.Drawing.Point(10, 282)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(193, 20)
        Label27.TabIndex = 316
        Label27.Text = "Data ultimo movimento >"
        '
        'Label28
        '
        Label28.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label28.Location = New System.Drawing.Point(11, 174)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(93, 20)
        Label28.TabIndex = 320
        Label28.Text = "ID maggiore di"
        '
        'Label29
        '
        Label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label29.Location = New System.Drawing.Point(274, 34)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(118, 20)
        Label29.TabIndex = 322
        Label29.Text = "Iniziale codice a barre"
        '
        'Label30
        '
        Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label30.Location = New System.Drawing.Point(11, 151)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(58, 20)
        Label30.TabIndex = 327
        Label30.Text = "Scaffale"
        '
        'Label31
        '
        Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label31.Location = New System.Drawing.Point(317, 258)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(186, 20)
        Label31.TabIndex = 333
        Label31.Text = "Tipo promozione (0,1,2)"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 28)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 34)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "Ok"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'chk_minore0
        '
        Me.chk_minore0.AutoSize = True
        Me.chk_minore0.Checked = True
        Me.chk_minore0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_minore0.Location = New System.Drawing.Point(168, 203)
        Me.chk_minore0.Name = "chk_minore0"
        Me.chk_minore0.Size = New System.Drawing.Size(92, 17)
        Me.chk_minore0.TabIndex = 10
        Me.chk_minore0.Text = "Minore di zero"
        Me.chk_minore0.UseVisualStyleBackColor = True
        '
        'btnchiudi
        '
        Me.btnchiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnchiudi.Location = New System.Drawing.Point(13, 334)
        Me.btnchiudi.Name = "btnchiudi"
        Me.btnchiudi.Size = New System.Drawing.Size(123, 34)
        Me.btnchiudi.TabIndex = 9
        Me.btnchiudi.Text = "Chiudi"
        Me.btnchiudi.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(1, 566)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(946, 23)
        Me.ProgressBar1.TabIndex = 61
        '
        'categoria_desc
        '
        Me.categoria_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.categoria_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.categoria_desc.Location = New System.Drawing.Point(274, 103)
        Me.categoria_desc.Name = "categoria_desc"
        Me.categoria_desc.Size = New System.Drawing.Size(318, 20)
        Me.categoria_desc.TabIndex = 224
        Me.categoria_desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ragioneFor
        '
        Me.ragioneFor.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ragioneFor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ragioneFor.Location = New System.Drawing.Point(274, 79)
        Me.ragioneFor.Name = "ragioneFor"
        Me.ragioneFor.Size = New System.Drawing.Size(318, 20)
        Me.ragioneFor.TabIndex = 222
        Me.ragioneFor.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chk_costo
        '
        Me.chk_costo.AutoSize = True
        Me.chk_costo.Checked = True
        Me.chk_costo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_costo.Location = New System.Drawing.Point(12, 53)
        Me.chk_costo.Name = "chk_costo"
        Me.chk_costo.Size = New System.Drawing.Size(109, 17)
        Me.chk_costo.TabIndex = 225
        Me.chk_costo.Text = "Costo iva esclusa"
        Me.chk_costo.UseVisualStyleBackColor = True
        '
        'chk_prezzo1
        '
        Me.chk_prezzo1.AutoSize = True
        Me.chk_prezzo1.Location = New System.Drawing.Point(12, 87)
        Me.chk_prezzo1.Name = "chk_prezzo1"
        Me.chk_prezzo1.Size = New System.Drawing.Size(67, 17)
        Me.chk_prezzo1.TabIndex = 227
        Me.chk_prezzo1.Text = "Prezzo 1"
        Me.chk_prezzo1.UseVisualStyleBackColor = True
        '
        'chk_quantita
        '
        Me.chk_quantita.AutoSize = True
        Me.chk_quantita.Checked = True
        Me.chk_quantita.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_quantita.Location = New System.Drawing.Point(12, 155)
        Me.chk_quantita.Name = "chk_quantita"
        Me.chk_quantita.Size = New System.Drawing.Size(66, 17)
        Me.chk_quantita.TabIndex = 228
        Me.chk_quantita.Text = "Quantità"
        Me.chk_quantita.UseVisualStyleBackColor = True
        '
        'chk_giacenza
        '
        Me.chk_giacenza.AutoSize = True
        Me.chk_giacenza.Checked = True
        Me.chk_giacenza.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_giacenza.Location = New System.Drawing.Point(12, 172)
        Me.chk_giacenza.Name = "chk_giacenza"
        Me.chk_giacenza.Size = New System.Drawing.Size(71, 17)
        Me.chk_giacenza.TabIndex = 229
        Me.chk_giacenza.Text = "Giacenza"
        Me.chk_giacenza.UseVisualStyleBackColor = True
        '
        'chk_codiceiva
        '
        Me.chk_codiceiva.AutoSize = True
        Me.chk_codiceiva.Location = New System.Drawing.Point(12, 189)
        Me.chk_codiceiva.Name = "chk_codiceiva"
        Me.chk_codiceiva.Size = New System.Drawing.Size(76, 17)
        Me.chk_codiceiva.TabIndex = 230
        Me.chk_codiceiva.Text = "Codice iva"
        Me.chk_codiceiva.UseVisualStyleBackColor = True
        '
        'chk_maggiore0
        '
        Me.chk_maggiore0.AutoSize = True
        Me.chk_maggiore0.Checked = True
        Me.chk_maggiore0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_maggiore0.Location = New System.Drawing.Point(168, 237)
        Me.chk_maggiore0.Name = "chk_maggiore0"
        Me.chk_maggiore0.Size = New System.Drawing.Size(104, 17)
        Me.chk_maggiore0.TabIndex = 12
        Me.chk_maggiore0.Text = "Maggiore di zero"
        Me.chk_maggiore0.UseVisualStyleBackColor = True
        '
        'chk_uguale0
        '
        Me.chk_uguale0.AutoSize = True
        Me.chk_uguale0.Checked = True
        Me.chk_uguale0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_uguale0.Location = New System.Drawing.Point(168, 220)
        Me.chk_uguale0.Name = "chk_uguale0"
        Me.chk_uguale0.Size = New System.Drawing.Size(92, 17)
        Me.chk_uguale0.TabIndex = 11
        Me.chk_uguale0.Text = "Uguale a zero"
        Me.chk_uguale0.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox1.Controls.Add(Me.rb_costoanagrafica)
        Me.GroupBox1.Controls.Add(Me.rb_costominimo)
        Me.GroupBox1.Controls.Add(Me.rb_costomedio)
        Me.GroupBox1.Controls.Add(Me.rb_ultimocosto)
        Me.GroupBox1.Location = New System.Drawing.Point(753, 293)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(183, 83)
        Me.GroupBox1.TabIndex = 242
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Valorizza giacenza al"
        '
        'rb_costoanagrafica
        '
        Me.rb_costoanagrafica.AutoSize = True
        Me.rb_costoanagrafica.Checked = True
        Me.rb_costoanagrafica.Location = New System.Drawing.Point(14, 66)
        Me.rb_costoanagrafica.Name = "rb_costoanagrafica"
        Me.rb_costoanagrafica.Size = New System.Drawing.Size(116, 17)
        Me.rb_costoanagrafica.TabIndex = 5
        Me.rb_costoanagrafica.TabStop = True
        Me.rb_costoanagrafica.Text = "Costo in anagrafica"
        Me.rb_costoanagrafica.UseVisualStyleBackColor = True
        '
        'rb_costominimo
        '
        Me.rb_costominimo.AutoSize = True
        Me.rb_costominimo.Location = New System.Drawing.Point(14, 49)
        Me.rb_costominimo.Name = "rb_costominimo"
        Me.rb_costominimo.Size = New System.Drawing.Size(87, 17)
        Me.rb_costominimo.TabIndex = 4
        Me.rb_costominimo.Text = "Costo minimo"
        Me.rb_costominimo.UseVisualStyleBackColor = True
        '
        'rb_costomedio
        '
        Me.rb_costomedio.AutoSize = True
        Me.rb_costomedio.Location = New System.Drawing.Point(14, 32)
        Me.rb_costomedio.Name = "rb_costomedio"
        Me.rb_costomedio.Size = New System.Drawing.Size(83, 17)
        Me.rb_costomedio.TabIndex = 1
        Me.rb_costomedio.Text = "Costo medio"
        Me.rb_costomedio.UseVisualStyleBackColor = True
        '
        'rb_ultimocosto
        '
        Me.rb_ultimocosto.AutoSize = True
        Me.rb_ultimocosto.Location = New System.Drawing.Point(14, 15)
        Me.rb_ultimocosto.Name = "rb_ultimocosto"
        Me.rb_ultimocosto.Size = New System.Drawing.Size(137, 17)
        Me.rb_ultimocosto.TabIndex = 0
        Me.rb_ultimocosto.Text = "Ultimo costo di acquisto"
        Me.rb_ultimocosto.UseVisualStyleBackColor = True
        '
        'chk_prezzo2
        '
        Me.chk_prezzo2.AutoSize = True
        Me.chk_prezzo2.Location = New System.Drawing.Point(12, 104)
        Me.chk_prezzo2.Name = "chk_prezzo2"
        Me.chk_prezzo2.Size = New System.Drawing.Size(67, 17)
        Me.chk_prezzo2.TabIndex = 243
        Me.chk_prezzo2.Text = "Prezzo 2"
        Me.chk_prezzo2.UseVisualStyleBackColor = True
        '
        'chk_prezzo3
        '
        Me.chk_prezzo3.AutoSize = True
        Me.chk_prezzo3.Location = New System.Drawing.Point(12, 121)
        Me.chk_prezzo3.Name = "chk_prezzo3"
        Me.chk_prezzo3.Size = New System.Drawing.Size(67, 17)
        Me.chk_prezzo3.TabIndex = 244
        Me.chk_prezzo3.Text = "Prezzo 3"
        Me.chk_prezzo3.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox2.Controls.Add(Me.chk_indiceDiDurata)
        Me.GroupBox2.Controls.Add(Me.chk_scortamassima)
        Me.GroupBox2.Controls.Add(Me.chk_ultdtacqu)
        Me.GroupBox2.Controls.Add(Me.chk_ultdtvend)
        Me.GroupBox2.Controls.Add(Me.chk_scaffale)
        Me.GroupBox2.Controls.Add(Me.chk_prezzo1_IE)
        Me.GroupBox2.Controls.Add(Me.chk_prezzo2_IE)
        Me.GroupBox2.Controls.Add(Me.chk_prezzo3_IE)
        Me.GroupBox2.Controls.Add(Me.chk_codicebarre)
        Me.GroupBox2.Controls.Add(Me.chk_codice)
        Me.GroupBox2.Controls.Add(Me.chk_costoivato)
        Me.GroupBox2.Controls.Add(Me.chk_fornitore)
        Me.GroupBox2.Controls.Add(Me.chk_categoria)
        Me.GroupBox2.Controls.Add(Me.chk_prezzolistino)
        Me.GroupBox2.Controls.Add(Me.chk_costo)
        Me.GroupBox2.Controls.Add(Me.chk_prezzo1)
        Me.GroupBox2.Controls.Add(Me.chk_quantita)
        Me.GroupBox2.Controls.Add(Me.chk_giacenza)
        Me.GroupBox2.Controls.Add(Me.chk_codiceiva)
        Me.GroupBox2.Controls.Add(Me.chk_prezzo2)
        Me.GroupBox2.Controls.Add(Me.chk_prezzo3)
        Me.GroupBox2.Location = New System.Drawing.Point(752, 37)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(183, 250)
        Me.GroupBox2.TabIndex = 257
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Colonne visualizzate"
        '
        'chk_indiceDiDurata
        '
        Me.chk_indiceDiDurata.AutoSize = True
        Me.chk_indiceDiDurata.Location = New System.Drawing.Point(85, 189)
        Me.chk_indiceDiDurata.Name = "chk_indiceDiDurata"
        Me.chk_indiceDiDurata.Size = New System.Drawing.Size(99, 17)
        Me.chk_indiceDiDurata.TabIndex = 258
        Me.chk_indiceDiDurata.Text = "Indice di durata"
        Me.chk_indiceDiDurata.UseVisualStyleBackColor = True
        '
        'chk_scortamassima
        '
        Me.chk_scortamassima.AutoSize = True
        Me.chk_scortamassima.Location = New System.Drawing.Point(89, 172)
        Me.chk_scortamassima.Name = "chk_scortamassima"
        Me.chk_scortamassima.Size = New System.Drawing.Size(100, 17)
        Me.chk_scortamassima.TabIndex = 257
        Me.chk_scortamassima.Text = "Scorta massima"
        Me.chk_scortamassima.UseVisualStyleBackColor = True
        '
        'chk_ultdtacqu
        '
        Me.chk_ultdtacqu.AutoSize = True
        Me.chk_ultdtacqu.Location = New System.Drawing.Point(85, 223)
        Me.chk_ultdtacqu.Name = "chk_ultdtacqu"
        Me.chk_ultdtacqu.Size = New System.Drawing.Size(81, 17)
        Me.chk_ultdtacqu.TabIndex = 256
        Me.chk_ultdtacqu.Text = "Ult.dt.acqu."
        Me.chk_ultdtacqu.UseVisualStyleBackColor = True
        '
        'chk_ultdtvend
        '
        Me.chk_ultdtvend.AutoSize = True
        Me.chk_ultdtvend.Location = New System.Drawing.Point(85, 206)
        Me.chk_ultdtvend.Name = "chk_ultdtvend"
        Me.chk_ultdtvend.Size = New System.Drawing.Size(81, 17)
        Me.chk_ultdtvend.TabIndex = 255
        Me.chk_ultdtvend.Text = "Ult.dt.vend."
        Me.chk_ultdtvend.UseVisualStyleBackColor = True
        '
        'chk_scaffale
        '
        Me.chk_scaffale.AutoSize = True
        Me.chk_scaffale.Location = New System.Drawing.Point(89, 155)
        Me.chk_scaffale.Name = "chk_scaffale"
        Me.chk_scaffale.Size = New System.Drawing.Size(65, 17)
        Me.chk_scaffale.TabIndex = 254
        Me.chk_scaffale.Text = "Scaffale"
        Me.chk_scaffale.UseVisualStyleBackColor = True
        '
        'chk_prezzo1_IE
        '
        Me.chk_prezzo1_IE.AutoSize = True
        Me.chk_prezzo1_IE.Location = New System.Drawing.Point(79, 87)
        Me.chk_prezzo1_IE.Name = "chk_prezzo1_IE"
        Me.chk_prezzo1_IE.Size = New System.Drawing.Size(86, 17)
        Me.chk_prezzo1_IE.TabIndex = 251
        Me.chk_prezzo1_IE.Text = "Prezzo 1 I.E."
        Me.chk_prezzo1_IE.UseVisualStyleBackColor = True
        '
        'chk_prezzo2_IE
        '
        Me.chk_prezzo2_IE.AutoSize = True
        Me.chk_prezzo2_IE.Location = New System.Drawing.Point(79, 104)
        Me.chk_prezzo2_IE.Name = "chk_prezzo2_IE"
        Me.chk_prezzo2_IE.Size = New System.Drawing.Size(86, 17)
        Me.chk_prezzo2_IE.TabIndex = 252
        Me.chk_prezzo2_IE.Text = "Prezzo 2 I.E."
        Me.chk_prezzo2_IE.UseVisualStyleBackColor = True
        '
        'chk_prezzo3_IE
        '
        Me.chk_prezzo3_IE.AutoSize = True
        Me.chk_prezzo3_IE.Location = New System.Drawing.Point(79, 121)
        Me.chk_prezzo3_IE.Name = "chk_prezzo3_IE"
        Me.chk_prezzo3_IE.Size = New System.Drawing.Size(86, 17)
        Me.chk_prezzo3_IE.TabIndex = 253
        Me.chk_prezzo3_IE.Text = "Prezzo 3 I.E."
        Me.chk_prezzo3_IE.UseVisualStyleBackColor = True
        '
        'chk_codicebarre
        '
        Me.chk_codicebarre.AutoSize = True
        Me.chk_codicebarre.Location = New System.Drawing.Point(12, 36)
        Me.chk_codicebarre.Name = "chk_codicebarre"
        Me.chk_codicebarre.Size = New System.Drawing.Size(95, 17)
        Me.chk_codicebarre.TabIndex = 250
        Me.chk_codicebarre.Text = "Codice a barre"
        Me.chk_codicebarre.UseVisualStyleBackColor = True
        '
        'chk_codice
        '
        Me.chk_codice.AutoSize = True
        Me.chk_codice.Checked = True
        Me.chk_codice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_codice.Location = New System.Drawing.Point(12, 19)
        Me.chk_codice.Name = "chk_codice"
        Me.chk_codice.Size = New System.Drawing.Size(59, 17)
        Me.chk_codice.TabIndex = 249
        Me.chk_codice.Text = "Codice"
        Me.chk_codice.UseVisualStyleBackColor = True
        '
        'chk_costoivato
        '
        Me.chk_costoivato.AutoSize = True
        Me.chk_costoivato.Location = New System.Drawing.Point(12, 70)
        Me.chk_costoivato.Name = "chk_costoivato"
        Me.chk_costoivato.Size = New System.Drawing.Size(106, 17)
        Me.chk_costoivato.TabIndex = 248
        Me.chk_costoivato.Text = "Costo iva inclusa"
        Me.chk_costoivato.UseVisualStyleBackColor = True
        '
        'chk_fornitore
        '
        Me.chk_fornitore.AutoSize = True
        Me.chk_fornitore.Location = New System.Drawing.Point(12, 223)
        Me.chk_fornitore.Name = "chk_fornitore"
        Me.chk_fornitore.Size = New System.Drawing.Size(67, 17)
        Me.chk_fornitore.TabIndex = 247
        Me.chk_fornitore.Text = "Fornitore"
        Me.chk_fornitore.UseVisualStyleBackColor = True
        '
        'chk_categoria
        '
        Me.chk_categoria.AutoSize = True
        Me.chk_categoria.Location = New System.Drawing.Point(12, 206)
        Me.chk_categoria.Name = "chk_categoria"
        Me.chk_categoria.Size = New System.Drawing.Size(71, 17)
        Me.chk_categoria.TabIndex = 246
        Me.chk_categoria.Text = "Categoria"
        Me.chk_categoria.UseVisualStyleBackColor = True
        '
        'chk_prezzolistino
        '
        Me.chk_prezzolistino.AutoSize = True
        Me.chk_prezzolistino.Location = New System.Drawing.Point(12, 138)
        Me.chk_prezzolistino.Name = "chk_prezzolistino"
        Me.chk_prezzolistino.Size = New System.Drawing.Size(87, 17)
        Me.chk_prezzolistino.TabIndex = 245
        Me.chk_prezzolistino.Text = "Prezzo listino"
        Me.chk_prezzolistino.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox3.Controls.Add(Me.PartendoDalCosto)
        Me.GroupBox3.Controls.Add(Label13)
        Me.GroupBox3.Controls.Add(Me.arrotondaa)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Label1)
        Me.GroupBox3.Controls.Add(Me.Percentuale)
        Me.GroupBox3.Location = New System.Drawing.Point(753, 382)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(183, 111)
        Me.GroupBox3.TabIndex = 243
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Variazione prezzi"
        '
        'PartendoDalCosto
        '
        Me.PartendoDalCosto.AutoSize = True
        Me.PartendoDalCosto.Location = New System.Drawing.Point(12, 64)
        Me.PartendoDalCosto.Name = "PartendoDalCosto"
        Me.PartendoDalCosto.Size = New System.Drawing.Size(115, 17)
        Me.PartendoDalCosto.TabIndex = 296
        Me.PartendoDalCosto.Text = "Partendo dal costo"
        Me.PartendoDalCosto.UseVisualStyleBackColor = True
        '
        'arrotondaa
        '
        Me.arrotondaa.BackColor = System.Drawing.Color.White
        Me.arrotondaa.Location = New System.Drawing.Point(94, 40)
        Me.arrotondaa.MaxLength = 100
        Me.arrotondaa.Name = "arrotondaa"
        Me.arrotondaa.Size = New System.Drawing.Size(52, 20)
        Me.arrotondaa.TabIndex = 256
        Me.arrotondaa.Text = "0,01"
        Me.arrotondaa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.arrotondaa.Tipo = 2
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(71, 84)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 27)
        Me.Button2.TabIndex = 255
        Me.Button2.Text = "Esegui"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Percentuale
        '
        Me.Percentuale.BackColor = System.Drawing.Color.White
        Me.Percentuale.Location = New System.Drawing.Point(94, 16)
        Me.Percentuale.MaxLength = 100
        Me.Percentuale.Name = "Percentuale"
        Me.Percentuale.Size = New System.Drawing.Size(52, 20)
        Me.Percentuale.TabIndex = 253
        Me.Percentuale.Tipo = 0
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(12, 118)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(123, 43)
        Me.Button5.TabIndex = 266
        Me.Button5.Text = "In griglia vendita"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Location = New System.Drawing.Point(13, 314)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(122, 10)
        Me.Label17.TabIndex = 267
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(13, 446)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(123, 23)
        Me.Button3.TabIndex = 268
        Me.Button3.Text = "Verifica MySql"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(13, 417)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(123, 23)
        Me.Button4.TabIndex = 269
        Me.Button4.Text = "Ins. MySql"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'chkordinaperimportogiacenza
        '
        Me.chkordinaperimportogiacenza.AutoSize = True
        Me.chkordinaperimportogiacenza.Location = New System.Drawing.Point(11, 24)
        Me.chkordinaperimportogiacenza.Name = "chkordinaperimportogiacenza"
        Me.chkordinaperimportogiacenza.Size = New System.Drawing.Size(158, 17)
        Me.chkordinaperimportogiacenza.TabIndex = 272
        Me.chkordinaperimportogiacenza.Text = "Ordina per importo giacenza"
        Me.chkordinaperimportogiacenza.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UtilityToolStripMenuItem, Me.ImportExportToolStripMenuItem, Me.PrestashopToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(947, 24)
        Me.MenuStrip1.TabIndex = 289
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'UtilityToolStripMenuItem
        '
        Me.UtilityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportDaFileCSVToolStripMenuItem, Me.ToolStripMenuItem8, Me.ToolStripMenuItem6, Me.ToolStripMenuItem1, Me.ToolStripMenuItem5, Me.ToolStripMenuItem2, Me.ToolStripMenuItem10, Me.ToolStripMenuItem4, Me.CreaFileEACQAnagraficaToolStripMenuItem, Me.ToolStripMenuItem12, Me.ToolStripMenuItem13, Me.ImportaQuantitàDaFileCSVToolStripMenuItem, Me.DownloadToolStripMenuItem, Me.ToolStripSeparator2, Me.InventarioConImpegnatoToolStripMenuItem, Me.SottoscortaToolStripMenuItem, Me.ImportGLSToolStripMenuItem, Me.ImportAmazonToolStripMenuItem})
        Me.UtilityToolStripMenuItem.Name = "UtilityToolStripMenuItem"
        Me.UtilityToolStripMenuItem.Size = New System.Drawing.Size(94, 20)
        Me.UtilityToolStripMenuItem.Text = "Import/Export"
        '
        'ImportDaFileCSVToolStripMenuItem
        '
        Me.ImportDaFileCSVToolStripMenuItem.Name = "ImportDaFileCSVToolStripMenuItem"
        Me.ImportDaFileCSVToolStripMenuItem.Size = New System.Drawing.Size(312, 22)
        Me.ImportDaFileCSVToolStripMenuItem.Tag = "0"
        Me.ImportDaFileCSVToolStripMenuItem.Text = "Import/Export anagrafiche articoli da file CSV"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(312, 22)
        Me.ToolStripMenuItem8.Text = "Verifica prezzi articoli con file CSV"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(312, 22)
        Me.ToolStripMenuItem6.Text = "Verifica multi-barcode doppi"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(312, 22)
        Me.ToolStripMenuItem1.Text = "Crea schede articoli da file Excel"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(312, 22)
        Me.ToolStripMenuItem5.Text = "Aggiorna schede articoli da file Excel"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(312, 22)
        Me.ToolStripMenuItem2.Text = "Import anagrafica da file Excel tipo B"
        Me.ToolStripMenuItem2.Visible = False
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(312, 22)
        Me.ToolStripMenuItem10.Text = "Import anagrafica da altro database"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImportAnagrtaficaDiBaseToolStripMenuItem, Me.ImportaSoloPrezziToolStripMenuItem, Me.ImportCostoEdEsistenzaToolStripMenuItem, Me.ImportCodiciABarreToolStripMenuItem, Me.ImportClientiToolStripMenuItem, Me.ImportFornitoriToolStripMenuItem})
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(312, 22)
        Me.ToolStripMenuItem4.Text = "Import anagrafica tipo Matassa"
        Me.ToolStripMenuItem4.Visible = False
        '
        'ImportAnagrtaficaDiBaseToolStripMenuItem
        '
        Me.ImportAnagrtaficaDiBaseToolStripMenuItem.Name = "ImportAnagrtaficaDiBaseToolStripMenuItem"
        Me.ImportAnagrtaficaDiBaseToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ImportAnagrtaficaDiBaseToolStripMenuItem.Text = "Import anagrtafica di base"
        '
        'ImportaSoloPrezziToolStripMenuItem
        '
        Me.ImportaSoloPrezziToolStripMenuItem.Name = "ImportaSoloPrezziToolStripMenuItem"
        Me.ImportaSoloPrezziToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ImportaSoloPrezziToolStripMenuItem.Text = "Importa solo prezzi"
        '
        'ImportCostoEdEsistenzaToolStripMenuItem
        '
        Me.ImportCostoEdEsistenzaToolStripMenuItem.Name = "ImportCostoEdEsistenzaToolStripMenuItem"
        Me.ImportCostoEdEsistenzaToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ImportCostoEdEsistenzaToolStripMenuItem.Text = "Import costo ed esistenza"
        '
        'ImportCodiciABarreToolStripMenuItem
        '
        Me.ImportCodiciABarreToolStripMenuItem.Name = "ImportCodiciABarreToolStripMenuItem"
        Me.ImportCodiciABarreToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ImportCodiciABarreToolStripMenuItem.Text = "Import Codici a barre"
        '
        'ImportClientiToolStripMenuItem
        '
        Me.ImportClientiToolStripMenuItem.Name = "ImportClientiToolStripMenuItem"
        Me.ImportClientiToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ImportClientiToolStripMenuItem.Text = "Import clienti"
        '
        'ImportFornitoriToolStripMenuItem
        '
        Me.ImportFornitoriToolStripMenuItem.Name = "ImportFornitoriToolStripMenuItem"
        Me.ImportFornitoriToolStripMenuItem.Size = New System.Drawing.Size(212, 22)
        Me.ImportFornitoriToolStripMenuItem.Text = "Import fornitori"
        '
        'CreaFileEACQAnagraficaToolStripMenuItem
        '
        Me.CreaFileEACQAnagraficaToolStripMenuItem.Name = "CreaFileEACQAnagraficaToolStripMenuItem"
        Me.CreaFileEACQAnagraficaToolStripMenuItem.Size = New System.Drawing.Size(312, 22)
        Me.CreaFileEACQAnagraficaToolStripMenuItem.Text = "Crea file EACQ Anagrafica"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(312, 22)
        Me.ToolStripMenuItem12.Text = "Crea file DELFI CSV"
        '
        'ImportaQuantitàDaFileCSVToolStripMenuItem
        '
        Me.ImportaQuantitàDaFileCSVToolStripMenuItem.Name = "ImportaQuantitàDaFileCSVToolStripMenuItem"
        Me.ImportaQuantitàDaFileCSVToolStripMenuItem.Size = New System.Drawing.Size(312, 22)
        Me.ImportaQuantitàDaFileCSVToolStripMenuItem.Text = "Importa quantità da file Excel"
        '
        'DownloadToolStripMenuItem
        '
        Me.DownloadToolStripMenuItem.Name = "DownloadToolStripMenuItem"
        Me.DownloadToolStripMenuItem.Size = New System.Drawing.Size(312, 22)
        Me.DownloadToolStripMenuItem.Text = "Download anagrafica XML"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(309, 6)
        '
        'InventarioConImpegnatoToolStripMenuItem
        '
        Me.InventarioConImpegnatoToolStripMenuItem.Name = "InventarioConImpegnatoToolStripMenuItem"
        Me.InventarioConImpegnatoToolStripMenuItem.Size = New System.Drawing.Size(312, 22)
        Me.InventarioConImpegnatoToolStripMenuItem.Text = "Inventario con impegnato"
        '
        'SottoscortaToolStripMenuItem
        '
        Me.SottoscortaToolStripMenuItem.Name = "SottoscortaToolStripMenuItem"
        Me.SottoscortaToolStripMenuItem.Size = New System.Drawing.Size(312, 22)
        Me.SottoscortaToolStripMenuItem.Text = "Sottoscorta"
        '
        'ImportGLSToolStripMenuItem
        '
        Me.ImportGLSToolStripMenuItem.Name = "ImportGLSToolStripMenuItem"
        Me.ImportGLSToolStripMenuItem.Size = New System.Drawing.Size(312, 22)
        Me.ImportGLSToolStripMenuItem.Text = "Import GLS"
        '
        'ImportAmazonToolStripMenuItem
        '
        Me.ImportAmazonToolStripMenuItem.Name = "ImportAmazonToolStripMenuItem"
        Me.ImportAmazonToolStripMenuItem.Size = New System.Drawing.Size(312, 22)
        Me.ImportAmazonToolStripMenuItem.Text = "Import Amazon"
        '
        'ImportExportToolStripMenuItem
        '
        Me.ImportExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AggiornaEsistenzaDaMovimentiDiMagazzinoToolStripMenuItem, Me.FunzioneReplaceToolStripMenuItem, Me.StampaCatalogoToolStripMenuItem1, Me.ToolStripMenuItem3, Me.ToolStripMenuItem11, Me.ToolStripMenuItem7, Me.EliminaArticoliSelezionatiInGrigliaToolStripMenuItem1, Me.CreaOrdiniAFornitoreDaInventarioToolStripMenuItem, Me.AdeguaBarcodeACodiceEAN1213ToolStripMenuItem, Me.InviaGiacenzeAdAmazonToolStripMenuItem})
        Me.ImportExportToolStripMenuItem.Name = "ImportExportToolStripMenuItem"
        Me.ImportExportToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.ImportExportToolStripMenuItem.Text = "Utility"
        '
        'AggiornaEsistenzaDaMovimentiDiMagazzinoToolStripMenuItem
        '
        Me.AggiornaEsistenzaDaMovimentiDiMagazzinoToolStripMenuItem.Name = "AggiornaEsistenzaDaMovimentiDiMagazzinoToolStripMenuItem"
        Me.AggiornaEsistenzaDaMovimentiDiMagazzinoToolStripMenuItem.Size = New System.Drawing.Size(323, 22)
        Me.AggiornaEsistenzaDaMovimentiDiMagazzinoToolStripMenuItem.Text = "Aggiorna esistenza da movimenti di magazzino"
        '
        'FunzioneReplaceToolStripMenuItem
        '
        Me.FunzioneReplaceToolStripMenuItem.Name = "FunzioneReplaceToolStripMenuItem"
        Me.FunzioneReplaceToolStripMenuItem.Size = New System.Drawing.Size(323, 22)
        Me.FunzioneReplaceToolStripMenuItem.Text = "Funzione Replace"
        '
        'StampaCatalogoToolStripMenuItem1
        '
        Me.StampaCatalogoToolStripMenuItem1.Name = "StampaCatalogoToolStripMenuItem1"
        Me.StampaCatalogoToolStripMenuItem1.Size = New System.Drawing.Size(323, 22)
        Me.StampaCatalogoToolStripMenuItem1.Text = "Stampa catalogo"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(323, 22)
        Me.ToolStripMenuItem3.Text = "Crea catalogo Html"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(323, 22)
        Me.ToolStripMenuItem11.Text = "In Da ordinare da lista selezionata"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(323, 22)
        Me.ToolStripMenuItem7.Text = "eliminato"
        Me.ToolStripMenuItem7.Visible = False
        '
        'EliminaArticoliSelezionatiInGrigliaToolStripMenuItem1
        '
        Me.EliminaArticoliSelezionatiInGrigliaToolStripMenuItem1.Name = "EliminaArticoliSelezionatiInGrigliaToolStripMenuItem1"
        Me.EliminaArticoliSelezionatiInGrigliaToolStripMenuItem1.Size = New System.Drawing.Size(323, 22)
        Me.EliminaArticoliSelezionatiInGrigliaToolStripMenuItem1.Text = "Elimina articoli selezionati in griglia"
        '
        'CreaOrdiniAFornitoreDaInventarioToolStripMenuItem
        '
        Me.CreaOrdiniAFornitoreDaInventarioToolStripMenuItem.Name = "CreaOrdiniAFornitoreDaInventarioToolStripMenuItem"
        Me.CreaOrdiniAFornitoreDaInventarioToolStripMenuItem.Size = New System.Drawing.Size(323, 22)
        Me.CreaOrdiniAFornitoreDaInventarioToolStripMenuItem.Text = "Crea ordini a fornitore da inventario"
        '
        'AdeguaBarcodeACodiceEAN1213ToolStripMenuItem
        '
        Me.AdeguaBarcodeACodiceEAN1213ToolStripMenuItem.Name = "AdeguaBarcodeACodiceEAN1213ToolStripMenuItem"
        Me.AdeguaBarcodeACodiceEAN1213ToolStripMenuItem.Size = New System.Drawing.Size(323, 22)
        Me.AdeguaBarcodeACodiceEAN1213ToolStripMenuItem.Text = "Adegua barcode a Codice EAN (12->13)"
        '
        'InviaGiacenzeAdAmazonToolStripMenuItem
        '
        Me.InviaGiacenzeAdAmazonToolStripMenuItem.Name = "InviaGiacenzeAdAmazonToolStripMenuItem"
        Me.InviaGiacenzeAdAmazonToolStripMenuItem.Size = New System.Drawing.Size(323, 22)
        Me.InviaGiacenzeAdAmazonToolStripMenuItem.Text = "Invia giacenze ad TooEasyAPI"
        '
        'PrestashopToolStripMenuItem
        '
        Me.PrestashopToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.ExportSuPrestashopToolStripMenuItem1, Me.ToolStripSeparator1, Me.EliminaProdottiSuPrestashopToolStripMenuItem1, Me.CercaFiledOnTableToolStripMenuItem})
        Me.PrestashopToolStripMenuItem.Name = "PrestashopToolStripMenuItem"
        Me.PrestashopToolStripMenuItem.Size = New System.Drawing.Size(77, 20)
        Me.PrestashopToolStripMenuItem.Text = "Prestashop"
        Me.PrestashopToolStripMenuItem.Visible = False
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItem9.Text = "Pannello Prestashop"
        '
        'ExportSuPrestashopToolStripMenuItem1
        '
        Me.ExportSuPrestashopToolStripMenuItem1.Name = "ExportSuPrestashopToolStripMenuItem1"
        Me.ExportSuPrestashopToolStripMenuItem1.Size = New System.Drawing.Size(235, 22)
        Me.ExportSuPrestashopToolStripMenuItem1.Text = "Export totale su Prestashop"
        Me.ExportSuPrestashopToolStripMenuItem1.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(232, 6)
        '
        'EliminaProdottiSuPrestashopToolStripMenuItem1
        '
        Me.EliminaProdottiSuPrestashopToolStripMenuItem1.Name = "EliminaProdottiSuPrestashopToolStripMenuItem1"
        Me.EliminaProdottiSuPrestashopToolStripMenuItem1.Size = New System.Drawing.Size(235, 22)
        Me.EliminaProdottiSuPrestashopToolStripMenuItem1.Text = "Elimina prodotti su Prestashop"
        '
        'CercaFiledOnTableToolStripMenuItem
        '
        Me.CercaFiledOnTableToolStripMenuItem.Name = "CercaFiledOnTableToolStripMenuItem"
        Me.CercaFiledOnTableToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.CercaFiledOnTableToolStripMenuItem.Text = "Cerca field on table"
        '
        'chk_Elencasoloivisibili
        '
        Me.chk_Elencasoloivisibili.AutoSize = True
        Me.chk_Elencasoloivisibili.Checked = True
        Me.chk_Elencasoloivisibili.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_Elencasoloivisibili.Location = New System.Drawing.Point(185, 66)
        Me.chk_Elencasoloivisibili.Name = "chk_Elencasoloivisibili"
        Me.chk_Elencasoloivisibili.Size = New System.Drawing.Size(116, 17)
        Me.chk_Elencasoloivisibili.TabIndex = 294
        Me.chk_Elencasoloivisibili.Text = "Elenca solo i visibili"
        Me.chk_Elencasoloivisibili.UseVisualStyleBackColor = True
        '
        'daordinareconrotazione
        '
        Me.daordinareconrotazione.AutoSize = True
        Me.daordinareconrotazione.Location = New System.Drawing.Point(185, 86)
        Me.daordinareconrotazione.Name = "daordinareconrotazione"
        Me.daordinareconrotazione.Size = New System.Drawing.Size(139, 17)
        Me.daordinareconrotazione.TabIndex = 295
        Me.daordinareconrotazione.Text = "Da ordina con rotazione"
        Me.daordinareconrotazione.UseVisualStyleBackColor = True
        '
        'Button_inventarioda
        '
        Me.Button_inventarioda.Location = New System.Drawing.Point(13, 69)
        Me.Button_inventarioda.Name = "Button_inventarioda"
        Me.Button_inventarioda.Size = New System.Drawing.Size(123, 43)
        Me.Button_inventarioda.TabIndex = 300
        Me.Button_inventarioda.Text = "Inventario da..."
        Me.Button_inventarioda.UseVisualStyleBackColor = True
        '
        'testatareport
        '
        Me.testatareport.Location = New System.Drawing.Point(168, 294)
        Me.testatareport.Multiline = True
        Me.testatareport.Name = "testatareport"
        Me.testatareport.Size = New System.Drawing.Size(424, 41)
        Me.testatareport.TabIndex = 301
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(13, 387)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(123, 24)
        Me.Button6.TabIndex = 302
        Me.Button6.Text = "ITextsharp"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'chktagliacolori
        '
        Me.chktagliacolori.AutoSize = True
        Me.chktagliacolori.Location = New System.Drawing.Point(11, 57)
        Me.chktagliacolori.Name = "chktagliacolori"
        Me.chktagliacolori.Size = New System.Drawing.Size(86, 17)
        Me.chktagliacolori.TabIndex = 303
        Me.chktagliacolori.Text = "Taglia/Colori"
        Me.chktagliacolori.UseVisualStyleBackColor = True
        '
        'chkconimmagini
        '
        Me.chkconimmagini.AutoSize = True
        Me.chkconimmagini.Location = New System.Drawing.Point(11, 40)
        Me.chkconimmagini.Name = "chkconimmagini"
        Me.chkconimmagini.Size = New System.Drawing.Size(88, 17)
        Me.chkconimmagini.TabIndex = 304
        Me.chkconimmagini.Text = "Con immagini"
        Me.chkconimmagini.UseVisualStyleBackColor = True
        '
        'ordinaperfornitore
        '
        Me.ordinaperfornitore.AutoSize = True
        Me.ordinaperfornitore.Location = New System.Drawing.Point(185, 24)
        Me.ordinaperfornitore.Name = "ordinaperfornitore"
        Me.ordinaperfornitore.Size = New System.Drawing.Size(116, 17)
        Me.ordinaperfornitore.TabIndex = 305
        Me.ordinaperfornitore.Text = "Ordina per fornitore"
        Me.ordinaperfornitore.UseVisualStyleBackColor = True
        '
        'ordinapercategoria
        '
        Me.ordinapercategoria.AutoSize = True
        Me.ordinapercategoria.Location = New System.Drawing.Point(185, 6)
        Me.ordinapercategoria.Name = "ordinapercategoria"
        Me.ordinapercategoria.Size = New System.Drawing.Size(122, 17)
        Me.ordinapercategoria.TabIndex = 306
        Me.ordinapercategoria.Text = "Ordina per categoria"
        Me.ordinapercategoria.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(12, 167)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(123, 43)
        Me.Button7.TabIndex = 307
        Me.Button7.Text = "Catalogo Web"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'ragionecli
        '
        Me.ragionecli.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ragionecli.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ragionecli.Location = New System.Drawing.Point(509, 235)
        Me.ragionecli.Name = "ragionecli"
        Me.ragionecli.Size = New System.Drawing.Size(274, 20)
        Me.ragionecli.TabIndex = 310
        Me.ragionecli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(165, 257)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(19, 13)
        Me.Label25.TabIndex = 312
        Me.Label25.Text = ">="
        '
        'Incrociacongriglia
        '
        Me.Incrociacongriglia.AutoSize = True
        Me.Incrociacongriglia.Location = New System.Drawing.Point(6, 228)
        Me.Incrociacongriglia.Name = "Incrociacongriglia"
        Me.Incrociacongriglia.Size = New System.Drawing.Size(115, 17)
        Me.Incrociacongriglia.TabIndex = 317
        Me.Incrociacongriglia.Text = "Incrocia con griglia"
        Me.Incrociacongriglia.UseVisualStyleBackColor = True
        '
        'articoloecommerce
        '
        Me.articoloecommerce.AutoSize = True
        Me.articoloecommerce.Location = New System.Drawing.Point(11, 106)
        Me.articoloecommerce.Name = "articoloecommerce"
        Me.articoloecommerce.Size = New System.Drawing.Size(123, 17)
        Me.articoloecommerce.TabIndex = 318
        Me.articoloecommerce.Text = "Articolo E-commerce"
        Me.articoloecommerce.UseVisualStyleBackColor = True
        '
        'chksenzascortaminima
        '
        Me.chksenzascortaminima.AutoSize = True
        Me.chksenzascortaminima.Location = New System.Drawing.Point(11, 73)
        Me.chksenzascortaminima.Name = "chksenzascortaminima"
        Me.chksenzascortaminima.Size = New System.Drawing.Size(123, 17)
        Me.chksenzascortaminima.TabIndex = 323
        Me.chksenzascortaminima.Text = "Senza scorta minima"
        Me.chksenzascortaminima.UseVisualStyleBackColor = True
        '
        'Ordinapercodice
        '
        Me.Ordinapercodice.AutoSize = True
        Me.Ordinapercodice.Location = New System.Drawing.Point(11, 6)
        Me.Ordinapercodice.Name = "Ordinapercodice"
        Me.Ordinapercodice.Size = New System.Drawing.Size(147, 17)
        Me.Ordinapercodice.TabIndex = 324
        Me.Ordinapercodice.Text = "Ordina per codice articolo"
        Me.Ordinapercodice.UseVisualStyleBackColor = True
        '
        'chk_ConNumeriSeriali
        '
        Me.chk_ConNumeriSeriali.AutoSize = True
        Me.chk_ConNumeriSeriali.Location = New System.Drawing.Point(11, 89)
        Me.chk_ConNumeriSeriali.Name = "chk_ConNumeriSeriali"
        Me.chk_ConNumeriSeriali.Size = New System.Drawing.Size(108, 17)
        Me.chk_ConNumeriSeriali.TabIndex = 325
        Me.chk_ConNumeriSeriali.Text = "Con numeri seriali"
        Me.chk_ConNumeriSeriali.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(12, 216)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(123, 34)
        Me.Button8.TabIndex = 328
        Me.Button8.Text = "Ok (J)"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'ArticoliVecchiDiAcquisto
        '
        Me.ArticoliVecchiDiAcquisto.AutoSize = True
        Me.ArticoliVecchiDiAcquisto.Location = New System.Drawing.Point(185, 43)
        Me.ArticoliVecchiDiAcquisto.Name = "ArticoliVecchiDiAcquisto"
        Me.ArticoliVecchiDiAcquisto.Size = New System.Drawing.Size(146, 17)
        Me.ArticoliVecchiDiAcquisto.TabIndex = 330
        Me.ArticoliVecchiDiAcquisto.Text = "Articoli vecchi di acquisto"
        Me.ArticoliVecchiDiAcquisto.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(12, 256)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(123, 34)
        Me.Button9.TabIndex = 331
        Me.Button9.Text = "Articoli con acquisti vecchi"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'RiempimentoRapido
        '
        Me.RiempimentoRapido.AutoSize = True
        Me.RiempimentoRapido.Location = New System.Drawing.Point(287, 203)
        Me.RiempimentoRapido.Name = "RiempimentoRapido"
        Me.RiempimentoRapido.Size = New System.Drawing.Size(119, 17)
        Me.RiempimentoRapido.TabIndex = 334
        Me.RiempimentoRapido.Text = "Riempimento rapido"
        Me.RiempimentoRapido.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(141, 28)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(605, 464)
        Me.TabControl1.TabIndex = 335
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.articolidistintaase)
        Me.TabPage1.Controls.Add(Me.chk_sottoscorta)
        Me.TabPage1.Controls.Add(Me.RiepilogoPerCategoria)
        Me.TabPage1.Controls.Add(Label2)
        Me.TabPage1.Controls.Add(Me.RiempimentoRapido)
        Me.TabPage1.Controls.Add(Me.Articolo)
        Me.TabPage1.Controls.Add(Me.Incrociacongriglia)
        Me.TabPage1.Controls.Add(Me.ragioneFor)
        Me.TabPage1.Controls.Add(Me.Label25)
        Me.TabPage1.Controls.Add(Me.codfornitore)
        Me.TabPage1.Controls.Add(Me.quantitamaggioreugualea)
        Me.TabPage1.Controls.Add(Label29)
        Me.TabPage1.Controls.Add(Label16)
        Me.TabPage1.Controls.Add(Me.inizialecodicebarre)
        Me.TabPage1.Controls.Add(Me.testatareport)
        Me.TabPage1.Controls.Add(Me.categoria_desc)
        Me.TabPage1.Controls.Add(Me.categoria)
        Me.TabPage1.Controls.Add(Label19)
        Me.TabPage1.Controls.Add(Me.stagione)
        Me.TabPage1.Controls.Add(Label4)
        Me.TabPage1.Controls.Add(Me.Data)
        Me.TabPage1.Controls.Add(Label15)
        Me.TabPage1.Controls.Add(Label5)
        Me.TabPage1.Controls.Add(Me.totaleinventaioivainclusa)
        Me.TabPage1.Controls.Add(Me.magazzino)
        Me.TabPage1.Controls.Add(Label14)
        Me.TabPage1.Controls.Add(Label21)
        Me.TabPage1.Controls.Add(Me.ricaricaminore)
        Me.TabPage1.Controls.Add(Label6)
        Me.TabPage1.Controls.Add(Me.alprezzo)
        Me.TabPage1.Controls.Add(Me.dacodice)
        Me.TabPage1.Controls.Add(Label12)
        Me.TabPage1.Controls.Add(Label20)
        Me.TabPage1.Controls.Add(Me.totalequantita)
        Me.TabPage1.Controls.Add(Label8)
        Me.TabPage1.Controls.Add(Label11)
        Me.TabPage1.Controls.Add(Me.dalprezzo)
        Me.TabPage1.Controls.Add(Me.totaleinventario)
        Me.TabPage1.Controls.Add(Me.acodice)
        Me.TabPage1.Controls.Add(Label10)
        Me.TabPage1.Controls.Add(Label7)
        Me.TabPage1.Controls.Add(Me.codiceiva)
        Me.TabPage1.Controls.Add(Label3)
        Me.TabPage1.Controls.Add(Me.chk_minore0)
        Me.TabPage1.Controls.Add(Label9)
        Me.TabPage1.Controls.Add(Me.chk_maggiore0)
        Me.TabPage1.Controls.Add(Me.chk_uguale0)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(597, 438)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Dati"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'articolidistintaase
        '
        Me.articolidistintaase.AutoSize = True
        Me.articolidistintaase.Location = New System.Drawing.Point(430, 203)
        Me.articolidistintaase.Name = "articolidistintaase"
        Me.articolidistintaase.Size = New System.Drawing.Size(119, 17)
        Me.articolidistintaase.TabIndex = 337
        Me.articolidistintaase.Text = "Articoli distinta base"
        Me.articolidistintaase.UseVisualStyleBackColor = True
        '
        'chk_sottoscorta
        '
        Me.chk_sottoscorta.AutoSize = True
        Me.chk_sottoscorta.Location = New System.Drawing.Point(287, 237)
        Me.chk_sottoscorta.Name = "chk_sottoscorta"
        Me.chk_sottoscorta.Size = New System.Drawing.Size(83, 17)
        Me.chk_sottoscorta.TabIndex = 336
        Me.chk_sottoscorta.Text = "Sotto scorta"
        Me.chk_sottoscorta.UseVisualStyleBackColor = True
        '
        'RiepilogoPerCategoria
        '
        Me.RiepilogoPerCategoria.AutoSize = True
        Me.RiepilogoPerCategoria.Location = New System.Drawing.Point(287, 220)
        Me.RiepilogoPerCategoria.Name = "RiepilogoPerCategoria"
        Me.RiepilogoPerCategoria.Size = New System.Drawing.Size(135, 17)
        Me.RiepilogoPerCategoria.TabIndex = 335
        Me.RiepilogoPerCategoria.Text = "Riepilogo per categoria"
        Me.RiepilogoPerCategoria.UseVisualStyleBackColor = True
        '
        'Articolo
        '
        Me.Articolo.BackColor = System.Drawing.Color.White
        Me.Articolo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Articolo.Location = New System.Drawing.Point(168, 11)
        Me.Articolo.Name = "Articolo"
        Me.Articolo.Size = New System.Drawing.Size(355, 20)
        Me.Articolo.TabIndex = 0
        Me.Articolo.Tipo = 0
        '
        'codfornitore
        '
        Me.codfornitore.BackColor = System.Drawing.Color.White
        Me.codfornitore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codfornitore.Location = New System.Drawing.Point(168, 80)
        Me.codfornitore.Name = "codfornitore"
        Me.codfornitore.Size = New System.Drawing.Size(100, 20)
        Me.codfornitore.TabIndex = 3
        Me.codfornitore.Tipo = 0
        '
        'quantitamaggioreugualea
        '
        Me.quantitamaggioreugualea.BackColor = System.Drawing.Color.White
        Me.quantitamaggioreugualea.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.quantitamaggioreugualea.Location = New System.Drawing.Point(189, 257)
        Me.quantitamaggioreugualea.MaxLength = 20
        Me.quantitamaggioreugualea.Name = "quantitamaggioreugualea"
        Me.quantitamaggioreugualea.Size = New System.Drawing.Size(71, 20)
        Me.quantitamaggioreugualea.TabIndex = 311
        Me.quantitamaggioreugualea.Tipo = 0
        '
        'inizialecodicebarre
        '
        Me.inizialecodicebarre.BackColor = System.Drawing.Color.White
        Me.inizialecodicebarre.Location = New System.Drawing.Point(397, 34)
        Me.inizialecodicebarre.MaxLength = 100
        Me.inizialecodicebarre.Name = "inizialecodicebarre"
        Me.inizialecodicebarre.Size = New System.Drawing.Size(63, 20)
        Me.inizialecodicebarre.TabIndex = 321
        Me.inizialecodicebarre.Tipo = 0
        '
        'categoria
        '
        Me.categoria.BackColor = System.Drawing.Color.White
        Me.categoria.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.categoria.Location = New System.Drawing.Point(168, 104)
        Me.categoria.MaxLength = 500
        Me.categoria.Name = "categoria"
        Me.categoria.Size = New System.Drawing.Size(100, 20)
        Me.categoria.TabIndex = 4
        Me.categoria.Tipo = 0
        '
        'stagione
        '
        Me.stagione.BackColor = System.Drawing.Color.White
        Me.stagione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.stagione.Location = New System.Drawing.Point(168, 128)
        Me.stagione.MaxLength = 20
        Me.stagione.Name = "stagione"
        Me.stagione.Size = New System.Drawing.Size(100, 20)
        Me.stagione.TabIndex = 5
        Me.stagione.Tipo = 0
        '
        'Data
        '
        Me.Data.BackColor = System.Drawing.Color.White
        Me.Data.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Data.Location = New System.Drawing.Point(168, 152)
        Me.Data.MaxLength = 20
        Me.Data.Name = "Data"
        Me.Data.Size = New System.Drawing.Size(100, 20)
        Me.Data.TabIndex = 6
        Me.Data.Tipo = 1
        '
        'totaleinventaioivainclusa
        '
        Me.totaleinventaioivainclusa.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totaleinventaioivainclusa.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.totaleinventaioivainclusa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleinventaioivainclusa.Location = New System.Drawing.Point(168, 400)
        Me.totaleinventaioivainclusa.MaxLength = 20
        Me.totaleinventaioivainclusa.Name = "totaleinventaioivainclusa"
        Me.totaleinventaioivainclusa.Size = New System.Drawing.Size(113, 26)
        Me.totaleinventaioivainclusa.TabIndex = 260
        Me.totaleinventaioivainclusa.Tipo = 2
        '
        'magazzino
        '
        Me.magazzino.BackColor = System.Drawing.Color.White
        Me.magazzino.Location = New System.Drawing.Point(168, 175)
        Me.magazzino.MaxLength = 3
        Me.magazzino.Name = "magazzino"
        Me.magazzino.Size = New System.Drawing.Size(100, 20)
        Me.magazzino.TabIndex = 7
        Me.magazzino.Text = "1"
        Me.magazzino.Tipo = 0
        '
        'ricaricaminore
        '
        Me.ricaricaminore.BackColor = System.Drawing.Color.White
        Me.ricaricaminore.Location = New System.Drawing.Point(168, 338)
        Me.ricaricaminore.MaxLength = 100
        Me.ricaricaminore.Name = "ricaricaminore"
        Me.ricaricaminore.Size = New System.Drawing.Size(62, 20)
        Me.ricaricaminore.TabIndex = 258
        Me.ricaricaminore.Tipo = 0
        '
        'alprezzo
        '
        Me.alprezzo.BackColor = System.Drawing.Color.White
        Me.alprezzo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.alprezzo.Location = New System.Drawing.Point(519, 153)
        Me.alprezzo.MaxLength = 20
        Me.alprezzo.Name = "alprezzo"
        Me.alprezzo.Size = New System.Drawing.Size(73, 20)
        Me.alprezzo.TabIndex = 292
        Me.alprezzo.Tipo = 2
        '
        'dacodice
        '
        Me.dacodice.BackColor = System.Drawing.Color.White
        Me.dacodice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dacodice.Location = New System.Drawing.Point(168, 34)
        Me.dacodice.Name = "dacodice"
        Me.dacodice.Size = New System.Drawing.Size(100, 20)
        Me.dacodice.TabIndex = 1
        Me.dacodice.Tipo = 0
        '
        'totalequantita
        '
        Me.totalequantita.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalequantita.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.totalequantita.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totalequantita.Location = New System.Drawing.Point(351, 369)
        Me.totalequantita.MaxLength = 20
        Me.totalequantita.Name = "totalequantita"
        Me.totalequantita.Size = New System.Drawing.Size(73, 26)
        Me.totalequantita.TabIndex = 255
        Me.totalequantita.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totalequantita.Tipo = 0
        '
        'dalprezzo
        '
        Me.dalprezzo.BackColor = System.Drawing.Color.White
        Me.dalprezzo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dalprezzo.Location = New System.Drawing.Point(359, 153)
        Me.dalprezzo.MaxLength = 20
        Me.dalprezzo.Name = "dalprezzo"
        Me.dalprezzo.Size = New System.Drawing.Size(73, 20)
        Me.dalprezzo.TabIndex = 290
        Me.dalprezzo.Tipo = 2
        '
        'totaleinventario
        '
        Me.totaleinventario.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totaleinventario.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.totaleinventario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totaleinventario.Location = New System.Drawing.Point(168, 369)
        Me.totaleinventario.MaxLength = 20
        Me.totaleinventario.Name = "totaleinventario"
        Me.totaleinventario.Size = New System.Drawing.Size(113, 26)
        Me.totaleinventario.TabIndex = 253
        Me.totaleinventario.Tipo = 2
        '
        'acodice
        '
        Me.acodice.BackColor = System.Drawing.Color.White
        Me.acodice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.acodice.Location = New System.Drawing.Point(168, 58)
        Me.acodice.MaxLength = 32000
        Me.acodice.Name = "acodice"
        Me.acodice.Size = New System.Drawing.Size(100, 20)
        Me.acodice.TabIndex = 2
        Me.acodice.Tipo = 0
        '
        'codiceiva
        '
        Me.codiceiva.BackColor = System.Drawing.Color.White
        Me.codiceiva.Location = New System.Drawing.Point(398, 340)
        Me.codiceiva.MaxLength = 100
        Me.codiceiva.Name = "codiceiva"
        Me.codiceiva.Size = New System.Drawing.Size(62, 20)
        Me.codiceiva.TabIndex = 251
        Me.codiceiva.Tipo = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Ordinapercodice)
        Me.TabPage2.Controls.Add(Label31)
        Me.TabPage2.Controls.Add(Me.chkordinaperimportogiacenza)
        Me.TabPage2.Controls.Add(Me.TipoPromozione)
        Me.TabPage2.Controls.Add(Me.chk_Elencasoloivisibili)
        Me.TabPage2.Controls.Add(Me.daordinareconrotazione)
        Me.TabPage2.Controls.Add(Me.ArticoliVecchiDiAcquisto)
        Me.TabPage2.Controls.Add(Label30)
        Me.TabPage2.Controls.Add(Me.Scaffale)
        Me.TabPage2.Controls.Add(Me.articoloecommerce)
        Me.TabPage2.Controls.Add(Label27)
        Me.TabPage2.Controls.Add(Label28)
        Me.TabPage2.Controls.Add(Me.dataultimomovimento)
        Me.TabPage2.Controls.Add(Me.idfiltro)
        Me.TabPage2.Controls.Add(Label26)
        Me.TabPage2.Controls.Add(Me.chktagliacolori)
        Me.TabPage2.Controls.Add(Label18)
        Me.TabPage2.Controls.Add(Me.Marca)
        Me.TabPage2.Controls.Add(Me.dataultimomovimentonon)
        Me.TabPage2.Controls.Add(Me.chkconimmagini)
        Me.TabPage2.Controls.Add(Me.ordinaperfornitore)
        Me.TabPage2.Controls.Add(Me.ordinapercategoria)
        Me.TabPage2.Controls.Add(Label24)
        Me.TabPage2.Controls.Add(Me.chk_ConNumeriSeriali)
        Me.TabPage2.Controls.Add(Me.idcliente)
        Me.TabPage2.Controls.Add(Me.chksenzascortaminima)
        Me.TabPage2.Controls.Add(Me.ragionecli)
        Me.TabPage2.Controls.Add(Label22)
        Me.TabPage2.Controls.Add(Me.categoriacatalogo)
        Me.TabPage2.Controls.Add(Label60)
        Me.TabPage2.Controls.Add(Me.flagofferta)
        Me.TabPage2.Controls.Add(Me.evidenziazioneofferta)
        Me.TabPage2.Controls.Add(Label23)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(597, 438)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Altro"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TipoPromozione
        '
        Me.TipoPromozione.BackColor = System.Drawing.Color.White
        Me.TipoPromozione.Location = New System.Drawing.Point(509, 258)
        Me.TipoPromozione.MaxLength = 100
        Me.TipoPromozione.Name = "TipoPromozione"
        Me.TipoPromozione.Size = New System.Drawing.Size(58, 20)
        Me.TipoPromozione.TabIndex = 332
        Me.TipoPromozione.Tipo = 0
        '
        'Scaffale
        '
        Me.Scaffale.BackColor = System.Drawing.Color.White
        Me.Scaffale.Location = New System.Drawing.Point(72, 151)
        Me.Scaffale.MaxLength = 100
        Me.Scaffale.Name = "Scaffale"
        Me.Scaffale.Size = New System.Drawing.Size(131, 20)
        Me.Scaffale.TabIndex = 326
        Me.Scaffale.Tipo = 0
        '
        'dataultimomovimento
        '
        Me.dataultimomovimento.BackColor = System.Drawing.Color.White
        Me.dataultimomovimento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dataultimomovimento.Location = New System.Drawing.Point(209, 282)
        Me.dataultimomovimento.MaxLength = 20
        Me.dataultimomovimento.Name = "dataultimomovimento"
        Me.dataultimomovimento.Size = New System.Drawing.Size(100, 20)
        Me.dataultimomovimento.TabIndex = 315
        Me.dataultimomovimento.Tipo = 1
        '
        'idfiltro
        '
        Me.idfiltro.BackColor = System.Drawing.Color.White
        Me.idfiltro.Location = New System.Drawing.Point(110, 174)
        Me.idfiltro.MaxLength = 100
        Me.idfiltro.Name = "idfiltro"
        Me.idfiltro.Size = New System.Drawing.Size(48, 20)
        Me.idfiltro.TabIndex = 319
        Me.idfiltro.Tipo = 0
        '
        'Marca
        '
        Me.Marca.BackColor = System.Drawing.Color.White
        Me.Marca.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Marca.Location = New System.Drawing.Point(172, 128)
        Me.Marca.MaxLength = 20
        Me.Marca.Name = "Marca"
        Me.Marca.Size = New System.Drawing.Size(156, 20)
        Me.Marca.TabIndex = 270
        Me.Marca.Tipo = 0
        '
        'dataultimomovimentonon
        '
        Me.dataultimomovimentonon.BackColor = System.Drawing.Color.White
        Me.dataultimomovimentonon.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dataultimomovimentonon.Location = New System.Drawing.Point(209, 258)
        Me.dataultimomovimentonon.MaxLength = 20
        Me.dataultimomovimentonon.Name = "dataultimomovimentonon"
        Me.dataultimomovimentonon.Size = New System.Drawing.Size(100, 20)
        Me.dataultimomovimentonon.TabIndex = 313
        Me.dataultimomovimentonon.Tipo = 1
        '
        'idcliente
        '
        Me.idcliente.BackColor = System.Drawing.Color.White
        Me.idcliente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idcliente.Location = New System.Drawing.Point(403, 236)
        Me.idcliente.Name = "idcliente"
        Me.idcliente.Size = New System.Drawing.Size(100, 20)
        Me.idcliente.TabIndex = 308
        Me.idcliente.Tipo = 0
        '
        'categoriacatalogo
        '
        Me.categoriacatalogo.BackColor = System.Drawing.Color.White
        Me.categoriacatalogo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.categoriacatalogo.Location = New System.Drawing.Point(403, 213)
        Me.categoriacatalogo.Name = "categoriacatalogo"
        Me.categoriacatalogo.Size = New System.Drawing.Size(179, 20)
        Me.categoriacatalogo.TabIndex = 280
        Me.categoriacatalogo.Tipo = 0
        '
        'flagofferta
        '
        Me.flagofferta.BackColor = System.Drawing.Color.White
        Me.flagofferta.Location = New System.Drawing.Point(173, 211)
        Me.flagofferta.MaxLength = 100
        Me.flagofferta.Name = "flagofferta"
        Me.flagofferta.Size = New System.Drawing.Size(62, 20)
        Me.flagofferta.TabIndex = 296
        Me.flagofferta.Tipo = 0
        '
        'evidenziazioneofferta
        '
        Me.evidenziazioneofferta.BackColor = System.Drawing.Color.White
        Me.evidenziazioneofferta.Location = New System.Drawing.Point(173, 234)
        Me.evidenziazioneofferta.MaxLength = 100
        Me.evidenziazioneofferta.Name = "evidenziazioneofferta"
        Me.evidenziazioneofferta.Size = New System.Drawing.Size(62, 20)
        Me.evidenziazioneofferta.TabIndex = 298
        Me.evidenziazioneofferta.Tipo = 0
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(312, 22)
        Me.ToolStripMenuItem13.Text = "Crea file Profimax Cloud"
        '
        'FrmInventario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnchiudi
        Me.ClientSize = New System.Drawing.Size(947, 588)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button_inventarioda)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnchiudi)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FrmInventario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report anagrafica articoli"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
