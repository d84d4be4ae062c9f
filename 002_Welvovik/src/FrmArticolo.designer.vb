Partial Class FrmArticolo
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim label11 As System.Windows.Forms.Label
        Dim label12 As System.Windows.Forms.Label
        Dim label5 As System.Windows.Forms.Label
        Dim label8 As System.Windows.Forms.Label
        Dim label7 As System.Windows.Forms.Label
        Dim label6 As System.Windows.Forms.Label
        Dim label4 As System.Windows.Forms.Label
        Dim label3 As System.Windows.Forms.Label
        Dim label2 As System.Windows.Forms.Label
        Dim label1 As System.Windows.Forms.Label
        Dim codiceLabel As System.Windows.Forms.Label
        Dim label13 As System.Windows.Forms.Label
        Dim label16 As System.Windows.Forms.Label
        Dim label17 As System.Windows.Forms.Label
        Dim label18 As System.Windows.Forms.Label
        Dim label19 As System.Windows.Forms.Label
        Dim label20 As System.Windows.Forms.Label
        Dim label25 As System.Windows.Forms.Label
        Dim label26 As System.Windows.Forms.Label
        Dim label27 As System.Windows.Forms.Label
        Dim label28 As System.Windows.Forms.Label
        Dim label29 As System.Windows.Forms.Label
        Dim label30 As System.Windows.Forms.Label
        Dim label31 As System.Windows.Forms.Label
        Dim label32 As System.Windows.Forms.Label
        Dim label10 As System.Windows.Forms.Label
        Dim label14 As System.Windows.Forms.Label
        Dim label21 As System.Windows.Forms.Label
        Dim label22 As System.Windows.Forms.Label
        Dim label23 As System.Windows.Forms.Label
        Dim label24 As System.Windows.Forms.Label
        Dim label33 As System.Windows.Forms.Label
        Dim label35 As System.Windows.Forms.Label
        Dim label37 As System.Windows.Forms.Label
        Dim label38 As System.Windows.Forms.Label
        Dim label39 As System.Windows.Forms.Label
        Dim label40 As System.Windows.Forms.Label
        Dim label43 As System.Windows.Forms.Label
        Dim label48 As System.Windows.Forms.Label
        Dim label49 As System.Windows.Forms.Label
        Dim label50 As System.Windows.Forms.Label
        Dim label51 As System.Windows.Forms.Label
        Dim label52 As System.Windows.Forms.Label
        Dim label56 As System.Windows.Forms.Label
        Dim label57 As System.Windows.Forms.Label
        Dim label58 As System.Windows.Forms.Label
        Dim label54 As System.Windows.Forms.Label
        Dim label59 As System.Windows.Forms.Label
        Dim label53 As System.Windows.Forms.Label
        Dim label47 As System.Windows.Forms.Label
        Dim label60 As System.Windows.Forms.Label
        Dim label64 As System.Windows.Forms.Label
        Dim label65 As System.Windows.Forms.Label
        Dim label67 As System.Windows.Forms.Label
        Dim label68 As System.Windows.Forms.Label
        Dim label69 As System.Windows.Forms.Label
        Dim label70 As System.Windows.Forms.Label
        Dim label66 As System.Windows.Forms.Label
        Dim label71 As System.Windows.Forms.Label
        Dim label72 As System.Windows.Forms.Label
        Dim label73 As System.Windows.Forms.Label
        Dim label74 As System.Windows.Forms.Label
        Dim label75 As System.Windows.Forms.Label
        Dim label555 As System.Windows.Forms.Label
        Dim label9 As System.Windows.Forms.Label
        Dim label15 As System.Windows.Forms.Label
        Dim label76 As System.Windows.Forms.Label
        Dim label78 As System.Windows.Forms.Label
        Dim label82 As System.Windows.Forms.Label
        Dim label81 As System.Windows.Forms.Label
        Dim label83 As System.Windows.Forms.Label
        Dim label84 As System.Windows.Forms.Label
        Dim label85 As System.Windows.Forms.Label
        Dim label86 As System.Windows.Forms.Label
        Dim label87 As System.Windows.Forms.Label
        Dim label91 As System.Windows.Forms.Label
        Dim label44 As System.Windows.Forms.Label
        Dim label45 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmArticolo))
        Me.EticMag1 = New System.Windows.Forms.Label()
        Me.lblseriale1 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.lbl_ricarica3 = New System.Windows.Forms.Label()
        Me.lbl_prezzo3 = New System.Windows.Forms.Label()
        Me.lblseriale2 = New System.Windows.Forms.Label()
        Me.lbl_prezzo3_senzaiva = New System.Windows.Forms.Label()
        Me.lbl_prezzo2_senzaiva = New System.Windows.Forms.Label()
        Me.lbl_prezzo1_senzaiva = New System.Windows.Forms.Label()
        Me.lbl_prezzo_senzaiva = New System.Windows.Forms.Label()
        Me.descrIva = New System.Windows.Forms.Label()
        Me.id = New System.Windows.Forms.Label()
        Me.tabpag = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.AssociaProdotti = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.NonCalcolareRendimento = New System.Windows.Forms.CheckBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.NonScontare = New System.Windows.Forms.CheckBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Chklistaczrichi2 = New System.Windows.Forms.CheckBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.descrivacarico = New System.Windows.Forms.Label()
        Me.richiestanumeroseriale = New System.Windows.Forms.CheckBox()
        Me.grigliataglie = New System.Windows.Forms.DataGridView()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.btn_cambio = New System.Windows.Forms.Button()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.lbl_ok_codicebarre = New System.Windows.Forms.Label()
        Me.note = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.lbl_conv12 = New System.Windows.Forms.Label()
        Me.lbl_um2 = New System.Windows.Forms.Label()
        Me.NonVisibile = New System.Windows.Forms.CheckBox()
        Me.lblseriale3 = New System.Windows.Forms.Label()
        Me.btn_costodasconto = New System.Windows.Forms.Button()
        Me.btn_primodisponibile = New System.Windows.Forms.Button()
        Me.btn_nuovacategoria = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.categoria_desc = New System.Windows.Forms.Label()
        Me.ragioneCli = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.BTG = New System.Windows.Forms.CheckBox()
        Me.GPL = New System.Windows.Forms.CheckBox()
        Me.BarcodePrincipale = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.grigliaarticolicollegati = New System.Windows.Forms.DataGridView()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.nongestirestorico = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.EticMag3 = New System.Windows.Forms.Label()
        Me.EticMag2 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ListBarCode = New System.Windows.Forms.ListBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.documentofile = New System.Windows.Forms.Label()
        Me.btn_leggifile = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.lbl_etic_rumore = New System.Windows.Forms.Label()
        Me.pb_bagnato = New System.Windows.Forms.PictureBox()
        Me.PB_al = New System.Windows.Forms.PictureBox()
        Me.pb_carburante = New System.Windows.Forms.PictureBox()
        Me.pfu_d = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Btn_creaprestashop = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.articoloecommerce = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.documentofile1 = New System.Windows.Forms.Label()
        Me.btn_leggifile1 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.prezzointerosenzacard = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rb_promozione3 = New System.Windows.Forms.RadioButton()
        Me.rb_promozione2 = New System.Windows.Forms.RadioButton()
        Me.rb_promozione1 = New System.Windows.Forms.RadioButton()
        Me.rb_promozione0 = New System.Windows.Forms.RadioButton()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.grigliaricettedett = New System.Windows.Forms.DataGridView()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.GrigliaRicetteDi = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.btn_salva = New System.Windows.Forms.ToolStripButton()
        Me.btn_elimina = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.Impegnatoda = New System.Windows.Forms.ToolStripButton()
        Me.Ordinatoda = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.Btn_stampa = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.btn_chiudi = New System.Windows.Forms.ToolStripButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.DataUltimoInventario = New Welvovik.TestoG()
        Me.RicaricaFissa3 = New Welvovik.TestoG()
        Me.RicaricaFissa2 = New Welvovik.TestoG()
        Me.RicaricaFissa1 = New Welvovik.TestoG()
        Me.MisuraProfondita = New Welvovik.TestoG()
        Me.MisuraAltezza = New Welvovik.TestoG()
        Me.MisuraLarghezza = New Welvovik.TestoG()
        Me.Peso = New Welvovik.TestoG()
        Me.costonetto = New Welvovik.TestoG()
        Me.TipoCodiceBarre = New Welvovik.TestoG()
        Me.codicearticoloimpostadiconsumo = New Welvovik.TestoG()
        Me.quantitaperimpostadiconsumo = New Welvovik.TestoG()
        Me.scortamassima = New Welvovik.TestoG()
        Me.datamodificaprezzo = New Welvovik.TestoG()
        Me.codiceivaCarico = New Welvovik.TestoG()
        Me.prezzointero = New Welvovik.TestoG()
        Me.prezzofidelity = New Welvovik.TestoG()
        Me.ultimadtac = New Welvovik.TestoG()
        Me.CodArtFornitore = New Welvovik.TestoG()
        Me.descrizioneb = New Welvovik.TestoG()
        Me.numeroregistrazione = New Welvovik.TestoG()
        Me.prezzoquantita3 = New Welvovik.TestoG()
        Me.prezzoquantita2 = New Welvovik.TestoG()
        Me.prezzoquantita1 = New Welvovik.TestoG()
        Me.Stagione = New Welvovik.TestoG()
        Me.conver12 = New Welvovik.TestoG()
        Me.um2 = New Welvovik.TestoG()
        Me.Esistenza3 = New Welvovik.TestoG()
        Me.sconto4 = New Welvovik.TestoG()
        Me.sconto3 = New Welvovik.TestoG()
        Me.ScortaMinima = New Welvovik.TestoG()
        Me.confezione = New Welvovik.TestoG()
        Me.sconto2 = New Welvovik.TestoG()
        Me.sconto1 = New Welvovik.TestoG()
        Me.PrezzoListino = New Welvovik.TestoG()
        Me.prezzo3q = New Welvovik.TestoG()
        Me.prezzo2q = New Welvovik.TestoG()
        Me.Prezzo1q = New Welvovik.TestoG()
        Me.categoria = New Welvovik.TestoG()
        Me.UM1 = New Welvovik.TestoG()
        Me.Marca = New Welvovik.TestoG()
        Me.CodFornitore = New Welvovik.TestoG()
        Me.Esistenza2 = New Welvovik.TestoG()
        Me.Codice = New Welvovik.TestoG()
        Me.Descrizione = New Welvovik.TestoG()
        Me.Esistenza1 = New Welvovik.TestoG()
        Me.CodiceBarre = New Welvovik.TestoG()
        Me.codiceIva = New Welvovik.TestoG()
        Me.Scaffale = New Welvovik.TestoG()
        Me.Prezzo3 = New Welvovik.TestoG()
        Me.Costo = New Welvovik.TestoG()
        Me.Prezzo2 = New Welvovik.TestoG()
        Me.Ric1 = New Welvovik.TestoG()
        Me.Prezzo1 = New Welvovik.TestoG()
        Me.Ric2 = New Welvovik.TestoG()
        Me.costoivaInclusa = New Welvovik.TestoG()
        Me.Ric3 = New Welvovik.TestoG()
        Me.UltimoAggiornamento3 = New Welvovik.TestoG()
        Me.UltimoAggiornamento2 = New Welvovik.TestoG()
        Me.ScortaMedia = New Welvovik.TestoG()
        Me.IndiceDiDurata = New Welvovik.TestoG()
        Me.IndiceDiRotazione = New Welvovik.TestoG()
        Me.CostoMedioAttuale = New Welvovik.TestoG()
        Me.QScaricate = New Welvovik.TestoG()
        Me.QCaricate = New Welvovik.TestoG()
        Me.UltimoAggiornamento1 = New Welvovik.TestoG()
        Me.LeadTime = New Welvovik.TestoG()
        Me.ScortaMinima3 = New Welvovik.TestoG()
        Me.ScortaMinima2 = New Welvovik.TestoG()
        Me.ScortaMinima1 = New Welvovik.TestoG()
        Me.idprodottoprestashop = New Welvovik.TestoG()
        Me.Provvigioneperc = New Welvovik.TestoG()
        Me.tipopromozione = New Welvovik.TestoG()
        Me.provvigione = New Welvovik.TestoG()
        Me.CostomedioIniziale = New Welvovik.TestoG()
        Me.datagiacenzainiziale = New Welvovik.TestoG()
        Me.giacenzainiziale3 = New Welvovik.TestoG()
        Me.giacenzainiziale2 = New Welvovik.TestoG()
        Me.spesetrasporto = New Welvovik.TestoG()
        Me.giacenzainiziale1 = New Welvovik.TestoG()
        Me.barcodeagg = New Welvovik.TestoG()
        Me.grigliacassacolore = New Welvovik.TestoG()
        Me.grigliacassatesto = New Welvovik.TestoG()
        Me.grigliacassacategoria = New Welvovik.TestoG()
        Me.Grigliacassa = New Welvovik.TestoG()
        Me.specificapfu = New Welvovik.TestoG()
        Me.prezzopfudacodice = New Welvovik.TestoG()
        Me.tipopneumatico = New Welvovik.TestoG()
        Me.dimensionepneumaticor = New Welvovik.TestoG()
        Me.dimensionepneumatico2 = New Welvovik.TestoG()
        Me.dimensionepneumatico1 = New Welvovik.TestoG()
        Me.PFUValore = New Welvovik.TestoG()
        Me.etic_rumore = New Welvovik.TestoG()
        Me.etic_ad_bagnato = New Welvovik.TestoG()
        Me.etic_co_carburante = New Welvovik.TestoG()
        Me.pfu = New Welvovik.TestoG()
        Me.LinkDocumento2PDF = New Welvovik.TestoG()
        Me.LinkDocumento1PDF = New Welvovik.TestoG()
        Me.LinkFotoEsterna = New Welvovik.TestoG()
        Me.categoriacatalogo = New Welvovik.TestoG()
        Me.spesespedizione = New Welvovik.TestoG()
        Me.prendi = New Welvovik.TestoG()
        Me.paghi = New Welvovik.TestoG()
        Me.evidenziazioneofferta = New Welvovik.TestoG()
        Me.statusarticolo = New Welvovik.TestoG()
        Me.numeropromozione = New Welvovik.TestoG()
        Me.flagofferta = New Welvovik.TestoG()
        Me.contenutonetto = New Welvovik.TestoG()
        Me.umcontenuto = New Welvovik.TestoG()
        Me.reparto = New Welvovik.TestoG()
        Me.prezzofinepromozione = New Welvovik.TestoG()
        Me.prezzopromozione = New Welvovik.TestoG()
        Me.datafinepromozione = New Welvovik.TestoG()
        Me.datainiziopromozione = New Welvovik.TestoG()
        label11 = New System.Windows.Forms.Label()
        label12 = New System.Windows.Forms.Label()
        label5 = New System.Windows.Forms.Label()
        label8 = New System.Windows.Forms.Label()
        label7 = New System.Windows.Forms.Label()
        label6 = New System.Windows.Forms.Label()
        label4 = New System.Windows.Forms.Label()
        label3 = New System.Windows.Forms.Label()
        label2 = New System.Windows.Forms.Label()
        label1 = New System.Windows.Forms.Label()
        codiceLabel = New System.Windows.Forms.Label()
        label13 = New System.Windows.Forms.Label()
        label16 = New System.Windows.Forms.Label()
        label17 = New System.Windows.Forms.Label()
        label18 = New System.Windows.Forms.Label()
        label19 = New System.Windows.Forms.Label()
        label20 = New System.Windows.Forms.Label()
        label25 = New System.Windows.Forms.Label()
        label26 = New System.Windows.Forms.Label()
        label27 = New System.Windows.Forms.Label()
        label28 = New System.Windows.Forms.Label()
        label29 = New System.Windows.Forms.Label()
        label30 = New System.Windows.Forms.Label()
        label31 = New System.Windows.Forms.Label()
        label32 = New System.Windows.Forms.Label()
        label10 = New System.Windows.Forms.Label()
        label14 = New System.Windows.Forms.Label()
        label21 = New System.Windows.Forms.Label()
        label22 = New System.Windows.Forms.Label()
        label23 = New System.Windows.Forms.Label()
        label24 = New System.Windows.Forms.Label()
        label33 = New System.Windows.Forms.Label()
        label35 = New System.Windows.Forms.Label()
        label37 = New System.Windows.Forms.Label()
        label38 = New System.Windows.Forms.Label()
        label39 = New System.Windows.Forms.Label()
        label40 = New System.Windows.Forms.Label()
        label43 = New System.Windows.Forms.Label()
        label48 = New System.Windows.Forms.Label()
        label49 = New System.Windows.Forms.Label()
        label50 = New System.Windows.Forms.Label()
        label51 = New System.Windows.Forms.Label()
        label52 = New System.Windows.Forms.Label()
        label56 = New System.Windows.Forms.Label()
        label57 = New System.Windows.Forms.Label()
        label58 = New System.Windows.Forms.Label()
        label54 = New System.Windows.Forms.Label()
        label59 = New System.Windows.Forms.Label()
        label53 = New System.Windows.Forms.Label()
        label47 = New System.Windows.Forms.Label()
        label60 = New System.Windows.Forms.Label()
        label64 = New System.Windows.Forms.Label()
        label65 = New System.Windows.Forms.Label()
        label67 = New System.Windows.Forms.Label()
        label68 = New System.Windows.Forms.Label()
        label69 = New System.Windows.Forms.Label()
        label70 = New System.Windows.Forms.Label()
        label66 = New System.Windows.Forms.Label()
        label71 = New System.Windows.Forms.Label()
        label72 = New System.Windows.Forms.Label()
        label73 = New System.Windows.Forms.Label()
        label74 = New System.Windows.Forms.Label()
        label75 = New System.Windows.Forms.Label()
        label555 = New System.Windows.Forms.Label()
        label9 = New System.Windows.Forms.Label()
        label15 = New System.Windows.Forms.Label()
        label76 = New System.Windows.Forms.Label()
        label78 = New System.Windows.Forms.Label()
        label82 = New System.Windows.Forms.Label()
        label81 = New System.Windows.Forms.Label()
        label83 = New System.Windows.Forms.Label()
        label84 = New System.Windows.Forms.Label()
        label85 = New System.Windows.Forms.Label()
        label86 = New System.Windows.Forms.Label()
        label87 = New System.Windows.Forms.Label()
        label91 = New System.Windows.Forms.Label()
        label44 = New System.Windows.Forms.Label()
        label45 = New System.Windows.Forms.Label()
        Dim label46 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim label92 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim label93 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Me.tabpag.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.grigliataglie, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.grigliaarticolicollegati, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.pb_bagnato, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PB_al, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pb_carburante, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.grigliaricettedett, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        CType(Me.GrigliaRicetteDi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'label11
        '
        label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label11.Location = New System.Drawing.Point(231, 140)
        label11.Name = "Label11"
        label11.Size = New System.Drawing.Size(74, 20)
        label11.TabIndex = 72
        label11.Text = "Ricarica %"
        '
        'label12
        '
        label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label12.Location = New System.Drawing.Point(231, 121)
        label12.Name = "Label12"
        label12.Size = New System.Drawing.Size(74, 20)
        label12.TabIndex = 71
        label12.Text = "Ricarica %"
        '
        'label5
        '
        label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label5.Location = New System.Drawing.Point(3, 81)
        label5.Name = "Label5"
        label5.Size = New System.Drawing.Size(106, 20)
        label5.TabIndex = 66
        label5.Text = "Costo"
        '
        'label8
        '
        label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label8.Location = New System.Drawing.Point(3, 141)
        label8.Name = "Label8"
        label8.Size = New System.Drawing.Size(106, 20)
        label8.TabIndex = 24
        label8.Text = "Prezzo 2"
        '
        'label7
        '
        label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label7.Location = New System.Drawing.Point(3, 121)
        label7.Name = "Label7"
        label7.Size = New System.Drawing.Size(106, 20)
        label7.TabIndex = 68
        label7.Text = "Prezzo 1"
        '
        'label6
        '
        label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label6.Location = New System.Drawing.Point(231, 81)
        label6.Name = "Label6"
        label6.Size = New System.Drawing.Size(74, 20)
        label6.TabIndex = 67
        label6.Text = "Costo ivato"
        '
        'label4
        '
        label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label4.Location = New System.Drawing.Point(3, 214)
        label4.Name = "Label4"
        label4.Size = New System.Drawing.Size(106, 20)
        label4.TabIndex = 65
        label4.Text = "Scaffale"
        '
        'label3
        '
        label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label3.Location = New System.Drawing.Point(3, 59)
        label3.Name = "Label3"
        label3.Size = New System.Drawing.Size(106, 20)
        label3.TabIndex = 63
        label3.Text = "Codice iva"
        '
        'label2
        '
        label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label2.Location = New System.Drawing.Point(270, 13)
        label2.Name = "Label2"
        label2.Size = New System.Drawing.Size(74, 20)
        label2.TabIndex = 60
        label2.Text = "Codice barre"
        '
        'label1
        '
        label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label1.Location = New System.Drawing.Point(3, 36)
        label1.Name = "Label1"
        label1.Size = New System.Drawing.Size(106, 20)
        label1.TabIndex = 55
        label1.Text = "Descrizione"
        '
        'codiceLabel
        '
        codiceLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        codiceLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        codiceLabel.Location = New System.Drawing.Point(3, 13)
        codiceLabel.Name = "CodiceLabel"
        codiceLabel.Size = New System.Drawing.Size(106, 20)
        codiceLabel.TabIndex = 52
        codiceLabel.Text = "Codice"
        '
        'label13
        '
        label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label13.Location = New System.Drawing.Point(3, 259)
        label13.Name = "Label13"
        label13.Size = New System.Drawing.Size(106, 20)
        label13.TabIndex = 76
        label13.Text = "Esistenza"
        '
        'label16
        '
        label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label16.Location = New System.Drawing.Point(3, 315)
        label16.Name = "Label16"
        label16.Size = New System.Drawing.Size(106, 20)
        label16.TabIndex = 210
        label16.Text = "Cod. fornitore"
        '
        'label17
        '
        label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label17.Location = New System.Drawing.Point(365, 214)
        label17.Name = "Label17"
        label17.Size = New System.Drawing.Size(110, 20)
        label17.TabIndex = 213
        label17.Text = "Marca"
        '
        'label18
        '
        label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label18.Location = New System.Drawing.Point(368, 261)
        label18.Name = "Label18"
        label18.Size = New System.Drawing.Size(49, 20)
        label18.TabIndex = 215
        label18.Text = "UM"
        '
        'label19
        '
        label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label19.Location = New System.Drawing.Point(3, 339)
        label19.Name = "Label19"
        label19.Size = New System.Drawing.Size(106, 20)
        label19.TabIndex = 217
        label19.Text = "Categoria"
        '
        'label20
        '
        label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label20.Location = New System.Drawing.Point(5, 412)
        label20.Name = "Label20"
        label20.Size = New System.Drawing.Size(105, 20)
        label20.TabIndex = 220
        label20.Text = "Note"
        '
        'label25
        '
        label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label25.Location = New System.Drawing.Point(3, 189)
        label25.Name = "Label25"
        label25.Size = New System.Drawing.Size(106, 20)
        label25.TabIndex = 232
        label25.Text = "Prezzo listino"
        '
        'label26
        '
        label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label26.Location = New System.Drawing.Point(231, 189)
        label26.Name = "Label26"
        label26.Size = New System.Drawing.Size(98, 20)
        label26.TabIndex = 234
        label26.Text = "Sconto fornitore"
        '
        'label27
        '
        label27.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label27.Location = New System.Drawing.Point(484, 263)
        label27.Name = "Label27"
        label27.Size = New System.Drawing.Size(120, 20)
        label27.TabIndex = 236
        label27.Text = "Quantità confezione"
        '
        'label28
        '
        label28.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label28.Location = New System.Drawing.Point(3, 284)
        label28.Name = "Label28"
        label28.Size = New System.Drawing.Size(106, 20)
        label28.TabIndex = 238
        label28.Text = "Scorta minima"
        '
        'label29
        '
        label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label29.Location = New System.Drawing.Point(558, 221)
        label29.Name = "Label29"
        label29.Size = New System.Drawing.Size(129, 20)
        label29.TabIndex = 243
        label29.Text = "Colore"
        '
        'label30
        '
        label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label30.Location = New System.Drawing.Point(338, 219)
        label30.Name = "Label30"
        label30.Size = New System.Drawing.Size(49, 20)
        label30.TabIndex = 242
        label30.Text = "Testo"
        '
        'label31
        '
        label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label31.Location = New System.Drawing.Point(6, 219)
        label31.Name = "Label31"
        label31.Size = New System.Drawing.Size(129, 20)
        label31.TabIndex = 241
        label31.Text = "Griglia cassa N. pulsante"
        '
        'label32
        '
        label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label32.Location = New System.Drawing.Point(225, 219)
        label32.Name = "Label32"
        label32.Size = New System.Drawing.Size(49, 20)
        label32.TabIndex = 242
        label32.Text = "Cat."
        '
        'label10
        '
        label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label10.Location = New System.Drawing.Point(6, 243)
        label10.Name = "Label10"
        label10.Size = New System.Drawing.Size(168, 20)
        label10.TabIndex = 249
        label10.Text = "bar-code secondari"
        '
        'label14
        '
        label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label14.Location = New System.Drawing.Point(180, 266)
        label14.Name = "Label14"
        label14.Size = New System.Drawing.Size(168, 20)
        label14.TabIndex = 250
        label14.Text = "Nuovo bar-code da aggiungere"
        '
        'label21
        '
        label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label21.Location = New System.Drawing.Point(6, 10)
        label21.Name = "Label21"
        label21.Size = New System.Drawing.Size(156, 20)
        label21.TabIndex = 249
        label21.Text = "Codice articolo PFU"
        '
        'label22
        '
        label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label22.Location = New System.Drawing.Point(6, 130)
        label22.Name = "Label22"
        label22.Size = New System.Drawing.Size(156, 20)
        label22.TabIndex = 249
        label22.Text = "Consumo di carburante"
        '
        'label23
        '
        label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label23.Location = New System.Drawing.Point(6, 156)
        label23.Name = "Label23"
        label23.Size = New System.Drawing.Size(156, 20)
        label23.TabIndex = 249
        label23.Text = "Aderenza sul bagnato"
        '
        'label24
        '
        label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label24.Location = New System.Drawing.Point(6, 182)
        label24.Name = "Label24"
        label24.Size = New System.Drawing.Size(156, 20)
        label24.TabIndex = 249
        label24.Text = "Rumore esterno di rotolamento"
        '
        'label33
        '
        label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label33.Location = New System.Drawing.Point(6, 110)
        label33.Name = "Label33"
        label33.Size = New System.Drawing.Size(248, 20)
        label33.TabIndex = 249
        label33.Text = "ETICHETTATURA PNEUMATICO"
        label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'label35
        '
        label35.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label35.Location = New System.Drawing.Point(365, 238)
        label35.Name = "Label35"
        label35.Size = New System.Drawing.Size(110, 20)
        label35.TabIndex = 248
        label35.Text = "Stagione"
        '
        'label37
        '
        label37.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label37.Location = New System.Drawing.Point(6, 83)
        label37.Name = "Label37"
        label37.Size = New System.Drawing.Size(129, 20)
        label37.TabIndex = 254
        label37.Text = "Giacenza iniziale"
        '
        'label38
        '
        label38.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label38.Location = New System.Drawing.Point(6, 34)
        label38.Name = "Label38"
        label38.Size = New System.Drawing.Size(156, 20)
        label38.TabIndex = 257
        label38.Text = "Valore PFU"
        '
        'label39
        '
        label39.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label39.Location = New System.Drawing.Point(6, 152)
        label39.Name = "Label39"
        label39.Size = New System.Drawing.Size(129, 20)
        label39.TabIndex = 256
        label39.Text = "Spese di trasporto"
        '
        'label40
        '
        label40.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label40.Location = New System.Drawing.Point(6, 57)
        label40.Name = "Label40"
        label40.Size = New System.Drawing.Size(156, 20)
        label40.TabIndex = 259
        label40.Text = "Dimensione"
        '
        'label43
        '
        label43.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label43.Location = New System.Drawing.Point(6, 80)
        label43.Name = "Label43"
        label43.Size = New System.Drawing.Size(156, 20)
        label43.TabIndex = 265
        label43.Text = "Tipo pneumatico"
        '
        'label48
        '
        label48.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label48.Location = New System.Drawing.Point(6, 107)
        label48.Name = "Label48"
        label48.Size = New System.Drawing.Size(129, 20)
        label48.TabIndex = 263
        label48.Text = "Data giacenza iniziale"
        '
        'label49
        '
        label49.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label49.Location = New System.Drawing.Point(6, 129)
        label49.Name = "Label49"
        label49.Size = New System.Drawing.Size(129, 20)
        label49.TabIndex = 265
        label49.Text = "Costo medio iniziale"
        '
        'label50
        '
        label50.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label50.Location = New System.Drawing.Point(6, 18)
        label50.Name = "Label50"
        label50.Size = New System.Drawing.Size(116, 20)
        label50.TabIndex = 258
        label50.Text = "Quantità caricate"
        '
        'label51
        '
        label51.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label51.Location = New System.Drawing.Point(6, 39)
        label51.Name = "Label51"
        label51.Size = New System.Drawing.Size(116, 20)
        label51.TabIndex = 260
        label51.Text = "Quantità scaricate"
        '
        'label52
        '
        label52.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label52.Location = New System.Drawing.Point(6, 62)
        label52.Name = "Label52"
        label52.Size = New System.Drawing.Size(116, 20)
        label52.TabIndex = 262
        label52.Text = "Costo medio attuale"
        '
        'label56
        '
        label56.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label56.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label56.Location = New System.Drawing.Point(352, 34)
        label56.Name = "Label56"
        label56.Size = New System.Drawing.Size(91, 20)
        label56.TabIndex = 273
        label56.Text = "Specifica PFU"
        '
        'label57
        '
        label57.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label57.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label57.Location = New System.Drawing.Point(568, 314)
        label57.Name = "Label57"
        label57.Size = New System.Drawing.Size(111, 20)
        label57.TabIndex = 252
        label57.Text = "Num. registrazione"
        '
        'label58
        '
        label58.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label58.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label58.Location = New System.Drawing.Point(6, 195)
        label58.Name = "Label58"
        label58.Size = New System.Drawing.Size(129, 20)
        label58.TabIndex = 268
        label58.Text = "Provvigione n."
        AddHandler label58.Click, AddressOf Me.Label58_Click
        '
        'label54
        '
        label54.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label54.Location = New System.Drawing.Point(569, 339)
        label54.Name = "Label54"
        label54.Size = New System.Drawing.Size(111, 20)
        label54.TabIndex = 255
        label54.Text = "Cod. art. fornitore"
        '
        'label59
        '
        label59.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label59.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label59.Location = New System.Drawing.Point(180, 401)
        label59.Name = "Label59"
        label59.Size = New System.Drawing.Size(108, 20)
        label59.TabIndex = 274
        label59.Text = "Tipo promozione"
        '
        'label53
        '
        label53.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label53.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label53.Location = New System.Drawing.Point(234, 193)
        label53.Name = "Label53"
        label53.Size = New System.Drawing.Size(64, 20)
        label53.TabIndex = 276
        label53.Text = "Provv. %"
        '
        'label47
        '
        label47.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label47.Location = New System.Drawing.Point(393, 131)
        label47.Name = "Label47"
        label47.Size = New System.Drawing.Size(156, 20)
        label47.TabIndex = 277
        label47.Text = "Spese di spedizione"
        '
        'label60
        '
        label60.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label60.Location = New System.Drawing.Point(393, 156)
        label60.Name = "Label60"
        label60.Size = New System.Drawing.Size(156, 20)
        label60.TabIndex = 279
        label60.Text = "Categoria catalogo"
        AddHandler label60.Click, AddressOf Me.Label60_Click
        '
        'label64
        '
        label64.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label64.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label64.Location = New System.Drawing.Point(558, 196)
        label64.Name = "Label64"
        label64.Size = New System.Drawing.Size(129, 20)
        label64.TabIndex = 279
        label64.Text = "Id prodotto Prestashop"
        '
        'label65
        '
        label65.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label65.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label65.Location = New System.Drawing.Point(456, 262)
        label65.Name = "Label65"
        label65.Size = New System.Drawing.Size(129, 20)
        label65.TabIndex = 281
        label65.Text = "Articolicollegati"
        '
        'label67
        '
        label67.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label67.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label67.Location = New System.Drawing.Point(143, 19)
        label67.Name = "Label67"
        label67.Size = New System.Drawing.Size(129, 20)
        label67.TabIndex = 273
        label67.Text = "Data inizio promozione"
        '
        'label68
        '
        label68.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label68.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label68.Location = New System.Drawing.Point(143, 42)
        label68.Name = "Label68"
        label68.Size = New System.Drawing.Size(129, 20)
        label68.TabIndex = 275
        label68.Text = "Data fine promozione"
        '
        'label69
        '
        label69.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label69.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label69.Location = New System.Drawing.Point(143, 64)
        label69.Name = "Label69"
        label69.Size = New System.Drawing.Size(129, 20)
        label69.TabIndex = 277
        label69.Text = "Prezzo promozione"
        '
        'label70
        '
        label70.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label70.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label70.Location = New System.Drawing.Point(143, 87)
        label70.Name = "Label70"
        label70.Size = New System.Drawing.Size(129, 20)
        label70.TabIndex = 279
        label70.Text = "Prezzo fine promozione"
        '
        'label66
        '
        label66.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label66.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label66.Location = New System.Drawing.Point(381, 17)
        label66.Name = "Label66"
        label66.Size = New System.Drawing.Size(112, 20)
        label66.TabIndex = 287
        label66.Text = "Reparto"
        '
        'label71
        '
        label71.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label71.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label71.Location = New System.Drawing.Point(381, 42)
        label71.Name = "Label71"
        label71.Size = New System.Drawing.Size(112, 20)
        label71.TabIndex = 289
        label71.Text = "UM contenuto"
        '
        'label72
        '
        label72.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label72.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label72.Location = New System.Drawing.Point(381, 64)
        label72.Name = "Label72"
        label72.Size = New System.Drawing.Size(112, 20)
        label72.TabIndex = 291
        label72.Text = "Contenuto netto"
        '
        'label73
        '
        label73.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label73.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label73.Location = New System.Drawing.Point(381, 87)
        label73.Name = "Label73"
        label73.Size = New System.Drawing.Size(112, 20)
        label73.TabIndex = 293
        label73.Text = "Flag offerta"
        '
        'label74
        '
        label74.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label74.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label74.Location = New System.Drawing.Point(381, 110)
        label74.Name = "Label74"
        label74.Size = New System.Drawing.Size(112, 20)
        label74.TabIndex = 295
        label74.Text = "Numero promozione"
        '
        'label75
        '
        label75.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label75.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label75.Location = New System.Drawing.Point(143, 112)
        label75.Name = "Label75"
        label75.Size = New System.Drawing.Size(129, 20)
        label75.TabIndex = 297
        label75.Text = "Status articolo (263,...)"
        '
        'label555
        '
        label555.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label555.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label555.Location = New System.Drawing.Point(143, 135)
        label555.Name = "label555"
        label555.Size = New System.Drawing.Size(129, 20)
        label555.TabIndex = 299
        label555.Text = "Evidenziazione offerta"
        '
        'label9
        '
        label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label9.Location = New System.Drawing.Point(447, 59)
        label9.Name = "Label9"
        label9.Size = New System.Drawing.Size(103, 20)
        label9.TabIndex = 286
        label9.Text = "Codice iva carico"
        '
        'label15
        '
        label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label15.Location = New System.Drawing.Point(554, 137)
        label15.Name = "Label15"
        label15.Size = New System.Drawing.Size(58, 20)
        label15.TabIndex = 301
        label15.Text = "Paghi"
        '
        'label76
        '
        label76.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label76.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label76.Location = New System.Drawing.Point(381, 135)
        label76.Name = "Label76"
        label76.Size = New System.Drawing.Size(112, 20)
        label76.TabIndex = 303
        label76.Text = "Prendi"
        '
        'label78
        '
        label78.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label78.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label78.Location = New System.Drawing.Point(5, 363)
        label78.Name = "Label78"
        label78.Size = New System.Drawing.Size(106, 20)
        label78.TabIndex = 294
        label78.Text = "Scorta massima"
        '
        'label82
        '
        label82.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label82.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label82.Location = New System.Drawing.Point(640, 8)
        label82.Name = "Label82"
        label82.Size = New System.Drawing.Size(164, 25)
        label82.TabIndex = 301
        label82.Text = "Bar-code (1=a peso, 2=a prezzo)"
        '
        'label81
        '
        label81.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label81.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label81.Location = New System.Drawing.Point(447, 79)
        label81.Name = "Label81"
        label81.Size = New System.Drawing.Size(82, 20)
        label81.TabIndex = 303
        label81.Text = "Costo netto"
        '
        'label83
        '
        label83.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label83.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label83.Location = New System.Drawing.Point(204, 41)
        label83.Name = "Label83"
        label83.Size = New System.Drawing.Size(116, 20)
        label83.TabIndex = 264
        label83.Text = "Indice di rotazione"
        '
        'label84
        '
        label84.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label84.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label84.Location = New System.Drawing.Point(204, 63)
        label84.Name = "Label84"
        label84.Size = New System.Drawing.Size(116, 20)
        label84.TabIndex = 266
        label84.Text = "Indice di durata"
        '
        'label85
        '
        label85.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label85.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label85.Location = New System.Drawing.Point(204, 19)
        label85.Name = "Label85"
        label85.Size = New System.Drawing.Size(116, 20)
        label85.TabIndex = 268
        label85.Text = "Scorta media"
        '
        'label86
        '
        label86.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label86.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label86.Location = New System.Drawing.Point(5, 387)
        label86.Name = "Label86"
        label86.Size = New System.Drawing.Size(106, 20)
        label86.TabIndex = 306
        label86.Text = "Peso"
        '
        'label87
        '
        label87.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label87.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label87.Location = New System.Drawing.Point(223, 387)
        label87.Name = "Label87"
        label87.Size = New System.Drawing.Size(106, 20)
        label87.TabIndex = 308
        label87.Text = "Misure (LxHxP)"
        '
        'label91
        '
        label91.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        label91.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label91.Location = New System.Drawing.Point(6, 39)
        label91.Name = "Label91"
        label91.Size = New System.Drawing.Size(129, 20)
        label91.TabIndex = 325
        label91.Text = "Scorta minima"
        '
        'label44
        '
        label44.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        label44.Location = New System.Drawing.Point(234, 106)
        label44.Name = "Label44"
        label44.Size = New System.Drawing.Size(73, 20)
        label44.TabIndex = 329
        label44.Text = "LeadTime GG"
        '
        'label45
        '
        label45.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        label45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label45.Location = New System.Drawing.Point(6, 61)
        label45.Name = "Label45"
        label45.Size = New System.Drawing.Size(129, 20)
        label45.TabIndex = 331
        label45.Text = "Ultimo aggiornamento"
        '
        'EticMag1
        '
        Me.EticMag1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.EticMag1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EticMag1.Location = New System.Drawing.Point(141, 17)
        Me.EticMag1.Name = "EticMag1"
        Me.EticMag1.Size = New System.Drawing.Size(87, 20)
        Me.EticMag1.TabIndex = 260
        Me.EticMag1.Text = "Mag. 1"
        Me.EticMag1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblseriale1
        '
        Me.lblseriale1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblseriale1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblseriale1.Location = New System.Drawing.Point(117, 237)
        Me.lblseriale1.Name = "lblseriale1"
        Me.lblseriale1.Size = New System.Drawing.Size(75, 20)
        Me.lblseriale1.TabIndex = 79
        Me.lblseriale1.Tag = "1"
        Me.lblseriale1.Text = "Mag. 1"
        Me.lblseriale1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label61.Location = New System.Drawing.Point(686, 363)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(200, 20)
        Me.Label61.TabIndex = 283
        Me.Label61.Text = "Taglie/Colori"
        '
        'lbl_ricarica3
        '
        Me.lbl_ricarica3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_ricarica3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_ricarica3.Location = New System.Drawing.Point(231, 164)
        Me.lbl_ricarica3.Name = "lbl_ricarica3"
        Me.lbl_ricarica3.Size = New System.Drawing.Size(74, 20)
        Me.lbl_ricarica3.TabIndex = 73
        Me.lbl_ricarica3.Text = "Ricarica %"
        '
        'lbl_prezzo3
        '
        Me.lbl_prezzo3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_prezzo3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_prezzo3.Location = New System.Drawing.Point(3, 165)
        Me.lbl_prezzo3.Name = "lbl_prezzo3"
        Me.lbl_prezzo3.Size = New System.Drawing.Size(106, 20)
        Me.lbl_prezzo3.TabIndex = 70
        Me.lbl_prezzo3.Text = "Prezzo 3"
        '
        'lblseriale2
        '
        Me.lblseriale2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblseriale2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblseriale2.Location = New System.Drawing.Point(198, 237)
        Me.lblseriale2.Name = "lblseriale2"
        Me.lblseriale2.Size = New System.Drawing.Size(76, 20)
        Me.lblseriale2.TabIndex = 79
        Me.lblseriale2.Tag = "2"
        Me.lblseriale2.Text = "Mag. 2"
        Me.lblseriale2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_prezzo3_senzaiva
        '
        Me.lbl_prezzo3_senzaiva.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_prezzo3_senzaiva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_prezzo3_senzaiva.Location = New System.Drawing.Point(423, 166)
        Me.lbl_prezzo3_senzaiva.Name = "lbl_prezzo3_senzaiva"
        Me.lbl_prezzo3_senzaiva.Size = New System.Drawing.Size(106, 20)
        Me.lbl_prezzo3_senzaiva.TabIndex = 229
        Me.lbl_prezzo3_senzaiva.Text = "Prezzo 3"
        '
        'lbl_prezzo2_senzaiva
        '
        Me.lbl_prezzo2_senzaiva.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_prezzo2_senzaiva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_prezzo2_senzaiva.Location = New System.Drawing.Point(423, 142)
        Me.lbl_prezzo2_senzaiva.Name = "lbl_prezzo2_senzaiva"
        Me.lbl_prezzo2_senzaiva.Size = New System.Drawing.Size(106, 20)
        Me.lbl_prezzo2_senzaiva.TabIndex = 228
        Me.lbl_prezzo2_senzaiva.Text = "Prezzo 2"
        '
        'lbl_prezzo1_senzaiva
        '
        Me.lbl_prezzo1_senzaiva.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_prezzo1_senzaiva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_prezzo1_senzaiva.Location = New System.Drawing.Point(423, 121)
        Me.lbl_prezzo1_senzaiva.Name = "lbl_prezzo1_senzaiva"
        Me.lbl_prezzo1_senzaiva.Size = New System.Drawing.Size(106, 20)
        Me.lbl_prezzo1_senzaiva.TabIndex = 227
        Me.lbl_prezzo1_senzaiva.Text = "Prezzo 1"
        '
        'lbl_prezzo_senzaiva
        '
        Me.lbl_prezzo_senzaiva.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_prezzo_senzaiva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_prezzo_senzaiva.Location = New System.Drawing.Point(535, 96)
        Me.lbl_prezzo_senzaiva.Name = "lbl_prezzo_senzaiva"
        Me.lbl_prezzo_senzaiva.Size = New System.Drawing.Size(87, 20)
        Me.lbl_prezzo_senzaiva.TabIndex = 230
        Me.lbl_prezzo_senzaiva.Text = "Prezzi iva escl."
        '
        'descrIva
        '
        Me.descrIva.AllowDrop = True
        Me.descrIva.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.descrIva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.descrIva.Location = New System.Drawing.Point(168, 59)
        Me.descrIva.Name = "descrIva"
        Me.descrIva.Size = New System.Drawing.Size(273, 20)
        Me.descrIva.TabIndex = 64
        '
        'id
        '
        Me.id.AllowDrop = True
        Me.id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.id.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.id.Location = New System.Drawing.Point(862, 8)
        Me.id.Name = "id"
        Me.id.Size = New System.Drawing.Size(49, 25)
        Me.id.TabIndex = 57
        '
        'tabpag
        '
        Me.tabpag.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabpag.Controls.Add(Me.TabPage1)
        Me.tabpag.Controls.Add(Me.TabPage2)
        Me.tabpag.Controls.Add(Me.TabPage3)
        Me.tabpag.Controls.Add(Me.TabPage4)
        Me.tabpag.Controls.Add(Me.TabPage5)
        Me.tabpag.Controls.Add(Me.TabPage6)
        Me.tabpag.Controls.Add(Me.TabPage7)
        Me.tabpag.Controls.Add(Me.TabPage8)
        Me.tabpag.Location = New System.Drawing.Point(124, 0)
        Me.tabpag.Name = "tabpag"
        Me.tabpag.SelectedIndex = 0
        Me.tabpag.Size = New System.Drawing.Size(925, 582)
        Me.tabpag.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.LightGray
        Me.TabPage1.Controls.Add(Me.AssociaProdotti)
        Me.TabPage1.Controls.Add(Me.CheckBox1)
        Me.TabPage1.Controls.Add(Me.NonCalcolareRendimento)
        Me.TabPage1.Controls.Add(Me.DataUltimoInventario)
        Me.TabPage1.Controls.Add(Me.Label90)
        Me.TabPage1.Controls.Add(Me.Button14)
        Me.TabPage1.Controls.Add(Me.RicaricaFissa3)
        Me.TabPage1.Controls.Add(Me.RicaricaFissa2)
        Me.TabPage1.Controls.Add(Me.RicaricaFissa1)
        Me.TabPage1.Controls.Add(Me.Label89)
        Me.TabPage1.Controls.Add(Me.Label88)
        Me.TabPage1.Controls.Add(Me.MisuraProfondita)
        Me.TabPage1.Controls.Add(Me.MisuraAltezza)
        Me.TabPage1.Controls.Add(label87)
        Me.TabPage1.Controls.Add(Me.MisuraLarghezza)
        Me.TabPage1.Controls.Add(label86)
        Me.TabPage1.Controls.Add(Me.Peso)
        Me.TabPage1.Controls.Add(Me.NonScontare)
        Me.TabPage1.Controls.Add(label81)
        Me.TabPage1.Controls.Add(Me.costonetto)
        Me.TabPage1.Controls.Add(label82)
        Me.TabPage1.Controls.Add(Me.TipoCodiceBarre)
        Me.TabPage1.Controls.Add(Me.codicearticoloimpostadiconsumo)
        Me.TabPage1.Controls.Add(Me.Label80)
        Me.TabPage1.Controls.Add(Me.quantitaperimpostadiconsumo)
        Me.TabPage1.Controls.Add(Me.Label79)
        Me.TabPage1.Controls.Add(label78)
        Me.TabPage1.Controls.Add(Me.scortamassima)
        Me.TabPage1.Controls.Add(Me.Button12)
        Me.TabPage1.Controls.Add(Me.datamodificaprezzo)
        Me.TabPage1.Controls.Add(Me.Label77)
        Me.TabPage1.Controls.Add(Me.Chklistaczrichi2)
        Me.TabPage1.Controls.Add(Me.Button9)
        Me.TabPage1.Controls.Add(label9)
        Me.TabPage1.Controls.Add(Me.descrivacarico)
        Me.TabPage1.Controls.Add(Me.codiceivaCarico)
        Me.TabPage1.Controls.Add(Me.richiestanumeroseriale)
        Me.TabPage1.Controls.Add(Me.Label61)
        Me.TabPage1.Controls.Add(Me.grigliataglie)
        Me.TabPage1.Controls.Add(Me.Label63)
        Me.TabPage1.Controls.Add(Me.prezzointero)
        Me.TabPage1.Controls.Add(Me.Label62)
        Me.TabPage1.Controls.Add(Me.prezzofidelity)
        Me.TabPage1.Controls.Add(Me.btn_cambio)
        Me.TabPage1.Controls.Add(Me.ultimadtac)
        Me.TabPage1.Controls.Add(Me.Label55)
        Me.TabPage1.Controls.Add(Me.lbl_ok_codicebarre)
        Me.TabPage1.Controls.Add(Me.CodArtFornitore)
        Me.TabPage1.Controls.Add(label54)
        Me.TabPage1.Controls.Add(Me.descrizioneb)
        Me.TabPage1.Controls.Add(Me.numeroregistrazione)
        Me.TabPage1.Controls.Add(label57)
        Me.TabPage1.Controls.Add(Me.note)
        Me.TabPage1.Controls.Add(Me.prezzoquantita3)
        Me.TabPage1.Controls.Add(Me.Label36)
        Me.TabPage1.Controls.Add(Me.prezzoquantita2)
        Me.TabPage1.Controls.Add(Me.prezzoquantita1)
        Me.TabPage1.Controls.Add(Me.Stagione)
        Me.TabPage1.Controls.Add(label35)
        Me.TabPage1.Controls.Add(Me.conver12)
        Me.TabPage1.Controls.Add(Me.lbl_conv12)
        Me.TabPage1.Controls.Add(Me.um2)
        Me.TabPage1.Controls.Add(Me.lbl_um2)
        Me.TabPage1.Controls.Add(Me.NonVisibile)
        Me.TabPage1.Controls.Add(Me.lblseriale3)
        Me.TabPage1.Controls.Add(Me.Esistenza3)
        Me.TabPage1.Controls.Add(Me.btn_costodasconto)
        Me.TabPage1.Controls.Add(Me.sconto4)
        Me.TabPage1.Controls.Add(Me.sconto3)
        Me.TabPage1.Controls.Add(label28)
        Me.TabPage1.Controls.Add(Me.ScortaMinima)
        Me.TabPage1.Controls.Add(Me.confezione)
        Me.TabPage1.Controls.Add(label27)
        Me.TabPage1.Controls.Add(Me.sconto2)
        Me.TabPage1.Controls.Add(label26)
        Me.TabPage1.Controls.Add(Me.sconto1)
        Me.TabPage1.Controls.Add(label25)
        Me.TabPage1.Controls.Add(Me.PrezzoListino)
        Me.TabPage1.Controls.Add(Me.lbl_prezzo_senzaiva)
        Me.TabPage1.Controls.Add(Me.lbl_prezzo3_senzaiva)
        Me.TabPage1.Controls.Add(Me.lbl_prezzo2_senzaiva)
        Me.TabPage1.Controls.Add(Me.lbl_prezzo1_senzaiva)
        Me.TabPage1.Controls.Add(Me.prezzo3q)
        Me.TabPage1.Controls.Add(Me.prezzo2q)
        Me.TabPage1.Controls.Add(Me.Prezzo1q)
        Me.TabPage1.Controls.Add(Me.btn_primodisponibile)
        Me.TabPage1.Controls.Add(Me.btn_nuovacategoria)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(label20)
        Me.TabPage1.Controls.Add(label19)
        Me.TabPage1.Controls.Add(Me.categoria)
        Me.TabPage1.Controls.Add(Me.categoria_desc)
        Me.TabPage1.Controls.Add(Me.UM1)
        Me.TabPage1.Controls.Add(label18)
        Me.TabPage1.Controls.Add(Me.Marca)
        Me.TabPage1.Controls.Add(label17)
        Me.TabPage1.Controls.Add(label16)
        Me.TabPage1.Controls.Add(Me.CodFornitore)
        Me.TabPage1.Controls.Add(Me.ragioneCli)
        Me.TabPage1.Controls.Add(Me.lblseriale1)
        Me.TabPage1.Controls.Add(Me.lblseriale2)
        Me.TabPage1.Controls.Add(Me.Esistenza2)
        Me.TabPage1.Controls.Add(codiceLabel)
        Me.TabPage1.Controls.Add(Me.id)
        Me.TabPage1.Controls.Add(Me.Codice)
        Me.TabPage1.Controls.Add(label13)
        Me.TabPage1.Controls.Add(Me.Descrizione)
        Me.TabPage1.Controls.Add(Me.Esistenza1)
        Me.TabPage1.Controls.Add(label1)
        Me.TabPage1.Controls.Add(Me.lbl_ricarica3)
        Me.TabPage1.Controls.Add(Me.CodiceBarre)
        Me.TabPage1.Controls.Add(label11)
        Me.TabPage1.Controls.Add(label2)
        Me.TabPage1.Controls.Add(label12)
        Me.TabPage1.Controls.Add(label5)
        Me.TabPage1.Controls.Add(Me.codiceIva)
        Me.TabPage1.Controls.Add(Me.lbl_prezzo3)
        Me.TabPage1.Controls.Add(label3)
        Me.TabPage1.Controls.Add(label8)
        Me.TabPage1.Controls.Add(Me.descrIva)
        Me.TabPage1.Controls.Add(label7)
        Me.TabPage1.Controls.Add(Me.Scaffale)
        Me.TabPage1.Controls.Add(label6)
        Me.TabPage1.Controls.Add(label4)
        Me.TabPage1.Controls.Add(Me.Prezzo3)
        Me.TabPage1.Controls.Add(Me.Costo)
        Me.TabPage1.Controls.Add(Me.Prezzo2)
        Me.TabPage1.Controls.Add(Me.Ric1)
        Me.TabPage1.Controls.Add(Me.Prezzo1)
        Me.TabPage1.Controls.Add(Me.Ric2)
        Me.TabPage1.Controls.Add(Me.costoivaInclusa)
        Me.TabPage1.Controls.Add(Me.Ric3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(917, 556)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Generale"
        '
        'AssociaProdotti
        '
        Me.AssociaProdotti.AutoSize = True
        Me.AssociaProdotti.Location = New System.Drawing.Point(3, 102)
        Me.AssociaProdotti.Name = "AssociaProdotti"
        Me.AssociaProdotti.Size = New System.Drawing.Size(15, 14)
        Me.AssociaProdotti.TabIndex = 321
        Me.AssociaProdotti.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(-22, 104)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 320
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'NonCalcolareRendimento
        '
        Me.NonCalcolareRendimento.AutoSize = True
        Me.NonCalcolareRendimento.Location = New System.Drawing.Point(569, 186)
        Me.NonCalcolareRendimento.Name = "NonCalcolareRendimento"
        Me.NonCalcolareRendimento.Size = New System.Drawing.Size(147, 17)
        Me.NonCalcolareRendimento.TabIndex = 319
        Me.NonCalcolareRendimento.Text = "Non calcolare rendimento"
        Me.NonCalcolareRendimento.UseVisualStyleBackColor = True
        '
        'Label90
        '
        Me.Label90.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label90.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label90.Location = New System.Drawing.Point(682, 240)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(122, 20)
        Me.Label90.TabIndex = 318
        Me.Label90.Text = "Data ultimo inventario"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(385, 99)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(39, 20)
        Me.Button14.TabIndex = 316
        Me.Button14.Text = "<Ric"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(490, 390)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(12, 13)
        Me.Label89.TabIndex = 312
        Me.Label89.Text = "x"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(404, 390)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(12, 13)
        Me.Label88.TabIndex = 311
        Me.Label88.Text = "x"
        '
        'NonScontare
        '
        Me.NonScontare.AutoSize = True
        Me.NonScontare.Location = New System.Drawing.Point(3, 454)
        Me.NonScontare.Name = "NonScontare"
        Me.NonScontare.Size = New System.Drawing.Size(90, 17)
        Me.NonScontare.TabIndex = 304
        Me.NonScontare.Text = "Non scontare"
        Me.NonScontare.UseVisualStyleBackColor = True
        '
        'Label80
        '
        Me.Label80.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label80.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label80.Location = New System.Drawing.Point(462, 363)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(139, 20)
        Me.Label80.TabIndex = 298
        Me.Label80.Text = "Cod. art. imposta consumo"
        '
        'Label79
        '
        Me.Label79.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label79.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label79.Location = New System.Drawing.Point(223, 363)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(175, 20)
        Me.Label79.TabIndex = 296
        Me.Label79.Text = "Quantità per imposta di consumo"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(884, 339)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(30, 21)
        Me.Button12.TabIndex = 292
        Me.Button12.Text = "A"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Label77
        '
        Me.Label77.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label77.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label77.Location = New System.Drawing.Point(682, 263)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(122, 20)
        Me.Label77.TabIndex = 291
        Me.Label77.Text = "Data modifica prezzo"
        '
        'Chklistaczrichi2
        '
        Me.Chklistaczrichi2.AutoSize = True
        Me.Chklistaczrichi2.Location = New System.Drawing.Point(6, 239)
        Me.Chklistaczrichi2.Name = "Chklistaczrichi2"
        Me.Chklistaczrichi2.Size = New System.Drawing.Size(91, 17)
        Me.Chklistaczrichi2.TabIndex = 289
        Me.Chklistaczrichi2.Text = "Lista carichi 2"
        Me.Chklistaczrichi2.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(821, 210)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(30, 21)
        Me.Button9.TabIndex = 288
        Me.Button9.Text = "V"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'descrivacarico
        '
        Me.descrivacarico.AllowDrop = True
        Me.descrivacarico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.descrivacarico.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.descrivacarico.Location = New System.Drawing.Point(607, 59)
        Me.descrivacarico.Name = "descrivacarico"
        Me.descrivacarico.Size = New System.Drawing.Size(304, 20)
        Me.descrivacarico.TabIndex = 287
        '
        'richiestanumeroseriale
        '
        Me.richiestanumeroseriale.AutoSize = True
        Me.richiestanumeroseriale.Location = New System.Drawing.Point(684, 214)
        Me.richiestanumeroseriale.Name = "richiestanumeroseriale"
        Me.richiestanumeroseriale.Size = New System.Drawing.Size(141, 17)
        Me.richiestanumeroseriale.TabIndex = 284
        Me.richiestanumeroseriale.Text = "Richiesta numero seriale"
        Me.richiestanumeroseriale.UseVisualStyleBackColor = True
        '
        'grigliataglie
        '
        Me.grigliataglie.AllowUserToAddRows = False
        Me.grigliataglie.AllowUserToDeleteRows = False
        Me.grigliataglie.AllowUserToOrderColumns = True
        Me.grigliataglie.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightCyan
        Me.grigliataglie.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grigliataglie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliataglie.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grigliataglie.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grigliataglie.DefaultCellStyle = DataGridViewCellStyle5
        Me.grigliataglie.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.grigliataglie.Location = New System.Drawing.Point(686, 390)
        Me.grigliataglie.Name = "grigliataglie"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliataglie.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grigliataglie.RowHeadersVisible = False
        Me.grigliataglie.Size = New System.Drawing.Size(200, 145)
        Me.grigliataglie.TabIndex = 282
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label63.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label63.Location = New System.Drawing.Point(683, 163)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(106, 20)
        Me.Label63.TabIndex = 263
        Me.Label63.Text = "Prezzo intero scontr."
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label62.Location = New System.Drawing.Point(682, 140)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(107, 20)
        Me.Label62.TabIndex = 261
        Me.Label62.Text = "Prezzo fidelity"
        '
        'btn_cambio
        '
        Me.btn_cambio.Location = New System.Drawing.Point(417, 81)
        Me.btn_cambio.Name = "btn_cambio"
        Me.btn_cambio.Size = New System.Drawing.Size(24, 22)
        Me.btn_cambio.TabIndex = 259
        Me.ToolTip1.SetToolTip(Me.btn_cambio, "Cambio da vakuta estera")
        Me.btn_cambio.UseVisualStyleBackColor = True
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label55.Location = New System.Drawing.Point(682, 287)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(122, 20)
        Me.Label55.TabIndex = 258
        Me.Label55.Text = "Data ultimo carico"
        '
        'lbl_ok_codicebarre
        '
        Me.lbl_ok_codicebarre.AutoSize = True
        Me.lbl_ok_codicebarre.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_ok_codicebarre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_ok_codicebarre.Location = New System.Drawing.Point(582, 13)
        Me.lbl_ok_codicebarre.Name = "lbl_ok_codicebarre"
        Me.lbl_ok_codicebarre.Size = New System.Drawing.Size(2, 15)
        Me.lbl_ok_codicebarre.TabIndex = 256
        Me.lbl_ok_codicebarre.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'note
        '
        Me.note.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.note.Location = New System.Drawing.Point(116, 412)
        Me.note.MaxLength = 100000
        Me.note.Multiline = True
        Me.note.Name = "note"
        Me.note.Size = New System.Drawing.Size(565, 109)
        Me.note.TabIndex = 39
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label36.Location = New System.Drawing.Point(628, 96)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(51, 41)
        Me.Label36.TabIndex = 250
        Me.Label36.Text = "Applica su quantità"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_conv12
        '
        Me.lbl_conv12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_conv12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_conv12.Location = New System.Drawing.Point(484, 284)
        Me.lbl_conv12.Name = "lbl_conv12"
        Me.lbl_conv12.Size = New System.Drawing.Size(120, 20)
        Me.lbl_conv12.TabIndex = 246
        Me.lbl_conv12.Text = "Conversione UM1-UM2"
        '
        'lbl_um2
        '
        Me.lbl_um2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_um2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_um2.Location = New System.Drawing.Point(368, 284)
        Me.lbl_um2.Name = "lbl_um2"
        Me.lbl_um2.Size = New System.Drawing.Size(49, 20)
        Me.lbl_um2.TabIndex = 244
        Me.lbl_um2.Text = "UM 2"
        '
        'NonVisibile
        '
        Me.NonVisibile.AutoSize = True
        Me.NonVisibile.Location = New System.Drawing.Point(3, 435)
        Me.NonVisibile.Name = "NonVisibile"
        Me.NonVisibile.Size = New System.Drawing.Size(81, 17)
        Me.NonVisibile.TabIndex = 242
        Me.NonVisibile.Text = "Non Visibile"
        Me.NonVisibile.UseVisualStyleBackColor = True
        '
        'lblseriale3
        '
        Me.lblseriale3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblseriale3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblseriale3.Location = New System.Drawing.Point(280, 237)
        Me.lblseriale3.Name = "lblseriale3"
        Me.lblseriale3.Size = New System.Drawing.Size(76, 20)
        Me.lblseriale3.TabIndex = 241
        Me.lblseriale3.Tag = "3"
        Me.lblseriale3.Text = "Mag. 3"
        Me.lblseriale3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_costodasconto
        '
        Me.btn_costodasconto.Location = New System.Drawing.Point(87, 80)
        Me.btn_costodasconto.Name = "btn_costodasconto"
        Me.btn_costodasconto.Size = New System.Drawing.Size(24, 22)
        Me.btn_costodasconto.TabIndex = 239
        Me.ToolTip1.SetToolTip(Me.btn_costodasconto, "Calcolo costo da prezzo di listino")
        Me.btn_costodasconto.UseVisualStyleBackColor = True
        '
        'btn_primodisponibile
        '
        Me.btn_primodisponibile.Location = New System.Drawing.Point(537, 13)
        Me.btn_primodisponibile.Name = "btn_primodisponibile"
        Me.btn_primodisponibile.Size = New System.Drawing.Size(39, 20)
        Me.btn_primodisponibile.TabIndex = 223
        Me.btn_primodisponibile.UseVisualStyleBackColor = True
        '
        'btn_nuovacategoria
        '
        Me.btn_nuovacategoria.Location = New System.Drawing.Point(532, 340)
        Me.btn_nuovacategoria.Name = "btn_nuovacategoria"
        Me.btn_nuovacategoria.Size = New System.Drawing.Size(30, 21)
        Me.btn_nuovacategoria.TabIndex = 222
        Me.btn_nuovacategoria.Text = "A"
        Me.btn_nuovacategoria.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(532, 314)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 21)
        Me.Button1.TabIndex = 221
        Me.Button1.Text = "A"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'categoria_desc
        '
        Me.categoria_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.categoria_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.categoria_desc.Location = New System.Drawing.Point(335, 339)
        Me.categoria_desc.Name = "categoria_desc"
        Me.categoria_desc.Size = New System.Drawing.Size(191, 20)
        Me.categoria_desc.TabIndex = 218
        Me.categoria_desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ragioneCli
        '
        Me.ragioneCli.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ragioneCli.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ragioneCli.Location = New System.Drawing.Point(223, 315)
        Me.ragioneCli.Name = "ragioneCli"
        Me.ragioneCli.Size = New System.Drawing.Size(303, 20)
        Me.ragioneCli.TabIndex = 211
        Me.ragioneCli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.LightGray
        Me.TabPage2.Controls.Add(Me.UltimoAggiornamento3)
        Me.TabPage2.Controls.Add(Me.UltimoAggiornamento2)
        Me.TabPage2.Controls.Add(label45)
        Me.TabPage2.Controls.Add(label44)
        Me.TabPage2.Controls.Add(Me.BTG)
        Me.TabPage2.Controls.Add(Me.GPL)
        Me.TabPage2.Controls.Add(Me.BarcodePrincipale)
        Me.TabPage2.Controls.Add(Me.Button10)
        Me.TabPage2.Controls.Add(label91)
        Me.TabPage2.Controls.Add(Me.grigliaarticolicollegati)
        Me.TabPage2.Controls.Add(label65)
        Me.TabPage2.Controls.Add(label64)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(label53)
        Me.TabPage2.Controls.Add(label59)
        Me.TabPage2.Controls.Add(Me.nongestirestorico)
        Me.TabPage2.Controls.Add(label58)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(label49)
        Me.TabPage2.Controls.Add(label48)
        Me.TabPage2.Controls.Add(Me.EticMag3)
        Me.TabPage2.Controls.Add(Me.EticMag1)
        Me.TabPage2.Controls.Add(Me.EticMag2)
        Me.TabPage2.Controls.Add(label39)
        Me.TabPage2.Controls.Add(label37)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(label14)
        Me.TabPage2.Controls.Add(label10)
        Me.TabPage2.Controls.Add(Me.UltimoAggiornamento1)
        Me.TabPage2.Controls.Add(Me.LeadTime)
        Me.TabPage2.Controls.Add(Me.ScortaMinima3)
        Me.TabPage2.Controls.Add(Me.ScortaMinima2)
        Me.TabPage2.Controls.Add(Me.ScortaMinima1)
        Me.TabPage2.Controls.Add(Me.idprodottoprestashop)
        Me.TabPage2.Controls.Add(Me.Provvigioneperc)
        Me.TabPage2.Controls.Add(Me.tipopromozione)
        Me.TabPage2.Controls.Add(Me.provvigione)
        Me.TabPage2.Controls.Add(Me.CostomedioIniziale)
        Me.TabPage2.Controls.Add(Me.datagiacenzainiziale)
        Me.TabPage2.Controls.Add(Me.giacenzainiziale3)
        Me.TabPage2.Controls.Add(Me.giacenzainiziale2)
        Me.TabPage2.Controls.Add(Me.spesetrasporto)
        Me.TabPage2.Controls.Add(Me.giacenzainiziale1)
        Me.TabPage2.Controls.Add(Me.barcodeagg)
        Me.TabPage2.Controls.Add(Me.ListBarCode)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(label29)
        Me.TabPage2.Controls.Add(label32)
        Me.TabPage2.Controls.Add(label30)
        Me.TabPage2.Controls.Add(label31)
        Me.TabPage2.Controls.Add(Me.documentofile)
        Me.TabPage2.Controls.Add(Me.btn_leggifile)
        Me.TabPage2.Controls.Add(Me.grigliacassacolore)
        Me.TabPage2.Controls.Add(Me.grigliacassatesto)
        Me.TabPage2.Controls.Add(Me.grigliacassacategoria)
        Me.TabPage2.Controls.Add(Me.Grigliacassa)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(917, 556)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Dettagli"
        '
        'BTG
        '
        Me.BTG.AutoSize = True
        Me.BTG.Location = New System.Drawing.Point(234, 150)
        Me.BTG.Name = "BTG"
        Me.BTG.Size = New System.Drawing.Size(48, 17)
        Me.BTG.TabIndex = 287
        Me.BTG.Text = "BTG"
        Me.BTG.UseVisualStyleBackColor = True
        '
        'GPL
        '
        Me.GPL.AutoSize = True
        Me.GPL.Location = New System.Drawing.Point(234, 132)
        Me.GPL.Name = "GPL"
        Me.GPL.Size = New System.Drawing.Size(47, 17)
        Me.GPL.TabIndex = 286
        Me.GPL.Text = "GPL"
        Me.GPL.UseVisualStyleBackColor = True
        '
        'BarcodePrincipale
        '
        Me.BarcodePrincipale.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BarcodePrincipale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BarcodePrincipale.Location = New System.Drawing.Point(180, 364)
        Me.BarcodePrincipale.Name = "BarcodePrincipale"
        Me.BarcodePrincipale.Size = New System.Drawing.Size(168, 20)
        Me.BarcodePrincipale.TabIndex = 285
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(234, 315)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(48, 23)
        Me.Button10.TabIndex = 284
        Me.Button10.Text = "Incolla"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'grigliaarticolicollegati
        '
        Me.grigliaarticolicollegati.AllowUserToAddRows = False
        Me.grigliaarticolicollegati.AllowUserToDeleteRows = False
        Me.grigliaarticolicollegati.AllowUserToOrderColumns = True
        Me.grigliaarticolicollegati.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.LightCyan
        Me.grigliaarticolicollegati.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.grigliaarticolicollegati.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliaarticolicollegati.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grigliaarticolicollegati.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grigliaarticolicollegati.DefaultCellStyle = DataGridViewCellStyle3
        Me.grigliaarticolicollegati.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnF2
        Me.grigliaarticolicollegati.Location = New System.Drawing.Point(456, 285)
        Me.grigliaarticolicollegati.Name = "grigliaarticolicollegati"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliaarticolicollegati.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grigliaarticolicollegati.RowHeadersVisible = False
        Me.grigliaarticolicollegati.Size = New System.Drawing.Size(290, 145)
        Me.grigliaarticolicollegati.TabIndex = 283
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(180, 424)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(108, 28)
        Me.Button6.TabIndex = 277
        Me.Button6.Text = "Analisi modifiche"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'nongestirestorico
        '
        Me.nongestirestorico.AutoSize = True
        Me.nongestirestorico.Location = New System.Drawing.Point(180, 344)
        Me.nongestirestorico.Name = "nongestirestorico"
        Me.nongestirestorico.Size = New System.Drawing.Size(164, 17)
        Me.nongestirestorico.TabIndex = 271
        Me.nongestirestorico.Text = "Non gestire storico e quantità"
        Me.nongestirestorico.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button13)
        Me.GroupBox1.Controls.Add(label85)
        Me.GroupBox1.Controls.Add(Me.ScortaMedia)
        Me.GroupBox1.Controls.Add(label84)
        Me.GroupBox1.Controls.Add(Me.IndiceDiDurata)
        Me.GroupBox1.Controls.Add(label83)
        Me.GroupBox1.Controls.Add(Me.IndiceDiRotazione)
        Me.GroupBox1.Controls.Add(label52)
        Me.GroupBox1.Controls.Add(Me.CostoMedioAttuale)
        Me.GroupBox1.Controls.Add(label51)
        Me.GroupBox1.Controls.Add(Me.QScaricate)
        Me.GroupBox1.Controls.Add(label50)
        Me.GroupBox1.Controls.Add(Me.QCaricate)
        Me.GroupBox1.Location = New System.Drawing.Point(393, 17)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(396, 132)
        Me.GroupBox1.TabIndex = 266
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Totali da movimenti di magazzino"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(204, 85)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(78, 23)
        Me.Button13.TabIndex = 269
        Me.Button13.Text = "Calcola"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'EticMag3
        '
        Me.EticMag3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.EticMag3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EticMag3.Location = New System.Drawing.Point(311, 17)
        Me.EticMag3.Name = "EticMag3"
        Me.EticMag3.Size = New System.Drawing.Size(78, 20)
        Me.EticMag3.TabIndex = 261
        Me.EticMag3.Text = "Mag. 3"
        Me.EticMag3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'EticMag2
        '
        Me.EticMag2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.EticMag2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EticMag2.Location = New System.Drawing.Point(234, 17)
        Me.EticMag2.Name = "EticMag2"
        Me.EticMag2.Size = New System.Drawing.Size(73, 20)
        Me.EticMag2.TabIndex = 259
        Me.EticMag2.Text = "Mag. 2"
        Me.EticMag2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(180, 315)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(48, 23)
        Me.Button4.TabIndex = 252
        Me.Button4.Text = "Copia"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ListBarCode
        '
        Me.ListBarCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBarCode.FormattingEnabled = True
        Me.ListBarCode.ItemHeight = 16
        Me.ListBarCode.Location = New System.Drawing.Point(6, 266)
        Me.ListBarCode.Name = "ListBarCode"
        Me.ListBarCode.Size = New System.Drawing.Size(168, 180)
        Me.ListBarCode.TabIndex = 248
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(780, 217)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(23, 23)
        Me.Button3.TabIndex = 244
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'documentofile
        '
        Me.documentofile.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.documentofile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.documentofile.Location = New System.Drawing.Point(638, 259)
        Me.documentofile.Name = "documentofile"
        Me.documentofile.Size = New System.Drawing.Size(276, 23)
        Me.documentofile.TabIndex = 221
        '
        'btn_leggifile
        '
        Me.btn_leggifile.Location = New System.Drawing.Point(769, 285)
        Me.btn_leggifile.Name = "btn_leggifile"
        Me.btn_leggifile.Size = New System.Drawing.Size(145, 37)
        Me.btn_leggifile.TabIndex = 220
        Me.btn_leggifile.Text = "Allega/Visualizza file"
        Me.btn_leggifile.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.LightGray
        Me.TabPage3.Controls.Add(label56)
        Me.TabPage3.Controls.Add(label43)
        Me.TabPage3.Controls.Add(Me.Label42)
        Me.TabPage3.Controls.Add(Me.Label41)
        Me.TabPage3.Controls.Add(label40)
        Me.TabPage3.Controls.Add(label38)
        Me.TabPage3.Controls.Add(Me.lbl_etic_rumore)
        Me.TabPage3.Controls.Add(Me.pb_bagnato)
        Me.TabPage3.Controls.Add(Me.PB_al)
        Me.TabPage3.Controls.Add(Me.pb_carburante)
        Me.TabPage3.Controls.Add(label24)
        Me.TabPage3.Controls.Add(label23)
        Me.TabPage3.Controls.Add(label33)
        Me.TabPage3.Controls.Add(label22)
        Me.TabPage3.Controls.Add(label21)
        Me.TabPage3.Controls.Add(Me.pfu_d)
        Me.TabPage3.Controls.Add(Me.Label34)
        Me.TabPage3.Controls.Add(Me.specificapfu)
        Me.TabPage3.Controls.Add(Me.prezzopfudacodice)
        Me.TabPage3.Controls.Add(Me.tipopneumatico)
        Me.TabPage3.Controls.Add(Me.dimensionepneumaticor)
        Me.TabPage3.Controls.Add(Me.dimensionepneumatico2)
        Me.TabPage3.Controls.Add(Me.dimensionepneumatico1)
        Me.TabPage3.Controls.Add(Me.PFUValore)
        Me.TabPage3.Controls.Add(Me.etic_rumore)
        Me.TabPage3.Controls.Add(Me.etic_ad_bagnato)
        Me.TabPage3.Controls.Add(Me.etic_co_carburante)
        Me.TabPage3.Controls.Add(Me.pfu)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(917, 556)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Specifiche pneumatico"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label42.Location = New System.Drawing.Point(373, 62)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(15, 13)
        Me.Label42.TabIndex = 262
        Me.Label42.Text = "R"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label41.Location = New System.Drawing.Point(260, 64)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(12, 13)
        Me.Label41.TabIndex = 260
        Me.Label41.Text = "/"
        '
        'lbl_etic_rumore
        '
        Me.lbl_etic_rumore.BackColor = System.Drawing.Color.Black
        Me.lbl_etic_rumore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_etic_rumore.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_etic_rumore.ForeColor = System.Drawing.Color.White
        Me.lbl_etic_rumore.Location = New System.Drawing.Point(464, 421)
        Me.lbl_etic_rumore.Name = "lbl_etic_rumore"
        Me.lbl_etic_rumore.Size = New System.Drawing.Size(68, 35)
        Me.lbl_etic_rumore.TabIndex = 252
        '
        'pb_bagnato
        '
        Me.pb_bagnato.Location = New System.Drawing.Point(518, 136)
        Me.pb_bagnato.Name = "pb_bagnato"
        Me.pb_bagnato.Size = New System.Drawing.Size(145, 258)
        Me.pb_bagnato.TabIndex = 251
        Me.pb_bagnato.TabStop = False
        '
        'PB_al
        '
        Me.PB_al.Location = New System.Drawing.Point(376, 396)
        Me.PB_al.Name = "PB_al"
        Me.PB_al.Size = New System.Drawing.Size(84, 89)
        Me.PB_al.TabIndex = 251
        Me.PB_al.TabStop = False
        '
        'pb_carburante
        '
        Me.pb_carburante.Location = New System.Drawing.Point(376, 136)
        Me.pb_carburante.Name = "pb_carburante"
        Me.pb_carburante.Size = New System.Drawing.Size(146, 258)
        Me.pb_carburante.TabIndex = 251
        Me.pb_carburante.TabStop = False
        '
        'pfu_d
        '
        Me.pfu_d.AllowDrop = True
        Me.pfu_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pfu_d.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pfu_d.Location = New System.Drawing.Point(260, 12)
        Me.pfu_d.Name = "pfu_d"
        Me.pfu_d.Size = New System.Drawing.Size(363, 20)
        Me.pfu_d.TabIndex = 250
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.Color.White
        Me.Label34.Location = New System.Drawing.Point(461, 396)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(182, 89)
        Me.Label34.TabIndex = 253
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.LightGray
        Me.TabPage4.Controls.Add(Me.Button18)
        Me.TabPage4.Controls.Add(Me.Button17)
        Me.TabPage4.Controls.Add(Me.Button16)
        Me.TabPage4.Controls.Add(label93)
        Me.TabPage4.Controls.Add(Me.LinkDocumento2PDF)
        Me.TabPage4.Controls.Add(label92)
        Me.TabPage4.Controls.Add(Me.LinkDocumento1PDF)
        Me.TabPage4.Controls.Add(label46)
        Me.TabPage4.Controls.Add(Me.LinkFotoEsterna)
        Me.TabPage4.Controls.Add(Me.Button11)
        Me.TabPage4.Controls.Add(Me.Button8)
        Me.TabPage4.Controls.Add(Me.Btn_creaprestashop)
        Me.TabPage4.Controls.Add(Me.Button7)
        Me.TabPage4.Controls.Add(label60)
        Me.TabPage4.Controls.Add(label47)
        Me.TabPage4.Controls.Add(Me.articoloecommerce)
        Me.TabPage4.Controls.Add(Me.PictureBox1)
        Me.TabPage4.Controls.Add(Me.documentofile1)
        Me.TabPage4.Controls.Add(Me.btn_leggifile1)
        Me.TabPage4.Controls.Add(Me.Button5)
        Me.TabPage4.Controls.Add(Me.Button2)
        Me.TabPage4.Controls.Add(Me.categoriacatalogo)
        Me.TabPage4.Controls.Add(Me.spesespedizione)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(917, 556)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Foto"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(87, 6)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(75, 23)
        Me.Button11.TabIndex = 283
        Me.Button11.Text = "Copia"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(544, 62)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(145, 37)
        Me.Button8.TabIndex = 282
        Me.Button8.Text = "Scheda html"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Btn_creaprestashop
        '
        Me.Btn_creaprestashop.Location = New System.Drawing.Point(555, 179)
        Me.Btn_creaprestashop.Name = "Btn_creaprestashop"
        Me.Btn_creaprestashop.Size = New System.Drawing.Size(145, 37)
        Me.Btn_creaprestashop.TabIndex = 281
        Me.Btn_creaprestashop.Text = "Crea anagrafica Prestashop"
        Me.Btn_creaprestashop.UseVisualStyleBackColor = True
        Me.Btn_creaprestashop.Visible = False
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(393, 179)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(145, 37)
        Me.Button7.TabIndex = 280
        Me.Button7.Text = "Crea anagrafica Prestashop"
        Me.Button7.UseVisualStyleBackColor = True
        Me.Button7.Visible = False
        '
        'articoloecommerce
        '
        Me.articoloecommerce.AutoSize = True
        Me.articoloecommerce.Location = New System.Drawing.Point(393, 111)
        Me.articoloecommerce.Name = "articoloecommerce"
        Me.articoloecommerce.Size = New System.Drawing.Size(123, 17)
        Me.articoloecommerce.TabIndex = 275
        Me.articoloecommerce.Text = "Articolo E-commerce"
        Me.articoloecommerce.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(6, 62)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(381, 300)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 272
        Me.PictureBox1.TabStop = False
        '
        'documentofile1
        '
        Me.documentofile1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.documentofile1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.documentofile1.Location = New System.Drawing.Point(6, 36)
        Me.documentofile1.Name = "documentofile1"
        Me.documentofile1.Size = New System.Drawing.Size(381, 23)
        Me.documentofile1.TabIndex = 271
        '
        'btn_leggifile1
        '
        Me.btn_leggifile1.Location = New System.Drawing.Point(393, 62)
        Me.btn_leggifile1.Name = "btn_leggifile1"
        Me.btn_leggifile1.Size = New System.Drawing.Size(145, 37)
        Me.btn_leggifile1.TabIndex = 270
        Me.btn_leggifile1.Text = "Allega/Visualizza file"
        Me.btn_leggifile1.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(162, 6)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 23)
        Me.Button5.TabIndex = 2
        Me.Button5.Text = "Elimina"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(6, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Incolla"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.LightGray
        Me.TabPage5.Controls.Add(Me.WebBrowser1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(917, 556)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Altro"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(6, 6)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(701, 316)
        Me.WebBrowser1.TabIndex = 284
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.LightGray
        Me.TabPage6.Controls.Add(Me.prezzointerosenzacard)
        Me.TabPage6.Controls.Add(label76)
        Me.TabPage6.Controls.Add(label15)
        Me.TabPage6.Controls.Add(label555)
        Me.TabPage6.Controls.Add(label75)
        Me.TabPage6.Controls.Add(label74)
        Me.TabPage6.Controls.Add(label73)
        Me.TabPage6.Controls.Add(label72)
        Me.TabPage6.Controls.Add(label71)
        Me.TabPage6.Controls.Add(label66)
        Me.TabPage6.Controls.Add(label70)
        Me.TabPage6.Controls.Add(label69)
        Me.TabPage6.Controls.Add(label68)
        Me.TabPage6.Controls.Add(label67)
        Me.TabPage6.Controls.Add(Me.GroupBox2)
        Me.TabPage6.Controls.Add(Me.prendi)
        Me.TabPage6.Controls.Add(Me.paghi)
        Me.TabPage6.Controls.Add(Me.evidenziazioneofferta)
        Me.TabPage6.Controls.Add(Me.statusarticolo)
        Me.TabPage6.Controls.Add(Me.numeropromozione)
        Me.TabPage6.Controls.Add(Me.flagofferta)
        Me.TabPage6.Controls.Add(Me.contenutonetto)
        Me.TabPage6.Controls.Add(Me.umcontenuto)
        Me.TabPage6.Controls.Add(Me.reparto)
        Me.TabPage6.Controls.Add(Me.prezzofinepromozione)
        Me.TabPage6.Controls.Add(Me.prezzopromozione)
        Me.TabPage6.Controls.Add(Me.datafinepromozione)
        Me.TabPage6.Controls.Add(Me.datainiziopromozione)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(917, 556)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Promozioni"
        '
        'prezzointerosenzacard
        '
        Me.prezzointerosenzacard.AutoSize = True
        Me.prezzointerosenzacard.Location = New System.Drawing.Point(278, 161)
        Me.prezzointerosenzacard.Name = "prezzointerosenzacard"
        Me.prezzointerosenzacard.Size = New System.Drawing.Size(142, 17)
        Me.prezzointerosenzacard.TabIndex = 304
        Me.prezzointerosenzacard.Text = "Prezzo intero senza card"
        Me.prezzointerosenzacard.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rb_promozione3)
        Me.GroupBox2.Controls.Add(Me.rb_promozione2)
        Me.GroupBox2.Controls.Add(Me.rb_promozione1)
        Me.GroupBox2.Controls.Add(Me.rb_promozione0)
        Me.GroupBox2.Location = New System.Drawing.Point(21, 19)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(116, 113)
        Me.GroupBox2.TabIndex = 271
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Tipo promozione"
        '
        'rb_promozione3
        '
        Me.rb_promozione3.AutoSize = True
        Me.rb_promozione3.ForeColor = System.Drawing.Color.Purple
        Me.rb_promozione3.Location = New System.Drawing.Point(6, 88)
        Me.rb_promozione3.Name = "rb_promozione3"
        Me.rb_promozione3.Size = New System.Drawing.Size(89, 17)
        Me.rb_promozione3.TabIndex = 3
        Me.rb_promozione3.Tag = "2"
        Me.rb_promozione3.Text = "Promozione 3"
        Me.rb_promozione3.UseVisualStyleBackColor = True
        '
        'rb_promozione2
        '
        Me.rb_promozione2.AutoSize = True
        Me.rb_promozione2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rb_promozione2.Location = New System.Drawing.Point(6, 65)
        Me.rb_promozione2.Name = "rb_promozione2"
        Me.rb_promozione2.Size = New System.Drawing.Size(89, 17)
        Me.rb_promozione2.TabIndex = 2
        Me.rb_promozione2.Tag = "2"
        Me.rb_promozione2.Text = "Promozione 2"
        Me.rb_promozione2.UseVisualStyleBackColor = True
        '
        'rb_promozione1
        '
        Me.rb_promozione1.AutoSize = True
        Me.rb_promozione1.ForeColor = System.Drawing.Color.ForestGreen
        Me.rb_promozione1.Location = New System.Drawing.Point(6, 42)
        Me.rb_promozione1.Name = "rb_promozione1"
        Me.rb_promozione1.Size = New System.Drawing.Size(89, 17)
        Me.rb_promozione1.TabIndex = 1
        Me.rb_promozione1.Tag = "1"
        Me.rb_promozione1.Text = "Promozione 1"
        Me.rb_promozione1.UseVisualStyleBackColor = True
        '
        'rb_promozione0
        '
        Me.rb_promozione0.AutoSize = True
        Me.rb_promozione0.Checked = True
        Me.rb_promozione0.Location = New System.Drawing.Point(6, 19)
        Me.rb_promozione0.Name = "rb_promozione0"
        Me.rb_promozione0.Size = New System.Drawing.Size(89, 17)
        Me.rb_promozione0.TabIndex = 0
        Me.rb_promozione0.TabStop = True
        Me.rb_promozione0.Tag = "0"
        Me.rb_promozione0.Text = "Promozione 0"
        Me.rb_promozione0.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Button15)
        Me.TabPage7.Controls.Add(Me.grigliaricettedett)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(917, 556)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Distinta base"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(6, 320)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(64, 30)
        Me.Button15.TabIndex = 317
        Me.Button15.Text = "Edit"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'grigliaricettedett
        '
        Me.grigliaricettedett.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grigliaricettedett.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grigliaricettedett.Location = New System.Drawing.Point(6, 6)
        Me.grigliaricettedett.Name = "grigliaricettedett"
        Me.grigliaricettedett.Size = New System.Drawing.Size(905, 308)
        Me.grigliaricettedett.TabIndex = 162
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.GrigliaRicetteDi)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(917, 556)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Tag = ""
        Me.TabPage8.Text = "Componente di"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'GrigliaRicetteDi
        '
        Me.GrigliaRicetteDi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrigliaRicetteDi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrigliaRicetteDi.Location = New System.Drawing.Point(8, 6)
        Me.GrigliaRicetteDi.Name = "GrigliaRicetteDi"
        Me.GrigliaRicetteDi.Size = New System.Drawing.Size(905, 308)
        Me.GrigliaRicetteDi.TabIndex = 163
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.LightGray
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton6, Me.btn_salva, Me.btn_elimina, Me.ToolStripButton7, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton1, Me.ToolStripButton5, Me.Impegnatoda, Me.Ordinatoda, Me.ToolStripButton4, Me.Btn_stampa, Me.ToolStripButton9, Me.ToolStripButton8, Me.btn_chiudi})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(121, 582)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(118, 19)
        Me.ToolStripButton6.Text = "Salva e continua"
        '
        'btn_salva
        '
        Me.btn_salva.AutoSize = False
        Me.btn_salva.BackColor = System.Drawing.SystemColors.Control
        Me.btn_salva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn_salva.Image = CType(resources.GetObject("btn_salva.Image"), System.Drawing.Image)
        Me.btn_salva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(120, 30)
        Me.btn_salva.Tag = "0"
        Me.btn_salva.Text = "Salva (F9)"
        '
        'btn_elimina
        '
        Me.btn_elimina.AutoSize = False
        Me.btn_elimina.BackColor = System.Drawing.SystemColors.Control
        Me.btn_elimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn_elimina.Image = CType(resources.GetObject("btn_elimina.Image"), System.Drawing.Image)
        Me.btn_elimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_elimina.Name = "btn_elimina"
        Me.btn_elimina.Size = New System.Drawing.Size(118, 30)
        Me.btn_elimina.Text = "Elimina"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(118, 19)
        Me.ToolStripButton7.Text = "Copia in appunti"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.AutoSize = False
        Me.ToolStripButton2.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(118, 30)
        Me.ToolStripButton2.Text = "Ultimi scarichi"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.AutoSize = False
        Me.ToolStripButton3.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(118, 30)
        Me.ToolStripButton3.Text = "Ultimi movimenti"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AutoSize = False
        Me.ToolStripButton1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(118, 30)
        Me.ToolStripButton1.Text = "Ultimi carichi"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.AutoSize = False
        Me.ToolStripButton5.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(118, 30)
        Me.ToolStripButton5.Tag = "2"
        Me.ToolStripButton5.Text = "Fatturato a"
        '
        'Impegnatoda
        '
        Me.Impegnatoda.AutoSize = False
        Me.Impegnatoda.BackColor = System.Drawing.SystemColors.Control
        Me.Impegnatoda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Impegnatoda.Image = CType(resources.GetObject("Impegnatoda.Image"), System.Drawing.Image)
        Me.Impegnatoda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Impegnatoda.Name = "Impegnatoda"
        Me.Impegnatoda.Size = New System.Drawing.Size(118, 30)
        Me.Impegnatoda.Tag = "2"
        Me.Impegnatoda.Text = "Impegnato da"
        '
        'Ordinatoda
        '
        Me.Ordinatoda.AutoSize = False
        Me.Ordinatoda.BackColor = System.Drawing.SystemColors.Control
        Me.Ordinatoda.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Ordinatoda.Image = CType(resources.GetObject("Ordinatoda.Image"), System.Drawing.Image)
        Me.Ordinatoda.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Ordinatoda.Name = "Ordinatoda"
        Me.Ordinatoda.Size = New System.Drawing.Size(118, 30)
        Me.Ordinatoda.Tag = "1"
        Me.Ordinatoda.Text = "Ordinato a"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(118, 19)
        Me.ToolStripButton4.Text = "Duplica scheda"
        '
        'Btn_stampa
        '
        Me.Btn_stampa.AutoSize = False
        Me.Btn_stampa.BackColor = System.Drawing.SystemColors.Control
        Me.Btn_stampa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Btn_stampa.Image = CType(resources.GetObject("Btn_stampa.Image"), System.Drawing.Image)
        Me.Btn_stampa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Btn_stampa.Name = "Btn_stampa"
        Me.Btn_stampa.Size = New System.Drawing.Size(118, 30)
        Me.Btn_stampa.Text = "Stampa"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(118, 19)
        Me.ToolStripButton9.Text = "Da ordinare"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(118, 19)
        Me.ToolStripButton8.Text = "Incolla da appunti"
        '
        'btn_chiudi
        '
        Me.btn_chiudi.AutoSize = False
        Me.btn_chiudi.BackColor = System.Drawing.SystemColors.Control
        Me.btn_chiudi.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn_chiudi.Image = CType(resources.GetObject("btn_chiudi.Image"), System.Drawing.Image)
        Me.btn_chiudi.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(118, 30)
        Me.btn_chiudi.Text = "Chiudi"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'label46
        '
        label46.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label46.Location = New System.Drawing.Point(6, 368)
        label46.Name = "Label46"
        label46.Size = New System.Drawing.Size(156, 20)
        label46.TabIndex = 285
        label46.Text = "Link foto esterna"
        '
        'label92
        '
        label92.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label92.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label92.Location = New System.Drawing.Point(6, 391)
        label92.Name = "Label92"
        label92.Size = New System.Drawing.Size(156, 20)
        label92.TabIndex = 287
        label92.Text = "Link documento 1 PDF"
        '
        'label93
        '
        label93.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label93.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label93.Location = New System.Drawing.Point(6, 417)
        label93.Name = "Label93"
        label93.Size = New System.Drawing.Size(156, 20)
        label93.TabIndex = 289
        label93.Text = "Link documento 2 PDF"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(647, 368)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(32, 20)
        Me.Button16.TabIndex = 290
        Me.Button16.Text = "..."
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(647, 391)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(32, 20)
        Me.Button17.TabIndex = 291
        Me.Button17.Text = "..."
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(647, 417)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(32, 20)
        Me.Button18.TabIndex = 292
        Me.Button18.Text = "..."
        Me.Button18.UseVisualStyleBackColor = True
        '
        'DataUltimoInventario
        '
        Me.DataUltimoInventario.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.DataUltimoInventario.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.DataUltimoInventario.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.DataUltimoInventario.Location = New System.Drawing.Point(810, 240)
        Me.DataUltimoInventario.Name = "DataUltimoInventario"
        Me.DataUltimoInventario.Size = New System.Drawing.Size(73, 20)
        Me.DataUltimoInventario.TabIndex = 317
        Me.DataUltimoInventario.Tipo = Welvovik.TestoG.TipoDato.Data
        '
        'RicaricaFissa3
        '
        Me.RicaricaFissa3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.RicaricaFissa3.Location = New System.Drawing.Point(385, 164)
        Me.RicaricaFissa3.Name = "RicaricaFissa3"
        Me.RicaricaFissa3.Size = New System.Drawing.Size(36, 20)
        Me.RicaricaFissa3.TabIndex = 14
        Me.RicaricaFissa3.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'RicaricaFissa2
        '
        Me.RicaricaFissa2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.RicaricaFissa2.Location = New System.Drawing.Point(385, 142)
        Me.RicaricaFissa2.Name = "RicaricaFissa2"
        Me.RicaricaFissa2.Size = New System.Drawing.Size(36, 20)
        Me.RicaricaFissa2.TabIndex = 11
        Me.RicaricaFissa2.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'RicaricaFissa1
        '
        Me.RicaricaFissa1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.RicaricaFissa1.Location = New System.Drawing.Point(385, 121)
        Me.RicaricaFissa1.Name = "RicaricaFissa1"
        Me.RicaricaFissa1.Size = New System.Drawing.Size(36, 20)
        Me.RicaricaFissa1.TabIndex = 8
        Me.RicaricaFissa1.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'MisuraProfondita
        '
        Me.MisuraProfondita.Location = New System.Drawing.Point(508, 387)
        Me.MisuraProfondita.Name = "MisuraProfondita"
        Me.MisuraProfondita.Size = New System.Drawing.Size(61, 20)
        Me.MisuraProfondita.TabIndex = 310
        Me.MisuraProfondita.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MisuraProfondita.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'MisuraAltezza
        '
        Me.MisuraAltezza.Location = New System.Drawing.Point(423, 387)
        Me.MisuraAltezza.Name = "MisuraAltezza"
        Me.MisuraAltezza.Size = New System.Drawing.Size(61, 20)
        Me.MisuraAltezza.TabIndex = 309
        Me.MisuraAltezza.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MisuraAltezza.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'MisuraLarghezza
        '
        Me.MisuraLarghezza.Location = New System.Drawing.Point(337, 387)
        Me.MisuraLarghezza.Name = "MisuraLarghezza"
        Me.MisuraLarghezza.Size = New System.Drawing.Size(61, 20)
        Me.MisuraLarghezza.TabIndex = 307
        Me.MisuraLarghezza.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.MisuraLarghezza.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'Peso
        '
        Me.Peso.Location = New System.Drawing.Point(119, 387)
        Me.Peso.Name = "Peso"
        Me.Peso.Size = New System.Drawing.Size(98, 20)
        Me.Peso.TabIndex = 305
        Me.Peso.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Peso.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'costonetto
        '
        Me.costonetto.BackColor = System.Drawing.Color.Linen
        Me.costonetto.Location = New System.Drawing.Point(447, 99)
        Me.costonetto.Name = "costonetto"
        Me.costonetto.Size = New System.Drawing.Size(82, 20)
        Me.costonetto.TabIndex = 302
        Me.costonetto.Tipo = Welvovik.TestoG.TipoDato.ValutaCosto
        '
        'TipoCodiceBarre
        '
        Me.TipoCodiceBarre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TipoCodiceBarre.Location = New System.Drawing.Point(810, 8)
        Me.TipoCodiceBarre.Name = "TipoCodiceBarre"
        Me.TipoCodiceBarre.Size = New System.Drawing.Size(40, 20)
        Me.TipoCodiceBarre.TabIndex = 299
        Me.TipoCodiceBarre.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'codicearticoloimpostadiconsumo
        '
        Me.codicearticoloimpostadiconsumo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.codicearticoloimpostadiconsumo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.codicearticoloimpostadiconsumo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codicearticoloimpostadiconsumo.Location = New System.Drawing.Point(607, 363)
        Me.codicearticoloimpostadiconsumo.Name = "codicearticoloimpostadiconsumo"
        Me.codicearticoloimpostadiconsumo.Size = New System.Drawing.Size(73, 20)
        Me.codicearticoloimpostadiconsumo.TabIndex = 297
        Me.codicearticoloimpostadiconsumo.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'quantitaperimpostadiconsumo
        '
        Me.quantitaperimpostadiconsumo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.quantitaperimpostadiconsumo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.quantitaperimpostadiconsumo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.quantitaperimpostadiconsumo.Location = New System.Drawing.Point(404, 363)
        Me.quantitaperimpostadiconsumo.Name = "quantitaperimpostadiconsumo"
        Me.quantitaperimpostadiconsumo.Size = New System.Drawing.Size(52, 20)
        Me.quantitaperimpostadiconsumo.TabIndex = 295
        Me.quantitaperimpostadiconsumo.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'scortamassima
        '
        Me.scortamassima.Location = New System.Drawing.Point(119, 363)
        Me.scortamassima.Name = "scortamassima"
        Me.scortamassima.Size = New System.Drawing.Size(98, 20)
        Me.scortamassima.TabIndex = 293
        Me.scortamassima.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.scortamassima.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'datamodificaprezzo
        '
        Me.datamodificaprezzo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.datamodificaprezzo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.datamodificaprezzo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.datamodificaprezzo.Location = New System.Drawing.Point(810, 263)
        Me.datamodificaprezzo.Name = "datamodificaprezzo"
        Me.datamodificaprezzo.Size = New System.Drawing.Size(73, 20)
        Me.datamodificaprezzo.TabIndex = 290
        Me.datamodificaprezzo.Tipo = Welvovik.TestoG.TipoDato.Data
        '
        'codiceivaCarico
        '
        Me.codiceivaCarico.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codiceivaCarico.Location = New System.Drawing.Point(556, 59)
        Me.codiceivaCarico.Name = "codiceivaCarico"
        Me.codiceivaCarico.Size = New System.Drawing.Size(45, 20)
        Me.codiceivaCarico.TabIndex = 5
        Me.codiceivaCarico.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'prezzointero
        '
        Me.prezzointero.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prezzointero.Location = New System.Drawing.Point(795, 162)
        Me.prezzointero.Name = "prezzointero"
        Me.prezzointero.Size = New System.Drawing.Size(76, 20)
        Me.prezzointero.TabIndex = 262
        Me.prezzointero.TabStop = False
        Me.prezzointero.Tipo = Welvovik.TestoG.TipoDato.Valuta
        '
        'prezzofidelity
        '
        Me.prezzofidelity.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prezzofidelity.Location = New System.Drawing.Point(795, 139)
        Me.prezzofidelity.Name = "prezzofidelity"
        Me.prezzofidelity.Size = New System.Drawing.Size(75, 20)
        Me.prezzofidelity.TabIndex = 260
        Me.prezzofidelity.TabStop = False
        Me.prezzofidelity.Tipo = Welvovik.TestoG.TipoDato.Valuta
        '
        'ultimadtac
        '
        Me.ultimadtac.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ultimadtac.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.ultimadtac.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ultimadtac.Location = New System.Drawing.Point(810, 287)
        Me.ultimadtac.Name = "ultimadtac"
        Me.ultimadtac.Size = New System.Drawing.Size(73, 20)
        Me.ultimadtac.TabIndex = 257
        Me.ultimadtac.Tipo = Welvovik.TestoG.TipoDato.Data
        '
        'CodArtFornitore
        '
        Me.CodArtFornitore.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CodArtFornitore.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.CodArtFornitore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CodArtFornitore.Location = New System.Drawing.Point(684, 338)
        Me.CodArtFornitore.Name = "CodArtFornitore"
        Me.CodArtFornitore.Size = New System.Drawing.Size(199, 20)
        Me.CodArtFornitore.TabIndex = 38
        Me.CodArtFornitore.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'descrizioneb
        '
        Me.descrizioneb.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.descrizioneb.Location = New System.Drawing.Point(777, 36)
        Me.descrizioneb.Name = "descrizioneb"
        Me.descrizioneb.Size = New System.Drawing.Size(134, 20)
        Me.descrizioneb.TabIndex = 3
        Me.descrizioneb.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'numeroregistrazione
        '
        Me.numeroregistrazione.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.numeroregistrazione.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.numeroregistrazione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.numeroregistrazione.Location = New System.Drawing.Point(683, 313)
        Me.numeroregistrazione.Name = "numeroregistrazione"
        Me.numeroregistrazione.Size = New System.Drawing.Size(200, 20)
        Me.numeroregistrazione.TabIndex = 37
        Me.numeroregistrazione.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'prezzoquantita3
        '
        Me.prezzoquantita3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prezzoquantita3.Location = New System.Drawing.Point(628, 165)
        Me.prezzoquantita3.Name = "prezzoquantita3"
        Me.prezzoquantita3.Size = New System.Drawing.Size(52, 20)
        Me.prezzoquantita3.TabIndex = 18
        Me.prezzoquantita3.TabStop = False
        Me.prezzoquantita3.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'prezzoquantita2
        '
        Me.prezzoquantita2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prezzoquantita2.Location = New System.Drawing.Point(628, 140)
        Me.prezzoquantita2.Name = "prezzoquantita2"
        Me.prezzoquantita2.Size = New System.Drawing.Size(52, 20)
        Me.prezzoquantita2.TabIndex = 14
        Me.prezzoquantita2.TabStop = False
        Me.prezzoquantita2.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'prezzoquantita1
        '
        Me.prezzoquantita1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prezzoquantita1.Location = New System.Drawing.Point(628, 119)
        Me.prezzoquantita1.Name = "prezzoquantita1"
        Me.prezzoquantita1.Size = New System.Drawing.Size(48, 20)
        Me.prezzoquantita1.TabIndex = 10
        Me.prezzoquantita1.Tipo = Welvovik.TestoG.TipoDato.Carattere
        Me.prezzoquantita1.Visible = False
        '
        'Stagione
        '
        Me.Stagione.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Stagione.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.Stagione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Stagione.Location = New System.Drawing.Point(482, 238)
        Me.Stagione.Name = "Stagione"
        Me.Stagione.Size = New System.Drawing.Size(185, 20)
        Me.Stagione.TabIndex = 32
        Me.Stagione.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'conver12
        '
        Me.conver12.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.conver12.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.conver12.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.conver12.Location = New System.Drawing.Point(610, 284)
        Me.conver12.Name = "conver12"
        Me.conver12.Size = New System.Drawing.Size(52, 20)
        Me.conver12.TabIndex = 36
        Me.conver12.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'um2
        '
        Me.um2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.um2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.um2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.um2.Location = New System.Drawing.Point(423, 284)
        Me.um2.MaxLength = 2
        Me.um2.Name = "um2"
        Me.um2.Size = New System.Drawing.Size(52, 20)
        Me.um2.TabIndex = 34
        Me.um2.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'Esistenza3
        '
        Me.Esistenza3.Location = New System.Drawing.Point(280, 259)
        Me.Esistenza3.Name = "Esistenza3"
        Me.Esistenza3.Size = New System.Drawing.Size(76, 20)
        Me.Esistenza3.TabIndex = 27
        Me.Esistenza3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Esistenza3.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'sconto4
        '
        Me.sconto4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.sconto4.Location = New System.Drawing.Point(510, 187)
        Me.sconto4.Name = "sconto4"
        Me.sconto4.Size = New System.Drawing.Size(52, 20)
        Me.sconto4.TabIndex = 23
        Me.sconto4.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'sconto3
        '
        Me.sconto3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.sconto3.Location = New System.Drawing.Point(452, 187)
        Me.sconto3.Name = "sconto3"
        Me.sconto3.Size = New System.Drawing.Size(52, 20)
        Me.sconto3.TabIndex = 22
        Me.sconto3.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'ScortaMinima
        '
        Me.ScortaMinima.Location = New System.Drawing.Point(117, 284)
        Me.ScortaMinima.Name = "ScortaMinima"
        Me.ScortaMinima.Size = New System.Drawing.Size(75, 20)
        Me.ScortaMinima.TabIndex = 28
        Me.ScortaMinima.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ScortaMinima.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'confezione
        '
        Me.confezione.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.confezione.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.confezione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.confezione.Location = New System.Drawing.Point(610, 263)
        Me.confezione.Name = "confezione"
        Me.confezione.Size = New System.Drawing.Size(52, 20)
        Me.confezione.TabIndex = 35
        Me.confezione.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'sconto2
        '
        Me.sconto2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.sconto2.Location = New System.Drawing.Point(393, 187)
        Me.sconto2.Name = "sconto2"
        Me.sconto2.Size = New System.Drawing.Size(52, 20)
        Me.sconto2.TabIndex = 21
        Me.sconto2.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'sconto1
        '
        Me.sconto1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.sconto1.Location = New System.Drawing.Point(335, 187)
        Me.sconto1.Name = "sconto1"
        Me.sconto1.Size = New System.Drawing.Size(52, 20)
        Me.sconto1.TabIndex = 20
        Me.sconto1.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'PrezzoListino
        '
        Me.PrezzoListino.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.PrezzoListino.Location = New System.Drawing.Point(117, 188)
        Me.PrezzoListino.Name = "PrezzoListino"
        Me.PrezzoListino.Size = New System.Drawing.Size(100, 20)
        Me.PrezzoListino.TabIndex = 19
        Me.PrezzoListino.Tipo = Welvovik.TestoG.TipoDato.Valuta
        '
        'prezzo3q
        '
        Me.prezzo3q.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prezzo3q.Location = New System.Drawing.Point(537, 164)
        Me.prezzo3q.Name = "prezzo3q"
        Me.prezzo3q.Size = New System.Drawing.Size(85, 20)
        Me.prezzo3q.TabIndex = 15
        Me.prezzo3q.Tipo = Welvovik.TestoG.TipoDato.Valuta
        '
        'prezzo2q
        '
        Me.prezzo2q.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prezzo2q.Location = New System.Drawing.Point(537, 142)
        Me.prezzo2q.Name = "prezzo2q"
        Me.prezzo2q.Size = New System.Drawing.Size(85, 20)
        Me.prezzo2q.TabIndex = 12
        Me.prezzo2q.Tipo = Welvovik.TestoG.TipoDato.Valuta
        '
        'Prezzo1q
        '
        Me.Prezzo1q.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Prezzo1q.Location = New System.Drawing.Point(537, 121)
        Me.Prezzo1q.Name = "Prezzo1q"
        Me.Prezzo1q.Size = New System.Drawing.Size(85, 20)
        Me.Prezzo1q.TabIndex = 9
        Me.Prezzo1q.Tipo = Welvovik.TestoG.TipoDato.Valuta
        '
        'categoria
        '
        Me.categoria.BackColor = System.Drawing.Color.White
        Me.categoria.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.categoria.Location = New System.Drawing.Point(117, 340)
        Me.categoria.MaxLength = 100
        Me.categoria.Name = "categoria"
        Me.categoria.Size = New System.Drawing.Size(212, 20)
        Me.categoria.TabIndex = 30
        Me.categoria.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'UM1
        '
        Me.UM1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.UM1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.UM1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.UM1.Location = New System.Drawing.Point(423, 261)
        Me.UM1.MaxLength = 2
        Me.UM1.Name = "UM1"
        Me.UM1.Size = New System.Drawing.Size(52, 20)
        Me.UM1.TabIndex = 33
        Me.UM1.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'Marca
        '
        Me.Marca.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Marca.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.Marca.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Marca.Location = New System.Drawing.Point(482, 214)
        Me.Marca.Name = "Marca"
        Me.Marca.Size = New System.Drawing.Size(185, 20)
        Me.Marca.TabIndex = 31
        Me.Marca.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'CodFornitore
        '
        Me.CodFornitore.BackColor = System.Drawing.Color.White
        Me.CodFornitore.Location = New System.Drawing.Point(117, 316)
        Me.CodFornitore.Name = "CodFornitore"
        Me.CodFornitore.Size = New System.Drawing.Size(100, 20)
        Me.CodFornitore.TabIndex = 29
        Me.CodFornitore.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'Esistenza2
        '
        Me.Esistenza2.Location = New System.Drawing.Point(198, 259)
        Me.Esistenza2.Name = "Esistenza2"
        Me.Esistenza2.Size = New System.Drawing.Size(76, 20)
        Me.Esistenza2.TabIndex = 26
        Me.Esistenza2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Esistenza2.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'Codice
        '
        Me.Codice.BackColor = System.Drawing.Color.White
        Me.Codice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Codice.Location = New System.Drawing.Point(117, 13)
        Me.Codice.MaxLength = 20
        Me.Codice.Name = "Codice"
        Me.Codice.Size = New System.Drawing.Size(144, 20)
        Me.Codice.TabIndex = 0
        Me.Codice.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'Descrizione
        '
        Me.Descrizione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Descrizione.Location = New System.Drawing.Point(117, 36)
        Me.Descrizione.Name = "Descrizione"
        Me.Descrizione.Size = New System.Drawing.Size(654, 20)
        Me.Descrizione.TabIndex = 2
        Me.Descrizione.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'Esistenza1
        '
        Me.Esistenza1.Location = New System.Drawing.Point(117, 259)
        Me.Esistenza1.Name = "Esistenza1"
        Me.Esistenza1.Size = New System.Drawing.Size(75, 20)
        Me.Esistenza1.TabIndex = 25
        Me.Esistenza1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Esistenza1.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'CodiceBarre
        '
        Me.CodiceBarre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CodiceBarre.Location = New System.Drawing.Point(350, 13)
        Me.CodiceBarre.Name = "CodiceBarre"
        Me.CodiceBarre.Size = New System.Drawing.Size(184, 20)
        Me.CodiceBarre.TabIndex = 1
        Me.CodiceBarre.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'codiceIva
        '
        Me.codiceIva.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codiceIva.Location = New System.Drawing.Point(117, 59)
        Me.codiceIva.Name = "codiceIva"
        Me.codiceIva.Size = New System.Drawing.Size(45, 20)
        Me.codiceIva.TabIndex = 4
        Me.codiceIva.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'Scaffale
        '
        Me.Scaffale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Scaffale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.Scaffale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Scaffale.Location = New System.Drawing.Point(117, 214)
        Me.Scaffale.Name = "Scaffale"
        Me.Scaffale.Size = New System.Drawing.Size(239, 20)
        Me.Scaffale.TabIndex = 24
        Me.Scaffale.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'Prezzo3
        '
        Me.Prezzo3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Prezzo3.Location = New System.Drawing.Point(117, 165)
        Me.Prezzo3.Name = "Prezzo3"
        Me.Prezzo3.Size = New System.Drawing.Size(100, 20)
        Me.Prezzo3.TabIndex = 13
        Me.Prezzo3.Tipo = Welvovik.TestoG.TipoDato.Valuta
        '
        'Costo
        '
        Me.Costo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Costo.Location = New System.Drawing.Point(117, 81)
        Me.Costo.Name = "Costo"
        Me.Costo.Size = New System.Drawing.Size(100, 20)
        Me.Costo.TabIndex = 5
        Me.Costo.Tipo = Welvovik.TestoG.TipoDato.ValutaCosto
        '
        'Prezzo2
        '
        Me.Prezzo2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Prezzo2.Location = New System.Drawing.Point(117, 142)
        Me.Prezzo2.Name = "Prezzo2"
        Me.Prezzo2.Size = New System.Drawing.Size(100, 20)
        Me.Prezzo2.TabIndex = 10
        Me.Prezzo2.Tipo = Welvovik.TestoG.TipoDato.Valuta
        '
        'Ric1
        '
        Me.Ric1.BackColor = System.Drawing.Color.PeachPuff
        Me.Ric1.Location = New System.Drawing.Point(311, 121)
        Me.Ric1.Name = "Ric1"
        Me.Ric1.Size = New System.Drawing.Size(68, 20)
        Me.Ric1.TabIndex = 8
        Me.Ric1.TabStop = False
        Me.Ric1.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'Prezzo1
        '
        Me.Prezzo1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Prezzo1.Location = New System.Drawing.Point(117, 121)
        Me.Prezzo1.Name = "Prezzo1"
        Me.Prezzo1.Size = New System.Drawing.Size(100, 20)
        Me.Prezzo1.TabIndex = 7
        Me.Prezzo1.Tipo = Welvovik.TestoG.TipoDato.Valuta
        '
        'Ric2
        '
        Me.Ric2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Ric2.Location = New System.Drawing.Point(311, 142)
        Me.Ric2.Name = "Ric2"
        Me.Ric2.Size = New System.Drawing.Size(68, 20)
        Me.Ric2.TabIndex = 12
        Me.Ric2.TabStop = False
        Me.Ric2.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'costoivaInclusa
        '
        Me.costoivaInclusa.BackColor = System.Drawing.Color.Linen
        Me.costoivaInclusa.Location = New System.Drawing.Point(311, 81)
        Me.costoivaInclusa.Name = "costoivaInclusa"
        Me.costoivaInclusa.Size = New System.Drawing.Size(100, 20)
        Me.costoivaInclusa.TabIndex = 6
        Me.costoivaInclusa.Tipo = Welvovik.TestoG.TipoDato.ValutaCosto
        '
        'Ric3
        '
        Me.Ric3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Ric3.Location = New System.Drawing.Point(311, 164)
        Me.Ric3.Name = "Ric3"
        Me.Ric3.Size = New System.Drawing.Size(68, 20)
        Me.Ric3.TabIndex = 16
        Me.Ric3.TabStop = False
        Me.Ric3.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'UltimoAggiornamento3
        '
        Me.UltimoAggiornamento3.Location = New System.Drawing.Point(311, 61)
        Me.UltimoAggiornamento3.Name = "UltimoAggiornamento3"
        Me.UltimoAggiornamento3.Size = New System.Drawing.Size(78, 20)
        Me.UltimoAggiornamento3.TabIndex = 333
        Me.UltimoAggiornamento3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UltimoAggiornamento3.Tipo = Welvovik.TestoG.TipoDato.Data
        '
        'UltimoAggiornamento2
        '
        Me.UltimoAggiornamento2.Location = New System.Drawing.Point(234, 61)
        Me.UltimoAggiornamento2.Name = "UltimoAggiornamento2"
        Me.UltimoAggiornamento2.Size = New System.Drawing.Size(73, 20)
        Me.UltimoAggiornamento2.TabIndex = 332
        Me.UltimoAggiornamento2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UltimoAggiornamento2.Tipo = Welvovik.TestoG.TipoDato.Data
        '
        'ScortaMedia
        '
        Me.ScortaMedia.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ScortaMedia.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ScortaMedia.Location = New System.Drawing.Point(326, 20)
        Me.ScortaMedia.Name = "ScortaMedia"
        Me.ScortaMedia.ReadOnly = True
        Me.ScortaMedia.Size = New System.Drawing.Size(70, 20)
        Me.ScortaMedia.TabIndex = 267
        Me.ScortaMedia.Tipo = Welvovik.TestoG.TipoDato.Valuta3
        '
        'IndiceDiDurata
        '
        Me.IndiceDiDurata.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.IndiceDiDurata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.IndiceDiDurata.Location = New System.Drawing.Point(326, 64)
        Me.IndiceDiDurata.Name = "IndiceDiDurata"
        Me.IndiceDiDurata.ReadOnly = True
        Me.IndiceDiDurata.Size = New System.Drawing.Size(70, 20)
        Me.IndiceDiDurata.TabIndex = 265
        Me.IndiceDiDurata.Tipo = Welvovik.TestoG.TipoDato.Valuta3
        '
        'IndiceDiRotazione
        '
        Me.IndiceDiRotazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.IndiceDiRotazione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.IndiceDiRotazione.Location = New System.Drawing.Point(326, 42)
        Me.IndiceDiRotazione.Name = "IndiceDiRotazione"
        Me.IndiceDiRotazione.ReadOnly = True
        Me.IndiceDiRotazione.Size = New System.Drawing.Size(70, 20)
        Me.IndiceDiRotazione.TabIndex = 263
        Me.IndiceDiRotazione.Tipo = Welvovik.TestoG.TipoDato.Valuta3
        '
        'CostoMedioAttuale
        '
        Me.CostoMedioAttuale.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CostoMedioAttuale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CostoMedioAttuale.Location = New System.Drawing.Point(128, 63)
        Me.CostoMedioAttuale.Name = "CostoMedioAttuale"
        Me.CostoMedioAttuale.ReadOnly = True
        Me.CostoMedioAttuale.Size = New System.Drawing.Size(70, 20)
        Me.CostoMedioAttuale.TabIndex = 261
        Me.CostoMedioAttuale.Tipo = Welvovik.TestoG.TipoDato.Valuta3
        '
        'QScaricate
        '
        Me.QScaricate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.QScaricate.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.QScaricate.Location = New System.Drawing.Point(128, 42)
        Me.QScaricate.Name = "QScaricate"
        Me.QScaricate.ReadOnly = True
        Me.QScaricate.Size = New System.Drawing.Size(70, 20)
        Me.QScaricate.TabIndex = 259
        Me.QScaricate.Tipo = Welvovik.TestoG.TipoDato.Valuta3
        '
        'QCaricate
        '
        Me.QCaricate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.QCaricate.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.QCaricate.Location = New System.Drawing.Point(128, 19)
        Me.QCaricate.Name = "QCaricate"
        Me.QCaricate.ReadOnly = True
        Me.QCaricate.Size = New System.Drawing.Size(70, 20)
        Me.QCaricate.TabIndex = 257
        Me.QCaricate.Tipo = Welvovik.TestoG.TipoDato.Valuta3
        '
        'UltimoAggiornamento1
        '
        Me.UltimoAggiornamento1.Location = New System.Drawing.Point(141, 61)
        Me.UltimoAggiornamento1.Name = "UltimoAggiornamento1"
        Me.UltimoAggiornamento1.Size = New System.Drawing.Size(87, 20)
        Me.UltimoAggiornamento1.TabIndex = 330
        Me.UltimoAggiornamento1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.UltimoAggiornamento1.Tipo = Welvovik.TestoG.TipoDato.Data
        '
        'LeadTime
        '
        Me.LeadTime.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.LeadTime.Location = New System.Drawing.Point(311, 106)
        Me.LeadTime.Name = "LeadTime"
        Me.LeadTime.Size = New System.Drawing.Size(78, 20)
        Me.LeadTime.TabIndex = 328
        Me.LeadTime.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'ScortaMinima3
        '
        Me.ScortaMinima3.Location = New System.Drawing.Point(311, 39)
        Me.ScortaMinima3.Name = "ScortaMinima3"
        Me.ScortaMinima3.Size = New System.Drawing.Size(78, 20)
        Me.ScortaMinima3.TabIndex = 327
        Me.ScortaMinima3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ScortaMinima3.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'ScortaMinima2
        '
        Me.ScortaMinima2.Location = New System.Drawing.Point(234, 39)
        Me.ScortaMinima2.Name = "ScortaMinima2"
        Me.ScortaMinima2.Size = New System.Drawing.Size(73, 20)
        Me.ScortaMinima2.TabIndex = 326
        Me.ScortaMinima2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ScortaMinima2.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'ScortaMinima1
        '
        Me.ScortaMinima1.Location = New System.Drawing.Point(141, 39)
        Me.ScortaMinima1.Name = "ScortaMinima1"
        Me.ScortaMinima1.Size = New System.Drawing.Size(87, 20)
        Me.ScortaMinima1.TabIndex = 324
        Me.ScortaMinima1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ScortaMinima1.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'idprodottoprestashop
        '
        Me.idprodottoprestashop.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.idprodottoprestashop.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.idprodottoprestashop.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idprodottoprestashop.Location = New System.Drawing.Point(693, 194)
        Me.idprodottoprestashop.Name = "idprodottoprestashop"
        Me.idprodottoprestashop.Size = New System.Drawing.Size(81, 20)
        Me.idprodottoprestashop.TabIndex = 278
        Me.idprodottoprestashop.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'Provvigioneperc
        '
        Me.Provvigioneperc.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Provvigioneperc.Location = New System.Drawing.Point(304, 191)
        Me.Provvigioneperc.Name = "Provvigioneperc"
        Me.Provvigioneperc.Size = New System.Drawing.Size(76, 20)
        Me.Provvigioneperc.TabIndex = 275
        Me.Provvigioneperc.Tipo = Welvovik.TestoG.TipoDato.Valuta3
        '
        'tipopromozione
        '
        Me.tipopromozione.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.tipopromozione.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.tipopromozione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tipopromozione.Location = New System.Drawing.Point(294, 401)
        Me.tipopromozione.Name = "tipopromozione"
        Me.tipopromozione.Size = New System.Drawing.Size(52, 20)
        Me.tipopromozione.TabIndex = 273
        Me.tipopromozione.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'provvigione
        '
        Me.provvigione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.provvigione.Location = New System.Drawing.Point(141, 193)
        Me.provvigione.Name = "provvigione"
        Me.provvigione.Size = New System.Drawing.Size(87, 20)
        Me.provvigione.TabIndex = 267
        Me.provvigione.Tipo = Welvovik.TestoG.TipoDato.Valuta3
        '
        'CostomedioIniziale
        '
        Me.CostomedioIniziale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CostomedioIniziale.Location = New System.Drawing.Point(141, 127)
        Me.CostomedioIniziale.Name = "CostomedioIniziale"
        Me.CostomedioIniziale.Size = New System.Drawing.Size(87, 20)
        Me.CostomedioIniziale.TabIndex = 5
        Me.CostomedioIniziale.Tipo = Welvovik.TestoG.TipoDato.Valuta3
        '
        'datagiacenzainiziale
        '
        Me.datagiacenzainiziale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.datagiacenzainiziale.Location = New System.Drawing.Point(141, 105)
        Me.datagiacenzainiziale.Name = "datagiacenzainiziale"
        Me.datagiacenzainiziale.Size = New System.Drawing.Size(87, 20)
        Me.datagiacenzainiziale.TabIndex = 4
        Me.datagiacenzainiziale.Tipo = Welvovik.TestoG.TipoDato.Data
        '
        'giacenzainiziale3
        '
        Me.giacenzainiziale3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.giacenzainiziale3.Location = New System.Drawing.Point(311, 83)
        Me.giacenzainiziale3.Name = "giacenzainiziale3"
        Me.giacenzainiziale3.Size = New System.Drawing.Size(78, 20)
        Me.giacenzainiziale3.TabIndex = 2
        Me.giacenzainiziale3.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'giacenzainiziale2
        '
        Me.giacenzainiziale2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.giacenzainiziale2.Location = New System.Drawing.Point(234, 83)
        Me.giacenzainiziale2.Name = "giacenzainiziale2"
        Me.giacenzainiziale2.Size = New System.Drawing.Size(73, 20)
        Me.giacenzainiziale2.TabIndex = 1
        Me.giacenzainiziale2.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'spesetrasporto
        '
        Me.spesetrasporto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.spesetrasporto.Location = New System.Drawing.Point(141, 150)
        Me.spesetrasporto.Name = "spesetrasporto"
        Me.spesetrasporto.Size = New System.Drawing.Size(87, 20)
        Me.spesetrasporto.TabIndex = 3
        Me.spesetrasporto.Tipo = Welvovik.TestoG.TipoDato.Valuta3
        '
        'giacenzainiziale1
        '
        Me.giacenzainiziale1.BackColor = System.Drawing.Color.White
        Me.giacenzainiziale1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.giacenzainiziale1.Location = New System.Drawing.Point(141, 83)
        Me.giacenzainiziale1.Name = "giacenzainiziale1"
        Me.giacenzainiziale1.Size = New System.Drawing.Size(87, 20)
        Me.giacenzainiziale1.TabIndex = 0
        Me.giacenzainiziale1.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'barcodeagg
        '
        Me.barcodeagg.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.barcodeagg.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.barcodeagg.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.barcodeagg.Location = New System.Drawing.Point(180, 289)
        Me.barcodeagg.Name = "barcodeagg"
        Me.barcodeagg.Size = New System.Drawing.Size(168, 20)
        Me.barcodeagg.TabIndex = 251
        Me.barcodeagg.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'grigliacassacolore
        '
        Me.grigliacassacolore.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.grigliacassacolore.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.grigliacassacolore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.grigliacassacolore.Location = New System.Drawing.Point(693, 219)
        Me.grigliacassacolore.Name = "grigliacassacolore"
        Me.grigliacassacolore.Size = New System.Drawing.Size(81, 20)
        Me.grigliacassacolore.TabIndex = 240
        Me.grigliacassacolore.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'grigliacassatesto
        '
        Me.grigliacassatesto.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.grigliacassatesto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.grigliacassatesto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.grigliacassatesto.Location = New System.Drawing.Point(393, 219)
        Me.grigliacassatesto.Name = "grigliacassatesto"
        Me.grigliacassatesto.Size = New System.Drawing.Size(159, 20)
        Me.grigliacassatesto.TabIndex = 9
        Me.grigliacassatesto.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'grigliacassacategoria
        '
        Me.grigliacassacategoria.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.grigliacassacategoria.Location = New System.Drawing.Point(280, 219)
        Me.grigliacassacategoria.Name = "grigliacassacategoria"
        Me.grigliacassacategoria.Size = New System.Drawing.Size(52, 20)
        Me.grigliacassacategoria.TabIndex = 8
        Me.grigliacassacategoria.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'Grigliacassa
        '
        Me.Grigliacassa.Location = New System.Drawing.Point(141, 219)
        Me.Grigliacassa.Name = "Grigliacassa"
        Me.Grigliacassa.Size = New System.Drawing.Size(78, 20)
        Me.Grigliacassa.TabIndex = 7
        Me.Grigliacassa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Grigliacassa.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'specificapfu
        '
        Me.specificapfu.BackColor = System.Drawing.Color.White
        Me.specificapfu.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.specificapfu.Location = New System.Drawing.Point(446, 34)
        Me.specificapfu.Name = "specificapfu"
        Me.specificapfu.Size = New System.Drawing.Size(177, 20)
        Me.specificapfu.TabIndex = 2
        Me.specificapfu.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'prezzopfudacodice
        '
        Me.prezzopfudacodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.prezzopfudacodice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prezzopfudacodice.Location = New System.Drawing.Point(260, 35)
        Me.prezzopfudacodice.Name = "prezzopfudacodice"
        Me.prezzopfudacodice.ReadOnly = True
        Me.prezzopfudacodice.Size = New System.Drawing.Size(86, 20)
        Me.prezzopfudacodice.TabIndex = 266
        Me.prezzopfudacodice.Tipo = Welvovik.TestoG.TipoDato.Valuta3
        '
        'tipopneumatico
        '
        Me.tipopneumatico.BackColor = System.Drawing.Color.White
        Me.tipopneumatico.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tipopneumatico.Location = New System.Drawing.Point(168, 80)
        Me.tipopneumatico.Name = "tipopneumatico"
        Me.tipopneumatico.Size = New System.Drawing.Size(506, 20)
        Me.tipopneumatico.TabIndex = 6
        Me.tipopneumatico.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'dimensionepneumaticor
        '
        Me.dimensionepneumaticor.BackColor = System.Drawing.Color.White
        Me.dimensionepneumaticor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dimensionepneumaticor.Location = New System.Drawing.Point(391, 55)
        Me.dimensionepneumaticor.Name = "dimensionepneumaticor"
        Me.dimensionepneumaticor.Size = New System.Drawing.Size(86, 20)
        Me.dimensionepneumaticor.TabIndex = 5
        Me.dimensionepneumaticor.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'dimensionepneumatico2
        '
        Me.dimensionepneumatico2.BackColor = System.Drawing.Color.White
        Me.dimensionepneumatico2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dimensionepneumatico2.Location = New System.Drawing.Point(278, 57)
        Me.dimensionepneumatico2.Name = "dimensionepneumatico2"
        Me.dimensionepneumatico2.Size = New System.Drawing.Size(86, 20)
        Me.dimensionepneumatico2.TabIndex = 4
        Me.dimensionepneumatico2.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'dimensionepneumatico1
        '
        Me.dimensionepneumatico1.BackColor = System.Drawing.Color.White
        Me.dimensionepneumatico1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dimensionepneumatico1.Location = New System.Drawing.Point(168, 57)
        Me.dimensionepneumatico1.Name = "dimensionepneumatico1"
        Me.dimensionepneumatico1.Size = New System.Drawing.Size(86, 20)
        Me.dimensionepneumatico1.TabIndex = 3
        Me.dimensionepneumatico1.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'PFUValore
        '
        Me.PFUValore.BackColor = System.Drawing.Color.White
        Me.PFUValore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.PFUValore.Location = New System.Drawing.Point(168, 34)
        Me.PFUValore.Name = "PFUValore"
        Me.PFUValore.Size = New System.Drawing.Size(86, 20)
        Me.PFUValore.TabIndex = 1
        Me.PFUValore.Tipo = Welvovik.TestoG.TipoDato.Valuta3
        '
        'etic_rumore
        '
        Me.etic_rumore.BackColor = System.Drawing.Color.White
        Me.etic_rumore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.etic_rumore.Location = New System.Drawing.Point(168, 182)
        Me.etic_rumore.Name = "etic_rumore"
        Me.etic_rumore.Size = New System.Drawing.Size(86, 20)
        Me.etic_rumore.TabIndex = 10
        Me.etic_rumore.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'etic_ad_bagnato
        '
        Me.etic_ad_bagnato.BackColor = System.Drawing.Color.White
        Me.etic_ad_bagnato.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.etic_ad_bagnato.Location = New System.Drawing.Point(168, 156)
        Me.etic_ad_bagnato.Name = "etic_ad_bagnato"
        Me.etic_ad_bagnato.Size = New System.Drawing.Size(86, 20)
        Me.etic_ad_bagnato.TabIndex = 9
        Me.etic_ad_bagnato.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'etic_co_carburante
        '
        Me.etic_co_carburante.BackColor = System.Drawing.Color.White
        Me.etic_co_carburante.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.etic_co_carburante.Location = New System.Drawing.Point(168, 130)
        Me.etic_co_carburante.Name = "etic_co_carburante"
        Me.etic_co_carburante.Size = New System.Drawing.Size(86, 20)
        Me.etic_co_carburante.TabIndex = 8
        Me.etic_co_carburante.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'pfu
        '
        Me.pfu.BackColor = System.Drawing.Color.White
        Me.pfu.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.pfu.Location = New System.Drawing.Point(168, 10)
        Me.pfu.Name = "pfu"
        Me.pfu.Size = New System.Drawing.Size(86, 20)
        Me.pfu.TabIndex = 0
        Me.pfu.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'LinkDocumento2PDF
        '
        Me.LinkDocumento2PDF.BackColor = System.Drawing.Color.White
        Me.LinkDocumento2PDF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.LinkDocumento2PDF.Location = New System.Drawing.Point(168, 417)
        Me.LinkDocumento2PDF.Name = "LinkDocumento2PDF"
        Me.LinkDocumento2PDF.Size = New System.Drawing.Size(473, 20)
        Me.LinkDocumento2PDF.TabIndex = 288
        Me.LinkDocumento2PDF.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'LinkDocumento1PDF
        '
        Me.LinkDocumento1PDF.BackColor = System.Drawing.Color.White
        Me.LinkDocumento1PDF.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.LinkDocumento1PDF.Location = New System.Drawing.Point(168, 391)
        Me.LinkDocumento1PDF.Name = "LinkDocumento1PDF"
        Me.LinkDocumento1PDF.Size = New System.Drawing.Size(473, 20)
        Me.LinkDocumento1PDF.TabIndex = 286
        Me.LinkDocumento1PDF.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'LinkFotoEsterna
        '
        Me.LinkFotoEsterna.BackColor = System.Drawing.Color.White
        Me.LinkFotoEsterna.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.LinkFotoEsterna.Location = New System.Drawing.Point(168, 368)
        Me.LinkFotoEsterna.Name = "LinkFotoEsterna"
        Me.LinkFotoEsterna.Size = New System.Drawing.Size(473, 20)
        Me.LinkFotoEsterna.TabIndex = 284
        Me.LinkFotoEsterna.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'categoriacatalogo
        '
        Me.categoriacatalogo.BackColor = System.Drawing.Color.White
        Me.categoriacatalogo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.categoriacatalogo.Location = New System.Drawing.Point(555, 156)
        Me.categoriacatalogo.Name = "categoriacatalogo"
        Me.categoriacatalogo.Size = New System.Drawing.Size(227, 20)
        Me.categoriacatalogo.TabIndex = 278
        Me.categoriacatalogo.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'spesespedizione
        '
        Me.spesespedizione.BackColor = System.Drawing.Color.White
        Me.spesespedizione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.spesespedizione.Location = New System.Drawing.Point(555, 131)
        Me.spesespedizione.Name = "spesespedizione"
        Me.spesespedizione.Size = New System.Drawing.Size(86, 20)
        Me.spesespedizione.TabIndex = 276
        Me.spesespedizione.Tipo = Welvovik.TestoG.TipoDato.Valuta3
        '
        'prendi
        '
        Me.prendi.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prendi.Location = New System.Drawing.Point(499, 137)
        Me.prendi.Name = "prendi"
        Me.prendi.Size = New System.Drawing.Size(52, 20)
        Me.prendi.TabIndex = 302
        Me.prendi.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'paghi
        '
        Me.paghi.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.paghi.Location = New System.Drawing.Point(618, 137)
        Me.paghi.Name = "paghi"
        Me.paghi.Size = New System.Drawing.Size(52, 20)
        Me.paghi.TabIndex = 300
        Me.paghi.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'evidenziazioneofferta
        '
        Me.evidenziazioneofferta.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.evidenziazioneofferta.Location = New System.Drawing.Point(278, 135)
        Me.evidenziazioneofferta.Name = "evidenziazioneofferta"
        Me.evidenziazioneofferta.Size = New System.Drawing.Size(87, 20)
        Me.evidenziazioneofferta.TabIndex = 298
        Me.evidenziazioneofferta.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'statusarticolo
        '
        Me.statusarticolo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.statusarticolo.Location = New System.Drawing.Point(278, 112)
        Me.statusarticolo.Name = "statusarticolo"
        Me.statusarticolo.Size = New System.Drawing.Size(87, 20)
        Me.statusarticolo.TabIndex = 296
        Me.statusarticolo.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'numeropromozione
        '
        Me.numeropromozione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.numeropromozione.Location = New System.Drawing.Point(499, 110)
        Me.numeropromozione.Name = "numeropromozione"
        Me.numeropromozione.Size = New System.Drawing.Size(52, 20)
        Me.numeropromozione.TabIndex = 294
        Me.numeropromozione.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'flagofferta
        '
        Me.flagofferta.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.flagofferta.Location = New System.Drawing.Point(499, 87)
        Me.flagofferta.Name = "flagofferta"
        Me.flagofferta.Size = New System.Drawing.Size(52, 20)
        Me.flagofferta.TabIndex = 292
        Me.flagofferta.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'contenutonetto
        '
        Me.contenutonetto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.contenutonetto.Location = New System.Drawing.Point(499, 64)
        Me.contenutonetto.Name = "contenutonetto"
        Me.contenutonetto.Size = New System.Drawing.Size(52, 20)
        Me.contenutonetto.TabIndex = 290
        Me.contenutonetto.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'umcontenuto
        '
        Me.umcontenuto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.umcontenuto.Location = New System.Drawing.Point(499, 42)
        Me.umcontenuto.Name = "umcontenuto"
        Me.umcontenuto.Size = New System.Drawing.Size(52, 20)
        Me.umcontenuto.TabIndex = 288
        Me.umcontenuto.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'reparto
        '
        Me.reparto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.reparto.Location = New System.Drawing.Point(499, 19)
        Me.reparto.Name = "reparto"
        Me.reparto.Size = New System.Drawing.Size(52, 20)
        Me.reparto.TabIndex = 286
        Me.reparto.Tipo = Welvovik.TestoG.TipoDato.Carattere
        '
        'prezzofinepromozione
        '
        Me.prezzofinepromozione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prezzofinepromozione.Location = New System.Drawing.Point(278, 85)
        Me.prezzofinepromozione.Name = "prezzofinepromozione"
        Me.prezzofinepromozione.Size = New System.Drawing.Size(87, 20)
        Me.prezzofinepromozione.TabIndex = 278
        Me.prezzofinepromozione.Tipo = Welvovik.TestoG.TipoDato.Valuta
        '
        'prezzopromozione
        '
        Me.prezzopromozione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prezzopromozione.Location = New System.Drawing.Point(278, 62)
        Me.prezzopromozione.Name = "prezzopromozione"
        Me.prezzopromozione.Size = New System.Drawing.Size(87, 20)
        Me.prezzopromozione.TabIndex = 276
        Me.prezzopromozione.Tipo = Welvovik.TestoG.TipoDato.Valuta
        '
        'datafinepromozione
        '
        Me.datafinepromozione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.datafinepromozione.Location = New System.Drawing.Point(278, 40)
        Me.datafinepromozione.Name = "datafinepromozione"
        Me.datafinepromozione.Size = New System.Drawing.Size(87, 20)
        Me.datafinepromozione.TabIndex = 274
        Me.datafinepromozione.Tipo = Welvovik.TestoG.TipoDato.Data
        '
        'datainiziopromozione
        '
        Me.datainiziopromozione.BackColor = System.Drawing.Color.White
        Me.datainiziopromozione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.datainiziopromozione.Location = New System.Drawing.Point(278, 17)
        Me.datainiziopromozione.Name = "datainiziopromozione"
        Me.datainiziopromozione.Size = New System.Drawing.Size(87, 20)
        Me.datainiziopromozione.TabIndex = 272
        Me.datainiziopromozione.Text = "  /  /  "
        Me.datainiziopromozione.Tipo = Welvovik.TestoG.TipoDato.Data
        '
        'FrmArticolo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1053, 582)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.tabpag)
        Me.KeyPreview = True
        Me.Name = "FrmArticolo"
        Me.Text = "Scheda articolo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.tabpag.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.grigliataglie, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.grigliaarticolicollegati, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.pb_bagnato, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PB_al, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pb_carburante, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        CType(Me.grigliaricettedett, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        CType(Me.GrigliaRicetteDi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
