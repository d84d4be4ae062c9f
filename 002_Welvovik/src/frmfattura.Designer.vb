Partial Class frmfattura
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim lblCodice As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label15 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim Label17 As System.Windows.Forms.Label
        Dim Label18 As System.Windows.Forms.Label
        Dim Label20 As System.Windows.Forms.Label
        Dim Label21 As System.Windows.Forms.Label
        Dim Label23 As System.Windows.Forms.Label
        Dim Label24 As System.Windows.Forms.Label
        Dim Label25 As System.Windows.Forms.Label
        Dim Label26 As System.Windows.Forms.Label
        Dim Label27 As System.Windows.Forms.Label
        Dim Label28 As System.Windows.Forms.Label
        Dim Label29 As System.Windows.Forms.Label
        Dim Label30 As System.Windows.Forms.Label
        Dim Label31 As System.Windows.Forms.Label
        Dim Label32 As System.Windows.Forms.Label
        Dim Label33 As System.Windows.Forms.Label
        Dim Label36 As System.Windows.Forms.Label
        Dim Label35 As System.Windows.Forms.Label
        Dim Label37 As System.Windows.Forms.Label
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
        Dim Label51 As System.Windows.Forms.Label
        Dim Label52 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label53 As System.Windows.Forms.Label
        Dim Label55 As System.Windows.Forms.Label
        Dim Label56 As System.Windows.Forms.Label
        Dim Label59 As System.Windows.Forms.Label
        Dim Label57 As System.Windows.Forms.Label
        Dim Label60 As System.Windows.Forms.Label
        Dim Label61 As System.Windows.Forms.Label
        Dim Label62 As System.Windows.Forms.Label
        Dim Label63 As System.Windows.Forms.Label
        Dim Label64 As System.Windows.Forms.Label
        Dim Label65 As System.Windows.Forms.Label
        Dim Label22 As System.Windows.Forms.Label
        Dim Label66 As System.Windows.Forms.Label
        Dim Label67 As System.Windows.Forms.Label
        Dim Label68 As System.Windows.Forms.Label
        Dim Label69 As System.Windows.Forms.Label
        Dim Label70 As System.Windows.Forms.Label
        Dim Label71 As System.Windows.Forms.Label
        Dim Label72 As System.Windows.Forms.Label
        Dim Label19 As System.Windows.Forms.Label
        Dim Label73 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmfattura))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.tipodocumento = New Welvovik.TestoG()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rb_promozione2 = New System.Windows.Forms.RadioButton()
        Me.rb_promozione1 = New System.Windows.Forms.RadioButton()
        Me.rb_promozione0 = New System.Windows.Forms.RadioButton()
        Me.descrizionedescrittiva = New System.Windows.Forms.CheckBox()
        Me.tipopagamentocontanti = New System.Windows.Forms.CheckBox()
        Me.contanti = New System.Windows.Forms.Button()
        Me.Richiamanote = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.causaleaggiuntivafe = New System.Windows.Forms.TextBox()
        Me.soggettoemittente = New System.Windows.Forms.CheckBox()
        Me.causale_d = New System.Windows.Forms.TextBox()
        Me.codiceunivocopa = New System.Windows.Forms.Label()
        Me.grigliatipodocumento = New System.Windows.Forms.DataGridView()
        Me.tipodocumentofe = New Welvovik.TestoG()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.lettera = New Welvovik.TestoG()
        Me.stampadiciturainbackground = New System.Windows.Forms.CheckBox()
        Me.saldocontabile = New Welvovik.TestoG()
        Me.txt_splitpayment = New System.Windows.Forms.TextBox()
        Me.Chk_SplitPayment = New System.Windows.Forms.CheckBox()
        Me.forzaprogressivo = New System.Windows.Forms.CheckBox()
        Me.descrizioneordine = New Welvovik.TestoG()
        Me.chkSTampologhiaggiuntivi = New System.Windows.Forms.CheckBox()
        Me.flagdatiddt = New System.Windows.Forms.CheckBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.tipo = New Welvovik.TestoG()
        Me.Luogodestinazione = New Welvovik.TestoG()
        Me.iddestinazione = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.nfattura_completo = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.nettodapagare1 = New Welvovik.TestoG()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.idcliente = New Welvovik.TestoG()
        Me.idcausale = New Welvovik.TestoG()
        Me.agente_d = New System.Windows.Forms.Label()
        Me.modpag = New System.Windows.Forms.Label()
        Me.idagente = New Welvovik.TestoG()
        Me.idpagamento = New Welvovik.TestoG()
        Me.annotazioni = New Welvovik.TestoG()
        Me.bancaappoggio = New Welvovik.TestoG()
        Me.nconferma = New Welvovik.TestoG()
        Me.datafattura = New Welvovik.TestoG()
        Me.idfatturaDaRistampa = New Welvovik.TestoG()
        Me.Ncopie = New Welvovik.TestoG()
        Me.Nfattura = New Welvovik.TestoG()
        Me.dizione = New Welvovik.TestoG()
        Me.cliente_d = New Welvovik.TestoG()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tiporitenuta1 = New System.Windows.Forms.ComboBox()
        Me.bollovirtuale = New System.Windows.Forms.ComboBox()
        Me.tiporitenuta = New System.Windows.Forms.ComboBox()
        Me.chkricalcolatotali = New System.Windows.Forms.CheckBox()
        Me.grigliaiva = New System.Windows.Forms.DataGridView()
        Me.Codiceiva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Imponibile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Aliquota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Imposta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descrizione = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.baseimponibileritenutaPERC1 = New Welvovik.TestoG()
        Me.causalepagamentoritenuta1 = New Welvovik.TestoG()
        Me.aliquotaritenuta1 = New Welvovik.TestoG()
        Me.importoritenuta1 = New Welvovik.TestoG()
        Me.Arrotondamento = New Welvovik.TestoG()
        Me.aliquotaivamax = New Welvovik.TestoG()
        Me.baseimponibileritenutaPERC = New Welvovik.TestoG()
        Me.causalepagamentoritenuta = New Welvovik.TestoG()
        Me.aliquotaritenuta = New Welvovik.TestoG()
        Me.importoritenuta = New Welvovik.TestoG()
        Me.impostadibollo = New Welvovik.TestoG()
        Me.PagSuFatt = New Welvovik.TestoG()
        Me.nettodapagare = New Welvovik.TestoG()
        Me.totalefattura = New Welvovik.TestoG()
        Me.spese = New Welvovik.TestoG()
        Me.imballo = New Welvovik.TestoG()
        Me.trasporto = New Welvovik.TestoG()
        Me.totalesconto = New Welvovik.TestoG()
        Me.Sconto = New Welvovik.TestoG()
        Me.totalemerce = New Welvovik.TestoG()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Fatturato = New System.Windows.Forms.CheckBox()
        Me.Prezziinbolla = New System.Windows.Forms.CheckBox()
        Me.notebis = New System.Windows.Forms.TextBox()
        Me.grigliascadenze = New System.Windows.Forms.DataGridView()
        Me.nrata = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Scadenza = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Importo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.vettoreaggiungi = New System.Windows.Forms.Button()
        Me.dativettore = New System.Windows.Forms.TextBox()
        Me.opt_vettore = New System.Windows.Forms.RadioButton()
        Me.opt_destinatario = New System.Windows.Forms.RadioButton()
        Me.opt_mittente = New System.Windows.Forms.RadioButton()
        Me.TipoDas = New Welvovik.TestoG()
        Me.NumeroDocumentoCollegato = New Welvovik.TestoG()
        Me.dataDocumentoCollegato = New Welvovik.TestoG()
        Me.IdDocumentoCollegato = New Welvovik.TestoG()
        Me.orapartenza = New Welvovik.TestoG()
        Me.datapartenza = New Welvovik.TestoG()
        Me.peso = New Welvovik.TestoG()
        Me.aspettoesteriore = New Welvovik.TestoG()
        Me.Ncolli = New Welvovik.TestoG()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.operatore = New Welvovik.TestoG()
        Me.NonStampareRiquadroiva = New System.Windows.Forms.CheckBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.StampaImmagineArticolo = New System.Windows.Forms.CheckBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.dettaglioaprezziivaesclusa = New System.Windows.Forms.CheckBox()
        Me.stampatotaledocumento = New System.Windows.Forms.CheckBox()
        Me.Prezziivainclusa = New System.Windows.Forms.CheckBox()
        Me.StampaCodiciArticolo = New System.Windows.Forms.CheckBox()
        Me.MemorizzaInPartitario = New System.Windows.Forms.CheckBox()
        Me.seguefattura = New System.Windows.Forms.CheckBox()
        Me.IntestazioneAlternativa = New Welvovik.TestoG()
        Me.fatturatonumerofattura = New Welvovik.TestoG()
        Me.nomefilexml = New Welvovik.TestoG()
        Me.fatturatodatafattura = New Welvovik.TestoG()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.txt_nav = New Welvovik.TestoG()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.lbl_checkiban = New System.Windows.Forms.Label()
        Me.DatiFattureCollegateIdDocumento = New Welvovik.TestoG()
        Me.DatiFattureCollegateData = New Welvovik.TestoG()
        Me.riferimentoamministrazione = New Welvovik.TestoG()
        Me.DatiConvenzioneIdDocuemnto = New Welvovik.TestoG()
        Me.filedaallegarealXml = New Welvovik.TestoG()
        Me.NumItemOrdine = New Welvovik.TestoG()
        Me.nordine = New Welvovik.TestoG()
        Me.dataordine = New Welvovik.TestoG()
        Me.codicecup = New Welvovik.TestoG()
        Me.codicecig = New Welvovik.TestoG()
        Me.IstitutoFinanziario = New Welvovik.TestoG()
        Me.iban = New Welvovik.TestoG()
        Me.riferimentonormativo = New Welvovik.TestoG()
        Me.esigibilitaiva = New Welvovik.TestoG()
        Me.datafineperiodo = New Welvovik.TestoG()
        Me.datainizioperiodo = New Welvovik.TestoG()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.btn_stampa = New System.Windows.Forms.Button()
        Me.btn_salvanonstampa = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.cmbstampanti = New System.Windows.Forms.ComboBox()
        Me.btn_invioemail = New System.Windows.Forms.Button()
        Me.btn_pdf = New System.Windows.Forms.Button()
        Me.btn_pdfanteprima = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button15 = New System.Windows.Forms.Button()
        Me.TerminaleN = New Welvovik.TestoG()
        lblCodice = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label15 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Label17 = New System.Windows.Forms.Label()
        Label18 = New System.Windows.Forms.Label()
        Label20 = New System.Windows.Forms.Label()
        Label21 = New System.Windows.Forms.Label()
        Label23 = New System.Windows.Forms.Label()
        Label24 = New System.Windows.Forms.Label()
        Label25 = New System.Windows.Forms.Label()
        Label26 = New System.Windows.Forms.Label()
        Label27 = New System.Windows.Forms.Label()
        Label28 = New System.Windows.Forms.Label()
        Label29 = New System.Windows.Forms.Label()
        Label30 = New System.Windows.Forms.Label()
        Label31 = New System.Windows.Forms.Label()
        Label32 = New System.Windows.Forms.Label()
        Label33 = New System.Windows.Forms.Label()
        Label36 = New System.Windows.Forms.Label()
        Label35 = New System.Windows.Forms.Label()
        Label37 = New System.Windows.Forms.Label()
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
        Label51 = New System.Windows.Forms.Label()
        Label52 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label53 = New System.Windows.Forms.Label()
        Label55 = New System.Windows.Forms.Label()
        Label56 = New System.Windows.Forms.Label()
        Label59 = New System.Windows.Forms.Label()
        Label57 = New System.Windows.Forms.Label()
        Label60 = New System.Windows.Forms.Label()
        Label61 = New System.Windows.Forms.Label()
        Label62 = New System.Windows.Forms.Label()
        Label63 = New System.Windows.Forms.Label()
        Label64 = New System.Windows.Forms.Label()
        Label65 = New System.Windows.Forms.Label()
        Label22 = New System.Windows.Forms.Label()
        Label66 = New System.Windows.Forms.Label()
        Label67 = New System.Windows.Forms.Label()
        Label68 = New System.Windows.Forms.Label()
        Label69 = New System.Windows.Forms.Label()
        Label70 = New System.Windows.Forms.Label()
        Label71 = New System.Windows.Forms.Label()
        Label72 = New System.Windows.Forms.Label()
        Label19 = New System.Windows.Forms.Label()
        Label73 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grigliatipodocumento, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.grigliaiva, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.grigliascadenze, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCodice
        '
        lblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice.Location = New System.Drawing.Point(6, 15)
        lblCodice.Name = "lblCodice"
        lblCodice.Size = New System.Drawing.Size(129, 20)
        lblCodice.TabIndex = 27
        lblCodice.Text = "Codice cliente"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(8, 127)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(129, 22)
        Label1.TabIndex = 29
        Label1.Text = "Luogo di destinazione"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(508, 17)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(127, 20)
        Label11.TabIndex = 76
        Label11.Text = "Dicitura in documento"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(508, 71)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(127, 20)
        Label2.TabIndex = 78
        Label2.Text = "Numero documento"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(508, 94)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(127, 20)
        Label3.TabIndex = 82
        Label3.Text = "Numero copie"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(6, 288)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(129, 20)
        Label7.TabIndex = 91
        Label7.Text = "Num. conferma"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(240, 260)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(129, 20)
        Label9.TabIndex = 95
        Label9.Text = "Mod. di pagamento"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(6, 313)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(129, 20)
        Label10.TabIndex = 93
        Label10.Text = "Banca d'appoggio"
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(6, 339)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(129, 20)
        Label12.TabIndex = 93
        Label12.Text = "Annotazioni"
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(240, 238)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(129, 20)
        Label14.TabIndex = 85
        Label14.Text = "Cod. agente"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(508, 43)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(129, 20)
        Label5.TabIndex = 87
        Label5.Text = "Data documento"
        '
        'Label15
        '
        Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label15.Location = New System.Drawing.Point(240, 288)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(129, 20)
        Label15.TabIndex = 197
        Label15.Text = "Causale"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(8, 17)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(129, 20)
        Label8.TabIndex = 89
        Label8.Text = "Totale merce"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(573, 260)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(129, 20)
        Label13.TabIndex = 91
        Label13.Text = "Sconto (€/%)"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(573, 285)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(129, 19)
        Label16.TabIndex = 93
        Label16.Text = "Totale sconto"
        '
        'Label17
        '
        Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label17.Location = New System.Drawing.Point(8, 51)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(129, 20)
        Label17.TabIndex = 95
        Label17.Text = "Trasporto"
        '
        'Label18
        '
        Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label18.Location = New System.Drawing.Point(8, 77)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(129, 20)
        Label18.TabIndex = 97
        Label18.Text = "Imballo"
        '
        'Label20
        '
        Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label20.Location = New System.Drawing.Point(573, 183)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(129, 20)
        Label20.TabIndex = 102
        Label20.Text = "Totale documento"
        '
        'Label21
        '
        Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label21.Location = New System.Drawing.Point(573, 212)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(129, 20)
        Label21.TabIndex = 104
        Label21.Text = "Pagamento su fattura"
        '
        'Label23
        '
        Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label23.Location = New System.Drawing.Point(573, 344)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(90, 35)
        Label23.TabIndex = 102
        Label23.Text = "Netto da pagare"
        Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label24.Location = New System.Drawing.Point(6, 108)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(129, 20)
        Label24.TabIndex = 90
        Label24.Text = "Dati vettore (F2)"
        '
        'Label25
        '
        Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label25.Location = New System.Drawing.Point(311, 42)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(142, 20)
        Label25.TabIndex = 93
        Label25.Text = "N. colli"
        '
        'Label26
        '
        Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label26.Location = New System.Drawing.Point(311, 65)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(142, 20)
        Label26.TabIndex = 93
        Label26.Text = "Peso"
        '
        'Label27
        '
        Label27.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label27.Location = New System.Drawing.Point(311, 19)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(142, 20)
        Label27.TabIndex = 93
        Label27.Text = "Aspetto esteriore delle merci"
        '
        'Label28
        '
        Label28.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label28.Location = New System.Drawing.Point(311, 116)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(142, 20)
        Label28.TabIndex = 97
        Label28.Text = "Ora ritiro"
        '
        'Label29
        '
        Label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label29.Location = New System.Drawing.Point(311, 91)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(142, 20)
        Label29.TabIndex = 95
        Label29.Text = "Data ritiro"
        '
        'Label30
        '
        Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label30.Location = New System.Drawing.Point(573, 48)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(295, 20)
        Label30.TabIndex = 95
        Label30.Text = "Scadenze"
        '
        'Label31
        '
        Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label31.Location = New System.Drawing.Point(646, 196)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(90, 35)
        Label31.TabIndex = 201
        Label31.Text = "Netto da pagare"
        Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label32
        '
        Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label32.Location = New System.Drawing.Point(11, 357)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(129, 20)
        Label32.TabIndex = 215
        Label32.Text = "Totale quantità"
        '
        'Label33
        '
        Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label33.Location = New System.Drawing.Point(105, 457)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(129, 20)
        Label33.TabIndex = 222
        Label33.Text = "Stampante"
        '
        'Label36
        '
        Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label36.Location = New System.Drawing.Point(8, 37)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(129, 20)
        Label36.TabIndex = 110
        Label36.Text = "Data fine periodo"
        '
        'Label35
        '
        Label35.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label35.Location = New System.Drawing.Point(8, 13)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(129, 20)
        Label35.TabIndex = 108
        Label35.Text = "Data inizio periodo"
        '
        'Label37
        '
        Label37.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label37.Location = New System.Drawing.Point(8, 61)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(129, 20)
        Label37.TabIndex = 113
        Label37.Text = "Riferimanto normativo"
        '
        'Label38
        '
        Label38.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label38.Location = New System.Drawing.Point(8, 84)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(129, 20)
        Label38.TabIndex = 114
        Label38.Text = "Esigibilità iva (I/D/S)"
        '
        'Label39
        '
        Label39.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label39.Location = New System.Drawing.Point(8, 107)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(129, 20)
        Label39.TabIndex = 116
        Label39.Text = "IBAN"
        '
        'Label40
        '
        Label40.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label40.Location = New System.Drawing.Point(8, 130)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(129, 20)
        Label40.TabIndex = 118
        Label40.Text = "Istituto finanziario"
        '
        'Label41
        '
        Label41.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label41.Location = New System.Drawing.Point(6, 364)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(129, 20)
        Label41.TabIndex = 215
        Label41.Text = "Scontrino n."
        '
        'Label42
        '
        Label42.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Label42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label42.Location = New System.Drawing.Point(8, 258)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(129, 20)
        Label42.TabIndex = 120
        Label42.Text = "Codice CIG"
        '
        'Label43
        '
        Label43.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Label43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label43.Location = New System.Drawing.Point(8, 281)
        Label43.Name = "Label43"
        Label43.Size = New System.Drawing.Size(129, 20)
        Label43.TabIndex = 122
        Label43.Text = "Codice CUP"
        '
        'Label44
        '
        Label44.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label44.Location = New System.Drawing.Point(6, 43)
        Label44.Name = "Label44"
        Label44.Size = New System.Drawing.Size(127, 20)
        Label44.TabIndex = 227
        Label44.Text = "Saldo contabile"
        '
        'Label45
        '
        Label45.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label45.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label45.Location = New System.Drawing.Point(8, 283)
        Label45.Name = "Label45"
        Label45.Size = New System.Drawing.Size(129, 20)
        Label45.TabIndex = 225
        Label45.Text = "Note bis"
        '
        'Label46
        '
        Label46.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label46.Location = New System.Drawing.Point(285, 183)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(184, 20)
        Label46.TabIndex = 217
        Label46.Text = "Imposta di bollo"
        '
        'Label47
        '
        Label47.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label47.Location = New System.Drawing.Point(8, 106)
        Label47.Name = "Label47"
        Label47.Size = New System.Drawing.Size(129, 20)
        Label47.TabIndex = 218
        Label47.Text = "Spese"
        '
        'Label48
        '
        Label48.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label48.Location = New System.Drawing.Point(8, 262)
        Label48.Name = "Label48"
        Label48.Size = New System.Drawing.Size(184, 20)
        Label48.TabIndex = 221
        Label48.Text = "Tipo ritenuta fiscale"
        '
        'Label49
        '
        Label49.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label49.Location = New System.Drawing.Point(8, 337)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(184, 20)
        Label49.TabIndex = 223
        Label49.Text = "Importo ritenuta (Campo 240)"
        '
        'Label50
        '
        Label50.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label50.Location = New System.Drawing.Point(7, 311)
        Label50.Name = "Label50"
        Label50.Size = New System.Drawing.Size(184, 20)
        Label50.TabIndex = 225
        Label50.Text = "Aliquota ritenuta (Campo 241)"
        '
        'Label51
        '
        Label51.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label51.Location = New System.Drawing.Point(8, 362)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(184, 20)
        Label51.TabIndex = 227
        Label51.Text = "Causale pagamento (A,B,C,ZO,...)"
        '
        'Label52
        '
        Label52.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label52.Location = New System.Drawing.Point(8, 285)
        Label52.Name = "Label52"
        Label52.Size = New System.Drawing.Size(184, 20)
        Label52.TabIndex = 230
        Label52.Text = "Calcolo ritenuta su % imponibile"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(8, 235)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(129, 20)
        Label6.TabIndex = 241
        Label6.Text = "Num. ordine"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(8, 186)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(129, 20)
        Label4.TabIndex = 240
        Label4.Text = "Data ordine"
        '
        'Label53
        '
        Label53.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label53.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label53.Location = New System.Drawing.Point(8, 210)
        Label53.Name = "Label53"
        Label53.Size = New System.Drawing.Size(129, 20)
        Label53.TabIndex = 245
        Label53.Text = "Num. item ordine"
        '
        'Label55
        '
        Label55.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label55.Location = New System.Drawing.Point(285, 207)
        Label55.Name = "Label55"
        Label55.Size = New System.Drawing.Size(184, 20)
        Label55.TabIndex = 232
        Label55.Text = "Bollo virtuale"
        '
        'Label56
        '
        Label56.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label56.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label56.Location = New System.Drawing.Point(8, 305)
        Label56.Name = "Label56"
        Label56.Size = New System.Drawing.Size(129, 20)
        Label56.TabIndex = 247
        Label56.Text = "File da allegare al XML"
        '
        'Label59
        '
        Label59.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label59.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label59.Location = New System.Drawing.Point(8, 353)
        Label59.Name = "Label59"
        Label59.Size = New System.Drawing.Size(129, 20)
        Label59.TabIndex = 252
        Label59.Text = "ID documento"
        '
        'Label57
        '
        Label57.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label57.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label57.Location = New System.Drawing.Point(489, 186)
        Label57.Name = "Label57"
        Label57.Size = New System.Drawing.Size(173, 20)
        Label57.TabIndex = 255
        Label57.Text = "Riferimento amministrazione"
        '
        'Label60
        '
        Label60.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label60.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label60.Location = New System.Drawing.Point(594, 313)
        Label60.Name = "Label60"
        Label60.Size = New System.Drawing.Size(521, 20)
        Label60.TabIndex = 238
        Label60.Text = "Causale aggiuntiva"
        '
        'Label61
        '
        Label61.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label61.Location = New System.Drawing.Point(14, 223)
        Label61.Name = "Label61"
        Label61.Size = New System.Drawing.Size(142, 20)
        Label61.TabIndex = 208
        Label61.Text = "Tipo documento"
        AddHandler Label61.Click, AddressOf Me.Label61_Click
        '
        'Label62
        '
        Label62.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label62.Location = New System.Drawing.Point(462, 18)
        Label62.Name = "Label62"
        Label62.Size = New System.Drawing.Size(129, 20)
        Label62.TabIndex = 210
        Label62.Text = "Fatturato da data"
        '
        'Label63
        '
        Label63.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label63.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label63.Location = New System.Drawing.Point(462, 75)
        Label63.Name = "Label63"
        Label63.Size = New System.Drawing.Size(129, 20)
        Label63.TabIndex = 212
        Label63.Text = "Nome file XML"
        '
        'Label64
        '
        Label64.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label64.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label64.Location = New System.Drawing.Point(462, 48)
        Label64.Name = "Label64"
        Label64.Size = New System.Drawing.Size(129, 20)
        Label64.TabIndex = 214
        Label64.Text = "v"
        '
        'Label65
        '
        Label65.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label65.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label65.Location = New System.Drawing.Point(439, 393)
        Label65.Name = "Label65"
        Label65.Size = New System.Drawing.Size(89, 20)
        Label65.TabIndex = 241
        Label65.Text = "Note anagrafica"
        '
        'Label22
        '
        Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label22.Location = New System.Drawing.Point(573, 236)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(129, 20)
        Label22.TabIndex = 236
        Label22.Text = "Arrotondamento"
        '
        'Label66
        '
        Label66.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label66.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label66.Location = New System.Drawing.Point(489, 235)
        Label66.Name = "Label66"
        Label66.Size = New System.Drawing.Size(173, 20)
        Label66.TabIndex = 259
        Label66.Text = "2.1.2.2   <IdDocumento>"
        '
        'Label67
        '
        Label67.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label67.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label67.Location = New System.Drawing.Point(489, 261)
        Label67.Name = "Label67"
        Label67.Size = New System.Drawing.Size(173, 20)
        Label67.TabIndex = 258
        Label67.Text = "2.1.2.3   <Data>"
        '
        'Label68
        '
        Label68.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label68.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label68.Location = New System.Drawing.Point(311, 171)
        Label68.Name = "Label68"
        Label68.Size = New System.Drawing.Size(142, 20)
        Label68.TabIndex = 226
        Label68.Text = "Id Documento collegato"
        '
        'Label69
        '
        Label69.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label69.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label69.Location = New System.Drawing.Point(371, 194)
        Label69.Name = "Label69"
        Label69.Size = New System.Drawing.Size(82, 20)
        Label69.TabIndex = 229
        Label69.Text = "Data"
        '
        'Label70
        '
        Label70.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label70.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label70.Location = New System.Drawing.Point(371, 218)
        Label70.Name = "Label70"
        Label70.Size = New System.Drawing.Size(82, 20)
        Label70.TabIndex = 231
        Label70.Text = "Numero"
        '
        'Label71
        '
        Label71.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label71.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label71.Location = New System.Drawing.Point(311, 147)
        Label71.Name = "Label71"
        Label71.Size = New System.Drawing.Size(142, 20)
        Label71.TabIndex = 232
        Label71.Text = "Tipo Das"
        '
        'Label72
        '
        Label72.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label72.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label72.Location = New System.Drawing.Point(6, 296)
        Label72.Name = "Label72"
        Label72.Size = New System.Drawing.Size(142, 20)
        Label72.TabIndex = 221
        Label72.Text = "Intestazione alternativa"
        '
        'Label19
        '
        Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label19.Location = New System.Drawing.Point(462, 98)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(129, 20)
        Label19.TabIndex = 223
        Label19.Text = "Operatore"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Location = New System.Drawing.Point(0, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1136, 452)
        Me.TabControl1.TabIndex = 200
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.LightGray
        Me.TabPage1.Controls.Add(Me.tipodocumento)
        Me.TabPage1.Controls.Add(Me.Button12)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.descrizionedescrittiva)
        Me.TabPage1.Controls.Add(Me.tipopagamentocontanti)
        Me.TabPage1.Controls.Add(Me.contanti)
        Me.TabPage1.Controls.Add(Label65)
        Me.TabPage1.Controls.Add(Me.Richiamanote)
        Me.TabPage1.Controls.Add(Me.Button9)
        Me.TabPage1.Controls.Add(Label60)
        Me.TabPage1.Controls.Add(Me.causaleaggiuntivafe)
        Me.TabPage1.Controls.Add(Me.soggettoemittente)
        Me.TabPage1.Controls.Add(Me.causale_d)
        Me.TabPage1.Controls.Add(Me.codiceunivocopa)
        Me.TabPage1.Controls.Add(Me.grigliatipodocumento)
        Me.TabPage1.Controls.Add(Me.tipodocumentofe)
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.lettera)
        Me.TabPage1.Controls.Add(Me.stampadiciturainbackground)
        Me.TabPage1.Controls.Add(Me.saldocontabile)
        Me.TabPage1.Controls.Add(Label44)
        Me.TabPage1.Controls.Add(Me.txt_splitpayment)
        Me.TabPage1.Controls.Add(Me.Chk_SplitPayment)
        Me.TabPage1.Controls.Add(Me.forzaprogressivo)
        Me.TabPage1.Controls.Add(Me.descrizioneordine)
        Me.TabPage1.Controls.Add(Label41)
        Me.TabPage1.Controls.Add(Me.chkSTampologhiaggiuntivi)
        Me.TabPage1.Controls.Add(Me.flagdatiddt)
        Me.TabPage1.Controls.Add(Me.Button6)
        Me.TabPage1.Controls.Add(Me.tipo)
        Me.TabPage1.Controls.Add(Me.Luogodestinazione)
        Me.TabPage1.Controls.Add(Me.iddestinazione)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.nfattura_completo)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.nettodapagare1)
        Me.TabPage1.Controls.Add(Label31)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.idcliente)
        Me.TabPage1.Controls.Add(Me.idcausale)
        Me.TabPage1.Controls.Add(Label15)
        Me.TabPage1.Controls.Add(Me.agente_d)
        Me.TabPage1.Controls.Add(Me.modpag)
        Me.TabPage1.Controls.Add(Me.idagente)
        Me.TabPage1.Controls.Add(Me.idpagamento)
        Me.TabPage1.Controls.Add(Label9)
        Me.TabPage1.Controls.Add(Me.annotazioni)
        Me.TabPage1.Controls.Add(Me.bancaappoggio)
        Me.TabPage1.Controls.Add(Label12)
        Me.TabPage1.Controls.Add(Label10)
        Me.TabPage1.Controls.Add(Me.nconferma)
        Me.TabPage1.Controls.Add(Label7)
        Me.TabPage1.Controls.Add(Me.datafattura)
        Me.TabPage1.Controls.Add(Label5)
        Me.TabPage1.Controls.Add(Label14)
        Me.TabPage1.Controls.Add(Me.idfatturaDaRistampa)
        Me.TabPage1.Controls.Add(Me.Ncopie)
        Me.TabPage1.Controls.Add(Label3)
        Me.TabPage1.Controls.Add(Me.Nfattura)
        Me.TabPage1.Controls.Add(Label2)
        Me.TabPage1.Controls.Add(Me.dizione)
        Me.TabPage1.Controls.Add(Label11)
        Me.TabPage1.Controls.Add(Label1)
        Me.TabPage1.Controls.Add(Me.cliente_d)
        Me.TabPage1.Controls.Add(lblCodice)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1128, 426)
        Me.TabPage1.TabIndex = 100
        Me.TabPage1.Text = "Generale"
        '
        'tipodocumento
        '
        Me.tipodocumento.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tipodocumento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tipodocumento.Location = New System.Drawing.Point(758, 17)
        Me.tipodocumento.Name = "tipodocumento"
        Me.tipodocumento.ReadOnly = True
        Me.tipodocumento.Size = New System.Drawing.Size(93, 20)
        Me.tipodocumento.TabIndex = 275
        Me.tipodocumento.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tipodocumento.Tipo = 0
        '
        'Button12
        '
        Me.Button12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button12.Location = New System.Drawing.Point(1061, 313)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(54, 20)
        Me.Button12.TabIndex = 274
        Me.Button12.Text = "V"
        Me.ToolTip1.SetToolTip(Me.Button12, "Richima note")
        Me.Button12.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rb_promozione2)
        Me.GroupBox2.Controls.Add(Me.rb_promozione1)
        Me.GroupBox2.Controls.Add(Me.rb_promozione0)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 387)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(345, 26)
        Me.GroupBox2.TabIndex = 273
        Me.GroupBox2.TabStop = False
        '
        'rb_promozione2
        '
        Me.rb_promozione2.AutoSize = True
        Me.rb_promozione2.ForeColor = System.Drawing.Color.Red
        Me.rb_promozione2.Location = New System.Drawing.Point(176, 6)
        Me.rb_promozione2.Name = "rb_promozione2"
        Me.rb_promozione2.Size = New System.Drawing.Size(64, 17)
        Me.rb_promozione2.TabIndex = 2
        Me.rb_promozione2.Tag = "2"
        Me.rb_promozione2.Text = "Colore 2"
        Me.rb_promozione2.UseVisualStyleBackColor = True
        '
        'rb_promozione1
        '
        Me.rb_promozione1.AutoSize = True
        Me.rb_promozione1.ForeColor = System.Drawing.Color.ForestGreen
        Me.rb_promozione1.Location = New System.Drawing.Point(92, 6)
        Me.rb_promozione1.Name = "rb_promozione1"
        Me.rb_promozione1.Size = New System.Drawing.Size(64, 17)
        Me.rb_promozione1.TabIndex = 1
        Me.rb_promozione1.Tag = "1"
        Me.rb_promozione1.Text = "Colore 1"
        Me.rb_promozione1.UseVisualStyleBackColor = True
        '
        'rb_promozione0
        '
        Me.rb_promozione0.AutoSize = True
        Me.rb_promozione0.Checked = True
        Me.rb_promozione0.Location = New System.Drawing.Point(6, 6)
        Me.rb_promozione0.Name = "rb_promozione0"
        Me.rb_promozione0.Size = New System.Drawing.Size(64, 17)
        Me.rb_promozione0.TabIndex = 0
        Me.rb_promozione0.TabStop = True
        Me.rb_promozione0.Tag = "0"
        Me.rb_promozione0.Text = "Colore 0"
        Me.rb_promozione0.UseVisualStyleBackColor = True
        '
        'descrizionedescrittiva
        '
        Me.descrizionedescrittiva.AutoSize = True
        Me.descrizionedescrittiva.Location = New System.Drawing.Point(641, 127)
        Me.descrizionedescrittiva.Name = "descrizionedescrittiva"
        Me.descrizionedescrittiva.Size = New System.Drawing.Size(122, 17)
        Me.descrizionedescrittiva.TabIndex = 244
        Me.descrizionedescrittiva.Text = "Descrizione multiriga"
        Me.descrizionedescrittiva.UseVisualStyleBackColor = True
        '
        'tipopagamentocontanti
        '
        Me.tipopagamentocontanti.AutoSize = True
        Me.tipopagamentocontanti.Enabled = False
        Me.tipopagamentocontanti.Location = New System.Drawing.Point(937, 265)
        Me.tipopagamentocontanti.Name = "tipopagamentocontanti"
        Me.tipopagamentocontanti.Size = New System.Drawing.Size(15, 14)
        Me.tipopagamentocontanti.TabIndex = 243
        Me.tipopagamentocontanti.UseVisualStyleBackColor = True
        '
        'contanti
        '
        Me.contanti.Location = New System.Drawing.Point(958, 264)
        Me.contanti.Name = "contanti"
        Me.contanti.Size = New System.Drawing.Size(22, 18)
        Me.contanti.TabIndex = 242
        Me.contanti.Text = "R"
        Me.ToolTip1.SetToolTip(Me.contanti, "Ricalcola scadenze")
        Me.contanti.UseVisualStyleBackColor = True
        '
        'Richiamanote
        '
        Me.Richiamanote.Location = New System.Drawing.Point(534, 390)
        Me.Richiamanote.Name = "Richiamanote"
        Me.Richiamanote.Size = New System.Drawing.Size(54, 23)
        Me.Richiamanote.TabIndex = 240
        Me.Richiamanote.Text = ">>>"
        Me.ToolTip1.SetToolTip(Me.Richiamanote, "Richima note")
        Me.Richiamanote.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(504, 197)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(60, 20)
        Me.Button9.TabIndex = 239
        Me.Button9.Text = ">>>"
        Me.ToolTip1.SetToolTip(Me.Button9, "Copia destinazione in Causale Aggiuntiva Fatturazione Elettronica")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'causaleaggiuntivafe
        '
        Me.causaleaggiuntivafe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.causaleaggiuntivafe.Location = New System.Drawing.Point(594, 339)
        Me.causaleaggiuntivafe.MaxLength = 990
        Me.causaleaggiuntivafe.Multiline = True
        Me.causaleaggiuntivafe.Name = "causaleaggiuntivafe"
        Me.causaleaggiuntivafe.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.causaleaggiuntivafe.Size = New System.Drawing.Size(521, 81)
        Me.causaleaggiuntivafe.TabIndex = 237
        '
        'soggettoemittente
        '
        Me.soggettoemittente.AutoSize = True
        Me.soggettoemittente.Location = New System.Drawing.Point(8, 200)
        Me.soggettoemittente.Name = "soggettoemittente"
        Me.soggettoemittente.Size = New System.Drawing.Size(131, 17)
        Me.soggettoemittente.TabIndex = 236
        Me.soggettoemittente.Text = "Soggetto emittente FE"
        Me.soggettoemittente.UseVisualStyleBackColor = True
        '
        'causale_d
        '
        Me.causale_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.causale_d.Location = New System.Drawing.Point(424, 288)
        Me.causale_d.Name = "causale_d"
        Me.causale_d.ReadOnly = True
        Me.causale_d.Size = New System.Drawing.Size(507, 20)
        Me.causale_d.TabIndex = 235
        '
        'codiceunivocopa
        '
        Me.codiceunivocopa.AutoSize = True
        Me.codiceunivocopa.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.codiceunivocopa.Location = New System.Drawing.Point(8, 156)
        Me.codiceunivocopa.Name = "codiceunivocopa"
        Me.codiceunivocopa.Size = New System.Drawing.Size(0, 29)
        Me.codiceunivocopa.TabIndex = 234
        '
        'grigliatipodocumento
        '
        Me.grigliatipodocumento.AllowUserToAddRows = False
        Me.grigliatipodocumento.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightCyan
        Me.grigliatipodocumento.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliatipodocumento.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grigliatipodocumento.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grigliatipodocumento.DefaultCellStyle = DataGridViewCellStyle3
        Me.grigliatipodocumento.Location = New System.Drawing.Point(855, 15)
        Me.grigliatipodocumento.MultiSelect = False
        Me.grigliatipodocumento.Name = "grigliatipodocumento"
        Me.grigliatipodocumento.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliatipodocumento.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grigliatipodocumento.RowHeadersVisible = False
        Me.grigliatipodocumento.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grigliatipodocumento.Size = New System.Drawing.Size(249, 175)
        Me.grigliatipodocumento.TabIndex = 233
        '
        'tipodocumentofe
        '
        Me.tipodocumentofe.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tipodocumentofe.Location = New System.Drawing.Point(880, 196)
        Me.tipodocumentofe.Name = "tipodocumentofe"
        Me.tipodocumentofe.Size = New System.Drawing.Size(71, 20)
        Me.tipodocumentofe.TabIndex = 232
        Me.tipodocumentofe.TabStop = False
        Me.tipodocumentofe.Tipo = 0
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(347, 260)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(22, 18)
        Me.Button5.TabIndex = 232
        Me.Button5.Text = "Anagrafica"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'lettera
        '
        Me.lettera.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lettera.Location = New System.Drawing.Point(742, 72)
        Me.lettera.Name = "lettera"
        Me.lettera.Size = New System.Drawing.Size(71, 20)
        Me.lettera.TabIndex = 229
        Me.lettera.TabStop = False
        Me.lettera.Tipo = 0
        '
        'stampadiciturainbackground
        '
        Me.stampadiciturainbackground.AutoSize = True
        Me.stampadiciturainbackground.Location = New System.Drawing.Point(641, 176)
        Me.stampadiciturainbackground.Name = "stampadiciturainbackground"
        Me.stampadiciturainbackground.Size = New System.Drawing.Size(170, 17)
        Me.stampadiciturainbackground.TabIndex = 228
        Me.stampadiciturainbackground.Text = "Stampa dicitura in background"
        Me.stampadiciturainbackground.UseVisualStyleBackColor = True
        '
        'saldocontabile
        '
        Me.saldocontabile.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saldocontabile.Location = New System.Drawing.Point(6, 66)
        Me.saldocontabile.Name = "saldocontabile"
        Me.saldocontabile.ReadOnly = True
        Me.saldocontabile.Size = New System.Drawing.Size(127, 20)
        Me.saldocontabile.TabIndex = 226
        Me.saldocontabile.Tipo = 2
        '
        'txt_splitpayment
        '
        Me.txt_splitpayment.BackColor = System.Drawing.Color.LightCyan
        Me.txt_splitpayment.Location = New System.Drawing.Point(8, 224)
        Me.txt_splitpayment.Multiline = True
        Me.txt_splitpayment.Name = "txt_splitpayment"
        Me.txt_splitpayment.Size = New System.Drawing.Size(132, 54)
        Me.txt_splitpayment.TabIndex = 224
        Me.txt_splitpayment.Visible = False
        '
        'Chk_SplitPayment
        '
        Me.Chk_SplitPayment.AutoSize = True
        Me.Chk_SplitPayment.Enabled = False
        Me.Chk_SplitPayment.Location = New System.Drawing.Point(140, 223)
        Me.Chk_SplitPayment.Name = "Chk_SplitPayment"
        Me.Chk_SplitPayment.Size = New System.Drawing.Size(90, 17)
        Me.Chk_SplitPayment.TabIndex = 222
        Me.Chk_SplitPayment.Text = "Split Payment"
        Me.Chk_SplitPayment.UseVisualStyleBackColor = True
        '
        'forzaprogressivo
        '
        Me.forzaprogressivo.AutoSize = True
        Me.forzaprogressivo.Location = New System.Drawing.Point(742, 94)
        Me.forzaprogressivo.Name = "forzaprogressivo"
        Me.forzaprogressivo.Size = New System.Drawing.Size(109, 17)
        Me.forzaprogressivo.TabIndex = 221
        Me.forzaprogressivo.Text = "Forza progressivo"
        Me.forzaprogressivo.UseVisualStyleBackColor = True
        '
        'descrizioneordine
        '
        Me.descrizioneordine.Location = New System.Drawing.Point(141, 364)
        Me.descrizioneordine.Name = "descrizioneordine"
        Me.descrizioneordine.Size = New System.Drawing.Size(447, 20)
        Me.descrizioneordine.TabIndex = 214
        Me.descrizioneordine.Tipo = 0
        '
        'chkSTampologhiaggiuntivi
        '
        Me.chkSTampologhiaggiuntivi.AutoSize = True
        Me.chkSTampologhiaggiuntivi.Location = New System.Drawing.Point(641, 160)
        Me.chkSTampologhiaggiuntivi.Name = "chkSTampologhiaggiuntivi"
        Me.chkSTampologhiaggiuntivi.Size = New System.Drawing.Size(181, 17)
        Me.chkSTampologhiaggiuntivi.TabIndex = 213
        Me.chkSTampologhiaggiuntivi.Text = "Stampa loghi aggiuntivi (Riga 98)"
        Me.chkSTampologhiaggiuntivi.UseVisualStyleBackColor = True
        '
        'flagdatiddt
        '
        Me.flagdatiddt.AutoSize = True
        Me.flagdatiddt.Checked = True
        Me.flagdatiddt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.flagdatiddt.Location = New System.Drawing.Point(641, 143)
        Me.flagdatiddt.Name = "flagdatiddt"
        Me.flagdatiddt.Size = New System.Drawing.Size(161, 17)
        Me.flagdatiddt.TabIndex = 212
        Me.flagdatiddt.Text = "Stampa dati accompagnatori"
        Me.flagdatiddt.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(281, 14)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 23)
        Me.Button6.TabIndex = 211
        Me.Button6.Text = "Partitario"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'tipo
        '
        Me.tipo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tipo.Location = New System.Drawing.Point(375, 15)
        Me.tipo.Name = "tipo"
        Me.tipo.Size = New System.Drawing.Size(59, 20)
        Me.tipo.TabIndex = 210
        Me.tipo.Tipo = 0
        '
        'Luogodestinazione
        '
        Me.Luogodestinazione.Location = New System.Drawing.Point(141, 127)
        Me.Luogodestinazione.Multiline = True
        Me.Luogodestinazione.Name = "Luogodestinazione"
        Me.Luogodestinazione.Size = New System.Drawing.Size(357, 90)
        Me.Luogodestinazione.TabIndex = 1
        Me.Luogodestinazione.Tipo = 0
        '
        'iddestinazione
        '
        Me.iddestinazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.iddestinazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iddestinazione.Location = New System.Drawing.Point(504, 152)
        Me.iddestinazione.Name = "iddestinazione"
        Me.iddestinazione.Size = New System.Drawing.Size(60, 20)
        Me.iddestinazione.TabIndex = 208
        Me.iddestinazione.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(534, 130)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(30, 19)
        Me.Button4.TabIndex = 207
        Me.Button4.Text = ">"
        Me.ToolTip1.SetToolTip(Me.Button4, "Cambia destinazione")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(504, 130)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(30, 19)
        Me.Button2.TabIndex = 206
        Me.Button2.Text = "<"
        Me.ToolTip1.SetToolTip(Me.Button2, "Cambia destinazione")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'nfattura_completo
        '
        Me.nfattura_completo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nfattura_completo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nfattura_completo.Location = New System.Drawing.Point(742, 43)
        Me.nfattura_completo.Name = "nfattura_completo"
        Me.nfattura_completo.Size = New System.Drawing.Size(107, 20)
        Me.nfattura_completo.TabIndex = 205
        Me.nfattura_completo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(819, 71)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 20)
        Me.Button1.TabIndex = 203
        Me.ToolTip1.SetToolTip(Me.Button1, "Cambia lettera/sezionale")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'nettodapagare1
        '
        Me.nettodapagare1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.nettodapagare1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nettodapagare1.Location = New System.Drawing.Point(742, 196)
        Me.nettodapagare1.Name = "nettodapagare1"
        Me.nettodapagare1.ReadOnly = True
        Me.nettodapagare1.Size = New System.Drawing.Size(132, 35)
        Me.nettodapagare1.TabIndex = 200
        Me.nettodapagare1.Tipo = 2
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(200, 15)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 199
        Me.Button3.Text = "Anagrafica"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'idcliente
        '
        Me.idcliente.BackColor = System.Drawing.Color.White
        Me.idcliente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idcliente.Location = New System.Drawing.Point(141, 15)
        Me.idcliente.Name = "idcliente"
        Me.idcliente.Size = New System.Drawing.Size(53, 20)
        Me.idcliente.TabIndex = 0
        Me.idcliente.Tipo = 0
        '
        'idcausale
        '
        Me.idcausale.Location = New System.Drawing.Point(375, 288)
        Me.idcausale.Name = "idcausale"
        Me.idcausale.Size = New System.Drawing.Size(43, 20)
        Me.idcausale.TabIndex = 7
        Me.idcausale.Tipo = 0
        '
        'agente_d
        '
        Me.agente_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.agente_d.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.agente_d.Location = New System.Drawing.Point(424, 240)
        Me.agente_d.Name = "agente_d"
        Me.agente_d.Size = New System.Drawing.Size(237, 20)
        Me.agente_d.TabIndex = 195
        Me.agente_d.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'modpag
        '
        Me.modpag.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.modpag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.modpag.Location = New System.Drawing.Point(424, 263)
        Me.modpag.Name = "modpag"
        Me.modpag.Size = New System.Drawing.Size(507, 20)
        Me.modpag.TabIndex = 195
        Me.modpag.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'idagente
        '
        Me.idagente.Location = New System.Drawing.Point(375, 238)
        Me.idagente.Name = "idagente"
        Me.idagente.Size = New System.Drawing.Size(43, 20)
        Me.idagente.TabIndex = 5
        Me.idagente.Tipo = 0
        '
        'idpagamento
        '
        Me.idpagamento.Location = New System.Drawing.Point(375, 260)
        Me.idpagamento.Name = "idpagamento"
        Me.idpagamento.Size = New System.Drawing.Size(43, 20)
        Me.idpagamento.TabIndex = 6
        Me.idpagamento.Text = "1"
        Me.idpagamento.Tipo = 0
        '
        'annotazioni
        '
        Me.annotazioni.Location = New System.Drawing.Point(141, 339)
        Me.annotazioni.Name = "annotazioni"
        Me.annotazioni.Size = New System.Drawing.Size(447, 20)
        Me.annotazioni.TabIndex = 9
        Me.annotazioni.Tipo = 0
        '
        'bancaappoggio
        '
        Me.bancaappoggio.Location = New System.Drawing.Point(141, 313)
        Me.bancaappoggio.Name = "bancaappoggio"
        Me.bancaappoggio.Size = New System.Drawing.Size(447, 20)
        Me.bancaappoggio.TabIndex = 8
        Me.bancaappoggio.Tipo = 0
        '
        'nconferma
        '
        Me.nconferma.Location = New System.Drawing.Point(141, 288)
        Me.nconferma.Name = "nconferma"
        Me.nconferma.Size = New System.Drawing.Size(93, 20)
        Me.nconferma.TabIndex = 4
        Me.nconferma.Tipo = 0
        '
        'datafattura
        '
        Me.datafattura.Location = New System.Drawing.Point(641, 44)
        Me.datafattura.Name = "datafattura"
        Me.datafattura.Size = New System.Drawing.Size(93, 20)
        Me.datafattura.TabIndex = 11
        Me.datafattura.Tipo = 1
        '
        'idfatturaDaRistampa
        '
        Me.idfatturaDaRistampa.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.idfatturaDaRistampa.Location = New System.Drawing.Point(439, 15)
        Me.idfatturaDaRistampa.Name = "idfatturaDaRistampa"
        Me.idfatturaDaRistampa.Size = New System.Drawing.Size(59, 20)
        Me.idfatturaDaRistampa.TabIndex = 83
        Me.idfatturaDaRistampa.Tipo = 0
        '
        'Ncopie
        '
        Me.Ncopie.Location = New System.Drawing.Point(641, 94)
        Me.Ncopie.Name = "Ncopie"
        Me.Ncopie.Size = New System.Drawing.Size(48, 20)
        Me.Ncopie.TabIndex = 13
        Me.Ncopie.Tipo = 0
        '
        'Nfattura
        '
        Me.Nfattura.Location = New System.Drawing.Point(641, 71)
        Me.Nfattura.Name = "Nfattura"
        Me.Nfattura.Size = New System.Drawing.Size(93, 20)
        Me.Nfattura.TabIndex = 12
        Me.Nfattura.Tipo = 0
        '
        'dizione
        '
        Me.dizione.Location = New System.Drawing.Point(641, 17)
        Me.dizione.Name = "dizione"
        Me.dizione.Size = New System.Drawing.Size(111, 20)
        Me.dizione.TabIndex = 10
        Me.dizione.Tipo = 0
        '
        'cliente_d
        '
        Me.cliente_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cliente_d.Location = New System.Drawing.Point(141, 41)
        Me.cliente_d.Multiline = True
        Me.cliente_d.Name = "cliente_d"
        Me.cliente_d.Size = New System.Drawing.Size(357, 80)
        Me.cliente_d.TabIndex = 28
        Me.cliente_d.Tipo = 0
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.LightGray
        Me.TabPage2.Controls.Add(Me.tiporitenuta1)
        Me.TabPage2.Controls.Add(Label22)
        Me.TabPage2.Controls.Add(Me.bollovirtuale)
        Me.TabPage2.Controls.Add(Label55)
        Me.TabPage2.Controls.Add(Label52)
        Me.TabPage2.Controls.Add(Me.tiporitenuta)
        Me.TabPage2.Controls.Add(Label51)
        Me.TabPage2.Controls.Add(Label50)
        Me.TabPage2.Controls.Add(Label49)
        Me.TabPage2.Controls.Add(Label48)
        Me.TabPage2.Controls.Add(Label47)
        Me.TabPage2.Controls.Add(Label46)
        Me.TabPage2.Controls.Add(Me.chkricalcolatotali)
        Me.TabPage2.Controls.Add(Label21)
        Me.TabPage2.Controls.Add(Label23)
        Me.TabPage2.Controls.Add(Label20)
        Me.TabPage2.Controls.Add(Me.grigliaiva)
        Me.TabPage2.Controls.Add(Label18)
        Me.TabPage2.Controls.Add(Label17)
        Me.TabPage2.Controls.Add(Label16)
        Me.TabPage2.Controls.Add(Label13)
        Me.TabPage2.Controls.Add(Label8)
        Me.TabPage2.Controls.Add(Me.baseimponibileritenutaPERC1)
        Me.TabPage2.Controls.Add(Me.causalepagamentoritenuta1)
        Me.TabPage2.Controls.Add(Me.aliquotaritenuta1)
        Me.TabPage2.Controls.Add(Me.importoritenuta1)
        Me.TabPage2.Controls.Add(Me.Arrotondamento)
        Me.TabPage2.Controls.Add(Me.aliquotaivamax)
        Me.TabPage2.Controls.Add(Me.baseimponibileritenutaPERC)
        Me.TabPage2.Controls.Add(Me.causalepagamentoritenuta)
        Me.TabPage2.Controls.Add(Me.aliquotaritenuta)
        Me.TabPage2.Controls.Add(Me.importoritenuta)
        Me.TabPage2.Controls.Add(Me.impostadibollo)
        Me.TabPage2.Controls.Add(Me.PagSuFatt)
        Me.TabPage2.Controls.Add(Me.nettodapagare)
        Me.TabPage2.Controls.Add(Me.totalefattura)
        Me.TabPage2.Controls.Add(Me.spese)
        Me.TabPage2.Controls.Add(Me.imballo)
        Me.TabPage2.Controls.Add(Me.trasporto)
        Me.TabPage2.Controls.Add(Me.totalesconto)
        Me.TabPage2.Controls.Add(Me.Sconto)
        Me.TabPage2.Controls.Add(Me.totalemerce)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1128, 426)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Fiscale"
        '
        'tiporitenuta1
        '
        Me.tiporitenuta1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tiporitenuta1.FormattingEnabled = True
        Me.tiporitenuta1.Items.AddRange(New Object() {"", "RT01", "RT02"})
        Me.tiporitenuta1.Location = New System.Drawing.Point(297, 261)
        Me.tiporitenuta1.Name = "tiporitenuta1"
        Me.tiporitenuta1.Size = New System.Drawing.Size(92, 21)
        Me.tiporitenuta1.TabIndex = 240
        '
        'bollovirtuale
        '
        Me.bollovirtuale.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.bollovirtuale.FormattingEnabled = True
        Me.bollovirtuale.Items.AddRange(New Object() {"", "SI", "NO"})
        Me.bollovirtuale.Location = New System.Drawing.Point(475, 205)
        Me.bollovirtuale.Name = "bollovirtuale"
        Me.bollovirtuale.Size = New System.Drawing.Size(92, 21)
        Me.bollovirtuale.TabIndex = 233
        '
        'tiporitenuta
        '
        Me.tiporitenuta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tiporitenuta.FormattingEnabled = True
        Me.tiporitenuta.Items.AddRange(New Object() {"", "RT01", "RT02"})
        Me.tiporitenuta.Location = New System.Drawing.Point(199, 260)
        Me.tiporitenuta.Name = "tiporitenuta"
        Me.tiporitenuta.Size = New System.Drawing.Size(92, 21)
        Me.tiporitenuta.TabIndex = 228
        '
        'chkricalcolatotali
        '
        Me.chkricalcolatotali.AutoSize = True
        Me.chkricalcolatotali.Location = New System.Drawing.Point(8, 138)
        Me.chkricalcolatotali.Name = "chkricalcolatotali"
        Me.chkricalcolatotali.Size = New System.Drawing.Size(95, 17)
        Me.chkricalcolatotali.TabIndex = 215
        Me.chkricalcolatotali.Text = "Ricalcola totali"
        Me.chkricalcolatotali.UseVisualStyleBackColor = True
        '
        'grigliaiva
        '
        Me.grigliaiva.AllowUserToAddRows = False
        Me.grigliaiva.AllowUserToDeleteRows = False
        Me.grigliaiva.AllowUserToOrderColumns = True
        Me.grigliaiva.AllowUserToResizeRows = False
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliaiva.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grigliaiva.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grigliaiva.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codiceiva, Me.Imponibile, Me.Aliquota, Me.Imposta, Me.Descrizione})
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grigliaiva.DefaultCellStyle = DataGridViewCellStyle6
        Me.grigliaiva.Location = New System.Drawing.Point(285, 17)
        Me.grigliaiva.Name = "grigliaiva"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliaiva.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grigliaiva.RowHeadersVisible = False
        Me.grigliaiva.Size = New System.Drawing.Size(516, 150)
        Me.grigliaiva.TabIndex = 100
        '
        'Codiceiva
        '
        Me.Codiceiva.HeaderText = "Codice iva"
        Me.Codiceiva.Name = "codiceiva"
        Me.Codiceiva.ReadOnly = True
        Me.Codiceiva.Width = 50
        '
        'Imponibile
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Imponibile.DefaultCellStyle = DataGridViewCellStyle8
        Me.Imponibile.HeaderText = "Imponibile"
        Me.Imponibile.Name = "imponibile"
        '
        'Aliquota
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Aliquota.DefaultCellStyle = DataGridViewCellStyle9
        Me.Aliquota.HeaderText = "Aliquota"
        Me.Aliquota.Name = "aliquota"
        Me.Aliquota.ReadOnly = True
        Me.Aliquota.Width = 50
        '
        'Imposta
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Imposta.DefaultCellStyle = DataGridViewCellStyle10
        Me.Imposta.HeaderText = "Imposta"
        Me.Imposta.Name = "imposta"
        '
        'Descrizione
        '
        Me.Descrizione.HeaderText = "Descrizione"
        Me.Descrizione.Name = "descrizione"
        Me.Descrizione.ReadOnly = True
        Me.Descrizione.Width = 200
        '
        'baseimponibileritenutaPERC1
        '
        Me.baseimponibileritenutaPERC1.Location = New System.Drawing.Point(296, 286)
        Me.baseimponibileritenutaPERC1.Name = "baseimponibileritenutaPERC1"
        Me.baseimponibileritenutaPERC1.Size = New System.Drawing.Size(93, 20)
        Me.baseimponibileritenutaPERC1.TabIndex = 241
        Me.baseimponibileritenutaPERC1.Text = "0,00"
        Me.baseimponibileritenutaPERC1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.baseimponibileritenutaPERC1.Tipo = 2
        '
        'causalepagamentoritenuta1
        '
        Me.causalepagamentoritenuta1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.causalepagamentoritenuta1.Location = New System.Drawing.Point(296, 363)
        Me.causalepagamentoritenuta1.Name = "causalepagamentoritenuta1"
        Me.causalepagamentoritenuta1.Size = New System.Drawing.Size(93, 20)
        Me.causalepagamentoritenuta1.TabIndex = 239
        Me.causalepagamentoritenuta1.Tipo = 0
        '
        'aliquotaritenuta1
        '
        Me.aliquotaritenuta1.Location = New System.Drawing.Point(295, 312)
        Me.aliquotaritenuta1.Name = "aliquotaritenuta1"
        Me.aliquotaritenuta1.Size = New System.Drawing.Size(93, 20)
        Me.aliquotaritenuta1.TabIndex = 238
        Me.aliquotaritenuta1.Text = "0,00"
        Me.aliquotaritenuta1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.aliquotaritenuta1.Tipo = 2
        '
        'importoritenuta1
        '
        Me.importoritenuta1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.importoritenuta1.Location = New System.Drawing.Point(296, 338)
        Me.importoritenuta1.Name = "importoritenuta1"
        Me.importoritenuta1.Size = New System.Drawing.Size(93, 20)
        Me.importoritenuta1.TabIndex = 237
        Me.importoritenuta1.Text = "0,00"
        Me.importoritenuta1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.importoritenuta1.Tipo = 2
        '
        'Arrotondamento
        '
        Me.Arrotondamento.Location = New System.Drawing.Point(708, 236)
        Me.Arrotondamento.Name = "Arrotondamento"
        Me.Arrotondamento.Size = New System.Drawing.Size(93, 20)
        Me.Arrotondamento.TabIndex = 235
        Me.Arrotondamento.Tipo = 2
        '
        'aliquotaivamax
        '
        Me.aliquotaivamax.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.aliquotaivamax.Location = New System.Drawing.Point(241, 106)
        Me.aliquotaivamax.Name = "aliquotaivamax"
        Me.aliquotaivamax.ReadOnly = True
        Me.aliquotaivamax.Size = New System.Drawing.Size(36, 20)
        Me.aliquotaivamax.TabIndex = 234
        Me.aliquotaivamax.Text = "0,00"
        Me.aliquotaivamax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.aliquotaivamax.Tipo = 2
        '
        'baseimponibileritenutaPERC
        '
        Me.baseimponibileritenutaPERC.Location = New System.Drawing.Point(198, 285)
        Me.baseimponibileritenutaPERC.Name = "baseimponibileritenutaPERC"
        Me.baseimponibileritenutaPERC.Size = New System.Drawing.Size(93, 20)
        Me.baseimponibileritenutaPERC.TabIndex = 229
        Me.baseimponibileritenutaPERC.Text = "0,00"
        Me.baseimponibileritenutaPERC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.baseimponibileritenutaPERC.Tipo = 2
        '
        'causalepagamentoritenuta
        '
        Me.causalepagamentoritenuta.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.causalepagamentoritenuta.Location = New System.Drawing.Point(198, 362)
        Me.causalepagamentoritenuta.Name = "causalepagamentoritenuta"
        Me.causalepagamentoritenuta.Size = New System.Drawing.Size(93, 20)
        Me.causalepagamentoritenuta.TabIndex = 226
        Me.causalepagamentoritenuta.Tipo = 0
        '
        'aliquotaritenuta
        '
        Me.aliquotaritenuta.Location = New System.Drawing.Point(197, 311)
        Me.aliquotaritenuta.Name = "aliquotaritenuta"
        Me.aliquotaritenuta.Size = New System.Drawing.Size(93, 20)
        Me.aliquotaritenuta.TabIndex = 224
        Me.aliquotaritenuta.Text = "0,00"
        Me.aliquotaritenuta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.aliquotaritenuta.Tipo = 2
        '
        'importoritenuta
        '
        Me.importoritenuta.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.importoritenuta.Location = New System.Drawing.Point(198, 337)
        Me.importoritenuta.Name = "importoritenuta"
        Me.importoritenuta.Size = New System.Drawing.Size(93, 20)
        Me.importoritenuta.TabIndex = 222
        Me.importoritenuta.Text = "0,00"
        Me.importoritenuta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.importoritenuta.Tipo = 2
        '
        'impostadibollo
        '
        Me.impostadibollo.Location = New System.Drawing.Point(475, 183)
        Me.impostadibollo.Name = "impostadibollo"
        Me.impostadibollo.Size = New System.Drawing.Size(93, 20)
        Me.impostadibollo.TabIndex = 216
        Me.impostadibollo.Tipo = 2
        '
        'PagSuFatt
        '
        Me.PagSuFatt.Location = New System.Drawing.Point(708, 212)
        Me.PagSuFatt.Name = "PagSuFatt"
        Me.PagSuFatt.Size = New System.Drawing.Size(93, 20)
        Me.PagSuFatt.TabIndex = 103
        Me.PagSuFatt.Tipo = 2
        '
        'nettodapagare
        '
        Me.nettodapagare.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.nettodapagare.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nettodapagare.Location = New System.Drawing.Point(669, 344)
        Me.nettodapagare.Name = "nettodapagare"
        Me.nettodapagare.ReadOnly = True
        Me.nettodapagare.Size = New System.Drawing.Size(132, 35)
        Me.nettodapagare.TabIndex = 101
        Me.nettodapagare.Tipo = 2
        '
        'totalefattura
        '
        Me.totalefattura.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalefattura.Location = New System.Drawing.Point(708, 183)
        Me.totalefattura.Name = "totalefattura"
        Me.totalefattura.ReadOnly = True
        Me.totalefattura.Size = New System.Drawing.Size(93, 20)
        Me.totalefattura.TabIndex = 101
        Me.totalefattura.Tipo = 2
        '
        'spese
        '
        Me.spese.Location = New System.Drawing.Point(142, 106)
        Me.spese.Name = "spese"
        Me.spese.Size = New System.Drawing.Size(93, 20)
        Me.spese.TabIndex = 98
        Me.spese.Tipo = 2
        '
        'imballo
        '
        Me.imballo.Location = New System.Drawing.Point(143, 77)
        Me.imballo.Name = "imballo"
        Me.imballo.Size = New System.Drawing.Size(93, 20)
        Me.imballo.TabIndex = 96
        Me.imballo.Tipo = 2
        '
        'trasporto
        '
        Me.trasporto.Location = New System.Drawing.Point(143, 51)
        Me.trasporto.Name = "trasporto"
        Me.trasporto.Size = New System.Drawing.Size(93, 20)
        Me.trasporto.TabIndex = 94
        Me.trasporto.Tipo = 2
        '
        'totalesconto
        '
        Me.totalesconto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalesconto.Location = New System.Drawing.Point(709, 283)
        Me.totalesconto.Name = "totalesconto"
        Me.totalesconto.Size = New System.Drawing.Size(93, 20)
        Me.totalesconto.TabIndex = 92
        Me.totalesconto.Text = "0,00"
        Me.totalesconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totalesconto.Tipo = 2
        '
        'Sconto
        '
        Me.Sconto.BackColor = System.Drawing.Color.White
        Me.Sconto.Location = New System.Drawing.Point(708, 260)
        Me.Sconto.Name = "Sconto"
        Me.Sconto.Size = New System.Drawing.Size(94, 20)
        Me.Sconto.TabIndex = 90
        Me.Sconto.Tipo = 0
        '
        'totalemerce
        '
        Me.totalemerce.BackColor = System.Drawing.Color.White
        Me.totalemerce.Location = New System.Drawing.Point(143, 17)
        Me.totalemerce.Name = "totalemerce"
        Me.totalemerce.ReadOnly = True
        Me.totalemerce.Size = New System.Drawing.Size(93, 20)
        Me.totalemerce.TabIndex = 88
        Me.totalemerce.Text = "0,00"
        Me.totalemerce.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totalemerce.Tipo = 2
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.LightGray
        Me.TabPage3.Controls.Add(Me.Fatturato)
        Me.TabPage3.Controls.Add(Label71)
        Me.TabPage3.Controls.Add(Label70)
        Me.TabPage3.Controls.Add(Label69)
        Me.TabPage3.Controls.Add(Label68)
        Me.TabPage3.Controls.Add(Me.Prezziinbolla)
        Me.TabPage3.Controls.Add(Label45)
        Me.TabPage3.Controls.Add(Me.notebis)
        Me.TabPage3.Controls.Add(Me.grigliascadenze)
        Me.TabPage3.Controls.Add(Label28)
        Me.TabPage3.Controls.Add(Label30)
        Me.TabPage3.Controls.Add(Label29)
        Me.TabPage3.Controls.Add(Label26)
        Me.TabPage3.Controls.Add(Label27)
        Me.TabPage3.Controls.Add(Label25)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.TipoDas)
        Me.TabPage3.Controls.Add(Me.NumeroDocumentoCollegato)
        Me.TabPage3.Controls.Add(Me.dataDocumentoCollegato)
        Me.TabPage3.Controls.Add(Me.IdDocumentoCollegato)
        Me.TabPage3.Controls.Add(Me.orapartenza)
        Me.TabPage3.Controls.Add(Me.datapartenza)
        Me.TabPage3.Controls.Add(Me.peso)
        Me.TabPage3.Controls.Add(Me.aspettoesteriore)
        Me.TabPage3.Controls.Add(Me.Ncolli)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1128, 426)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Dati trasporto"
        '
        'Fatturato
        '
        Me.Fatturato.AutoSize = True
        Me.Fatturato.Location = New System.Drawing.Point(14, 242)
        Me.Fatturato.Name = "Fatturato"
        Me.Fatturato.Size = New System.Drawing.Size(68, 17)
        Me.Fatturato.TabIndex = 234
        Me.Fatturato.Text = "Fatturato"
        Me.Fatturato.UseVisualStyleBackColor = True
        '
        'Prezziinbolla
        '
        Me.Prezziinbolla.AutoSize = True
        Me.Prezziinbolla.Location = New System.Drawing.Point(14, 224)
        Me.Prezziinbolla.Name = "Prezziinbolla"
        Me.Prezziinbolla.Size = New System.Drawing.Size(90, 17)
        Me.Prezziinbolla.TabIndex = 105
        Me.Prezziinbolla.Text = "Prezzi in bolla"
        Me.Prezziinbolla.UseVisualStyleBackColor = True
        '
        'notebis
        '
        Me.notebis.Location = New System.Drawing.Point(8, 306)
        Me.notebis.Multiline = True
        Me.notebis.Name = "notebis"
        Me.notebis.Size = New System.Drawing.Size(557, 114)
        Me.notebis.TabIndex = 103
        '
        'grigliascadenze
        '
        Me.grigliascadenze.AllowUserToOrderColumns = True
        Me.grigliascadenze.AllowUserToResizeRows = False
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliascadenze.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.grigliascadenze.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grigliascadenze.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.nrata, Me.Scadenza, Me.Importo})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grigliascadenze.DefaultCellStyle = DataGridViewCellStyle12
        Me.grigliascadenze.Location = New System.Drawing.Point(573, 71)
        Me.grigliascadenze.Name = "grigliascadenze"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliascadenze.RowHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.grigliascadenze.Size = New System.Drawing.Size(295, 150)
        Me.grigliascadenze.TabIndex = 101
        '
        'nrata
        '
        Me.nrata.HeaderText = "N. rata"
        Me.nrata.Name = "NRata"
        Me.nrata.ReadOnly = True
        Me.nrata.Width = 50
        '
        'Scadenza
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Scadenza.DefaultCellStyle = DataGridViewCellStyle14
        Me.Scadenza.HeaderText = "Scadenza"
        Me.Scadenza.Name = "Scadenza"
        '
        'Importo
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Importo.DefaultCellStyle = DataGridViewCellStyle15
        Me.Importo.HeaderText = "Importo"
        Me.Importo.Name = "Importo"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.vettoreaggiungi)
        Me.GroupBox1.Controls.Add(Me.dativettore)
        Me.GroupBox1.Controls.Add(Label24)
        Me.GroupBox1.Controls.Add(Me.opt_vettore)
        Me.GroupBox1.Controls.Add(Me.opt_destinatario)
        Me.GroupBox1.Controls.Add(Me.opt_mittente)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 19)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(297, 217)
        Me.GroupBox1.TabIndex = 100
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Trasporto a cura del"
        '
        'vettoreaggiungi
        '
        Me.vettoreaggiungi.Location = New System.Drawing.Point(141, 109)
        Me.vettoreaggiungi.Name = "vettoreaggiungi"
        Me.vettoreaggiungi.Size = New System.Drawing.Size(26, 18)
        Me.vettoreaggiungi.TabIndex = 104
        Me.vettoreaggiungi.Text = "+"
        Me.vettoreaggiungi.UseVisualStyleBackColor = True
        '
        'dativettore
        '
        Me.dativettore.Location = New System.Drawing.Point(6, 133)
        Me.dativettore.Multiline = True
        Me.dativettore.Name = "dativettore"
        Me.dativettore.Size = New System.Drawing.Size(272, 66)
        Me.dativettore.TabIndex = 103
        '
        'opt_vettore
        '
        Me.opt_vettore.AutoSize = True
        Me.opt_vettore.Location = New System.Drawing.Point(6, 75)
        Me.opt_vettore.Name = "opt_vettore"
        Me.opt_vettore.Size = New System.Drawing.Size(59, 17)
        Me.opt_vettore.TabIndex = 1
        Me.opt_vettore.Text = "Vettore"
        Me.opt_vettore.UseVisualStyleBackColor = True
        '
        'opt_destinatario
        '
        Me.opt_destinatario.AutoSize = True
        Me.opt_destinatario.Location = New System.Drawing.Point(6, 52)
        Me.opt_destinatario.Name = "opt_destinatario"
        Me.opt_destinatario.Size = New System.Drawing.Size(81, 17)
        Me.opt_destinatario.TabIndex = 1
        Me.opt_destinatario.Text = "Destinatario"
        Me.opt_destinatario.UseVisualStyleBackColor = True
        '
        'opt_mittente
        '
        Me.opt_mittente.AutoSize = True
        Me.opt_mittente.Checked = True
        Me.opt_mittente.Location = New System.Drawing.Point(6, 29)
        Me.opt_mittente.Name = "opt_mittente"
        Me.opt_mittente.Size = New System.Drawing.Size(63, 17)
        Me.opt_mittente.TabIndex = 1
        Me.opt_mittente.TabStop = True
        Me.opt_mittente.Text = "Mittente"
        Me.opt_mittente.UseVisualStyleBackColor = True
        '
        'TipoDas
        '
        Me.TipoDas.BackColor = System.Drawing.Color.White
        Me.TipoDas.Location = New System.Drawing.Point(459, 147)
        Me.TipoDas.Name = "TipoDas"
        Me.TipoDas.Size = New System.Drawing.Size(53, 20)
        Me.TipoDas.TabIndex = 233
        Me.TipoDas.Tipo = 0
        '
        'NumeroDocumentoCollegato
        '
        Me.NumeroDocumentoCollegato.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NumeroDocumentoCollegato.Location = New System.Drawing.Point(459, 218)
        Me.NumeroDocumentoCollegato.Name = "NumeroDocumentoCollegato"
        Me.NumeroDocumentoCollegato.Size = New System.Drawing.Size(93, 20)
        Me.NumeroDocumentoCollegato.TabIndex = 230
        Me.NumeroDocumentoCollegato.Tipo = 0
        '
        'dataDocumentoCollegato
        '
        Me.dataDocumentoCollegato.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dataDocumentoCollegato.Location = New System.Drawing.Point(459, 194)
        Me.dataDocumentoCollegato.Name = "dataDocumentoCollegato"
        Me.dataDocumentoCollegato.Size = New System.Drawing.Size(93, 20)
        Me.dataDocumentoCollegato.TabIndex = 228
        Me.dataDocumentoCollegato.Tipo = 1
        '
        'IdDocumentoCollegato
        '
        Me.IdDocumentoCollegato.BackColor = System.Drawing.Color.White
        Me.IdDocumentoCollegato.Location = New System.Drawing.Point(459, 171)
        Me.IdDocumentoCollegato.Name = "IdDocumentoCollegato"
        Me.IdDocumentoCollegato.Size = New System.Drawing.Size(53, 20)
        Me.IdDocumentoCollegato.TabIndex = 227
        Me.IdDocumentoCollegato.Tipo = 0
        '
        'orapartenza
        '
        Me.orapartenza.Location = New System.Drawing.Point(459, 116)
        Me.orapartenza.Name = "orapartenza"
        Me.orapartenza.Size = New System.Drawing.Size(93, 20)
        Me.orapartenza.TabIndex = 96
        Me.orapartenza.Tipo = 0
        '
        'datapartenza
        '
        Me.datapartenza.Location = New System.Drawing.Point(459, 91)
        Me.datapartenza.Name = "datapartenza"
        Me.datapartenza.Size = New System.Drawing.Size(93, 20)
        Me.datapartenza.TabIndex = 94
        Me.datapartenza.Tipo = 1
        '
        'peso
        '
        Me.peso.BackColor = System.Drawing.Color.White
        Me.peso.Location = New System.Drawing.Point(459, 65)
        Me.peso.Name = "peso"
        Me.peso.Size = New System.Drawing.Size(53, 20)
        Me.peso.TabIndex = 93
        Me.peso.Tipo = 0
        '
        'aspettoesteriore
        '
        Me.aspettoesteriore.BackColor = System.Drawing.Color.White
        Me.aspettoesteriore.Location = New System.Drawing.Point(459, 19)
        Me.aspettoesteriore.Name = "aspettoesteriore"
        Me.aspettoesteriore.Size = New System.Drawing.Size(340, 20)
        Me.aspettoesteriore.TabIndex = 92
        Me.aspettoesteriore.Tipo = 0
        '
        'Ncolli
        '
        Me.Ncolli.BackColor = System.Drawing.Color.White
        Me.Ncolli.Location = New System.Drawing.Point(459, 42)
        Me.Ncolli.Name = "Ncolli"
        Me.Ncolli.Size = New System.Drawing.Size(53, 20)
        Me.Ncolli.TabIndex = 92
        Me.Ncolli.Tipo = 0
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.LightGray
        Me.TabPage4.Controls.Add(Label73)
        Me.TabPage4.Controls.Add(Me.TerminaleN)
        Me.TabPage4.Controls.Add(Label19)
        Me.TabPage4.Controls.Add(Me.operatore)
        Me.TabPage4.Controls.Add(Label72)
        Me.TabPage4.Controls.Add(Me.NonStampareRiquadroiva)
        Me.TabPage4.Controls.Add(Me.Button11)
        Me.TabPage4.Controls.Add(Me.StampaImmagineArticolo)
        Me.TabPage4.Controls.Add(Me.Button10)
        Me.TabPage4.Controls.Add(Me.Button8)
        Me.TabPage4.Controls.Add(Label64)
        Me.TabPage4.Controls.Add(Label63)
        Me.TabPage4.Controls.Add(Label62)
        Me.TabPage4.Controls.Add(Label61)
        Me.TabPage4.Controls.Add(Me.dettaglioaprezziivaesclusa)
        Me.TabPage4.Controls.Add(Me.stampatotaledocumento)
        Me.TabPage4.Controls.Add(Me.Prezziivainclusa)
        Me.TabPage4.Controls.Add(Me.StampaCodiciArticolo)
        Me.TabPage4.Controls.Add(Me.MemorizzaInPartitario)
        Me.TabPage4.Controls.Add(Me.seguefattura)
        Me.TabPage4.Controls.Add(Me.IntestazioneAlternativa)
        Me.TabPage4.Controls.Add(Me.fatturatonumerofattura)
        Me.TabPage4.Controls.Add(Me.nomefilexml)
        Me.TabPage4.Controls.Add(Me.fatturatodatafattura)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1128, 426)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Parametri"
        '
        'operatore
        '
        Me.operatore.BackColor = System.Drawing.Color.White
        Me.operatore.Location = New System.Drawing.Point(597, 98)
        Me.operatore.Name = "operatore"
        Me.operatore.Size = New System.Drawing.Size(93, 20)
        Me.operatore.TabIndex = 222
        Me.operatore.Tipo = 0
        '
        'NonStampareRiquadroiva
        '
        Me.NonStampareRiquadroiva.AutoSize = True
        Me.NonStampareRiquadroiva.Location = New System.Drawing.Point(14, 175)
        Me.NonStampareRiquadroiva.Name = "NonStampareRiquadroiva"
        Me.NonStampareRiquadroiva.Size = New System.Drawing.Size(150, 17)
        Me.NonStampareRiquadroiva.TabIndex = 219
        Me.NonStampareRiquadroiva.Text = "Non stampare riquadro iva"
        Me.NonStampareRiquadroiva.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(276, 55)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(137, 31)
        Me.Button11.TabIndex = 218
        Me.Button11.Text = "Progressivi"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'StampaImmagineArticolo
        '
        Me.StampaImmagineArticolo.AutoSize = True
        Me.StampaImmagineArticolo.Location = New System.Drawing.Point(14, 98)
        Me.StampaImmagineArticolo.Name = "StampaImmagineArticolo"
        Me.StampaImmagineArticolo.Size = New System.Drawing.Size(146, 17)
        Me.StampaImmagineArticolo.TabIndex = 217
        Me.StampaImmagineArticolo.Text = "Stampa immagine articolo"
        Me.StampaImmagineArticolo.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(276, 18)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(137, 31)
        Me.Button10.TabIndex = 216
        Me.Button10.Text = "Modulo fattura"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(954, 74)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(34, 23)
        Me.Button8.TabIndex = 215
        Me.Button8.Text = "..."
        Me.Button8.UseVisualStyleBackColor = True
        '
        'dettaglioaprezziivaesclusa
        '
        Me.dettaglioaprezziivaesclusa.AutoSize = True
        Me.dettaglioaprezziivaesclusa.Location = New System.Drawing.Point(14, 121)
        Me.dettaglioaprezziivaesclusa.Name = "dettaglioaprezziivaesclusa"
        Me.dettaglioaprezziivaesclusa.Size = New System.Drawing.Size(163, 17)
        Me.dettaglioaprezziivaesclusa.TabIndex = 206
        Me.dettaglioaprezziivaesclusa.Text = "Dettaglio a prezzi iva esclusa"
        Me.dettaglioaprezziivaesclusa.UseVisualStyleBackColor = True
        '
        'stampatotaledocumento
        '
        Me.stampatotaledocumento.AutoSize = True
        Me.stampatotaledocumento.Checked = True
        Me.stampatotaledocumento.CheckState = System.Windows.Forms.CheckState.Checked
        Me.stampatotaledocumento.Location = New System.Drawing.Point(14, 193)
        Me.stampatotaledocumento.Name = "stampatotaledocumento"
        Me.stampatotaledocumento.Size = New System.Drawing.Size(112, 17)
        Me.stampatotaledocumento.TabIndex = 101
        Me.stampatotaledocumento.Text = "Totale documento"
        Me.stampatotaledocumento.UseVisualStyleBackColor = True
        '
        'Prezziivainclusa
        '
        Me.Prezziivainclusa.AutoSize = True
        Me.Prezziivainclusa.Location = New System.Drawing.Point(14, 157)
        Me.Prezziivainclusa.Name = "Prezziivainclusa"
        Me.Prezziivainclusa.Size = New System.Drawing.Size(107, 17)
        Me.Prezziivainclusa.TabIndex = 100
        Me.Prezziivainclusa.Text = "Prezzi iva inclusa"
        Me.Prezziivainclusa.UseVisualStyleBackColor = True
        '
        'StampaCodiciArticolo
        '
        Me.StampaCodiciArticolo.AutoSize = True
        Me.StampaCodiciArticolo.Checked = True
        Me.StampaCodiciArticolo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StampaCodiciArticolo.Location = New System.Drawing.Point(14, 75)
        Me.StampaCodiciArticolo.Name = "StampaCodiciArticolo"
        Me.StampaCodiciArticolo.Size = New System.Drawing.Size(134, 17)
        Me.StampaCodiciArticolo.TabIndex = 100
        Me.StampaCodiciArticolo.Text = "Stampa codice articolo"
        Me.StampaCodiciArticolo.UseVisualStyleBackColor = True
        '
        'MemorizzaInPartitario
        '
        Me.MemorizzaInPartitario.AutoSize = True
        Me.MemorizzaInPartitario.Checked = True
        Me.MemorizzaInPartitario.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MemorizzaInPartitario.Location = New System.Drawing.Point(14, 55)
        Me.MemorizzaInPartitario.Name = "MemorizzaInPartitario"
        Me.MemorizzaInPartitario.Size = New System.Drawing.Size(130, 17)
        Me.MemorizzaInPartitario.TabIndex = 100
        Me.MemorizzaInPartitario.Text = "Memorizza in partitario"
        Me.MemorizzaInPartitario.UseVisualStyleBackColor = True
        '
        'seguefattura
        '
        Me.seguefattura.AutoSize = True
        Me.seguefattura.Checked = True
        Me.seguefattura.CheckState = System.Windows.Forms.CheckState.Checked
        Me.seguefattura.Location = New System.Drawing.Point(14, 32)
        Me.seguefattura.Name = "seguefattura"
        Me.seguefattura.Size = New System.Drawing.Size(90, 17)
        Me.seguefattura.TabIndex = 100
        Me.seguefattura.Text = "Segue fattura"
        Me.seguefattura.UseVisualStyleBackColor = True
        '
        'IntestazioneAlternativa
        '
        Me.IntestazioneAlternativa.Location = New System.Drawing.Point(8, 319)
        Me.IntestazioneAlternativa.Multiline = True
        Me.IntestazioneAlternativa.Name = "IntestazioneAlternativa"
        Me.IntestazioneAlternativa.Size = New System.Drawing.Size(357, 90)
        Me.IntestazioneAlternativa.TabIndex = 220
        Me.IntestazioneAlternativa.Tipo = 0
        '
        'fatturatonumerofattura
        '
        Me.fatturatonumerofattura.BackColor = System.Drawing.Color.White
        Me.fatturatonumerofattura.Location = New System.Drawing.Point(597, 48)
        Me.fatturatonumerofattura.Name = "fatturatonumerofattura"
        Me.fatturatonumerofattura.Size = New System.Drawing.Size(93, 20)
        Me.fatturatonumerofattura.TabIndex = 213
        Me.fatturatonumerofattura.Text = "v"
        Me.fatturatonumerofattura.Tipo = 0
        '
        'nomefilexml
        '
        Me.nomefilexml.BackColor = System.Drawing.Color.White
        Me.nomefilexml.Location = New System.Drawing.Point(597, 75)
        Me.nomefilexml.Name = "nomefilexml"
        Me.nomefilexml.Size = New System.Drawing.Size(351, 20)
        Me.nomefilexml.TabIndex = 211
        Me.nomefilexml.Tipo = 0
        '
        'fatturatodatafattura
        '
        Me.fatturatodatafattura.BackColor = System.Drawing.Color.White
        Me.fatturatodatafattura.Location = New System.Drawing.Point(597, 18)
        Me.fatturatodatafattura.Name = "fatturatodatafattura"
        Me.fatturatodatafattura.Size = New System.Drawing.Size(93, 20)
        Me.fatturatodatafattura.TabIndex = 209
        Me.fatturatodatafattura.Text = "  /  /  "
        Me.fatturatodatafattura.Tipo = 1
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.LightGray
        Me.TabPage5.Controls.Add(Label32)
        Me.TabPage5.Controls.Add(Me.griglia)
        Me.TabPage5.Controls.Add(Me.txt_nav)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1128, 426)
        Me.TabPage5.TabIndex = 101
        Me.TabPage5.Text = "Corpo documento"
        '
        'griglia
        '
        Me.griglia.AllowUserToResizeRows = False
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.LightCyan
        Me.griglia.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.griglia.DefaultCellStyle = DataGridViewCellStyle18
        Me.griglia.Location = New System.Drawing.Point(11, 6)
        Me.griglia.Name = "griglia"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.griglia.RowHeadersVisible = False
        Me.griglia.Size = New System.Drawing.Size(828, 336)
        Me.griglia.TabIndex = 213
        '
        'txt_nav
        '
        Me.txt_nav.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txt_nav.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nav.Location = New System.Drawing.Point(146, 357)
        Me.txt_nav.Name = "txt_nav"
        Me.txt_nav.ReadOnly = True
        Me.txt_nav.Size = New System.Drawing.Size(53, 20)
        Me.txt_nav.TabIndex = 214
        Me.txt_nav.Tipo = 0
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.LightGray
        Me.TabPage6.Controls.Add(Me.Button14)
        Me.TabPage6.Controls.Add(Me.Label34)
        Me.TabPage6.Controls.Add(Label66)
        Me.TabPage6.Controls.Add(Label67)
        Me.TabPage6.Controls.Add(Label57)
        Me.TabPage6.Controls.Add(Me.Label58)
        Me.TabPage6.Controls.Add(Label59)
        Me.TabPage6.Controls.Add(Me.Button7)
        Me.TabPage6.Controls.Add(Label56)
        Me.TabPage6.Controls.Add(Label53)
        Me.TabPage6.Controls.Add(Me.Label54)
        Me.TabPage6.Controls.Add(Label6)
        Me.TabPage6.Controls.Add(Label4)
        Me.TabPage6.Controls.Add(Me.lbl_checkiban)
        Me.TabPage6.Controls.Add(Label43)
        Me.TabPage6.Controls.Add(Label42)
        Me.TabPage6.Controls.Add(Label40)
        Me.TabPage6.Controls.Add(Label39)
        Me.TabPage6.Controls.Add(Label37)
        Me.TabPage6.Controls.Add(Label38)
        Me.TabPage6.Controls.Add(Label36)
        Me.TabPage6.Controls.Add(Label35)
        Me.TabPage6.Controls.Add(Me.DatiFattureCollegateIdDocumento)
        Me.TabPage6.Controls.Add(Me.DatiFattureCollegateData)
        Me.TabPage6.Controls.Add(Me.riferimentoamministrazione)
        Me.TabPage6.Controls.Add(Me.DatiConvenzioneIdDocuemnto)
        Me.TabPage6.Controls.Add(Me.filedaallegarealXml)
        Me.TabPage6.Controls.Add(Me.NumItemOrdine)
        Me.TabPage6.Controls.Add(Me.nordine)
        Me.TabPage6.Controls.Add(Me.dataordine)
        Me.TabPage6.Controls.Add(Me.codicecup)
        Me.TabPage6.Controls.Add(Me.codicecig)
        Me.TabPage6.Controls.Add(Me.IstitutoFinanziario)
        Me.TabPage6.Controls.Add(Me.iban)
        Me.TabPage6.Controls.Add(Me.riferimentonormativo)
        Me.TabPage6.Controls.Add(Me.esigibilitaiva)
        Me.TabPage6.Controls.Add(Me.datafineperiodo)
        Me.TabPage6.Controls.Add(Me.datainizioperiodo)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(1128, 426)
        Me.TabPage6.TabIndex = 102
        Me.TabPage6.Text = "Fattura elettronica"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(529, 305)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(34, 23)
        Me.Button14.TabIndex = 261
        Me.Button14.Text = "Vis."
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AllowDrop = True
        Me.Label34.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label34.Location = New System.Drawing.Point(489, 210)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(314, 22)
        Me.Label34.TabIndex = 260
        Me.Label34.Text = "2.1.6   <DatiFattureCollegate>"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label58
        '
        Me.Label58.AllowDrop = True
        Me.Label58.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label58.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label58.Location = New System.Drawing.Point(8, 328)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(475, 22)
        Me.Label58.TabIndex = 253
        Me.Label58.Text = "Dati convenzione"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(489, 305)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(34, 23)
        Me.Button7.TabIndex = 16
        Me.Button7.Text = "..."
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label54
        '
        Me.Label54.AllowDrop = True
        Me.Label54.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label54.Location = New System.Drawing.Point(8, 159)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(475, 22)
        Me.Label54.TabIndex = 243
        Me.Label54.Text = "Dati ordine acquisto"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_checkiban
        '
        Me.lbl_checkiban.AllowDrop = True
        Me.lbl_checkiban.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_checkiban.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_checkiban.Location = New System.Drawing.Point(489, 107)
        Me.lbl_checkiban.Name = "lbl_checkiban"
        Me.lbl_checkiban.Size = New System.Drawing.Size(52, 22)
        Me.lbl_checkiban.TabIndex = 237
        Me.lbl_checkiban.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DatiFattureCollegateIdDocumento
        '
        Me.DatiFattureCollegateIdDocumento.Location = New System.Drawing.Point(668, 235)
        Me.DatiFattureCollegateIdDocumento.Name = "DatiFattureCollegateIdDocumento"
        Me.DatiFattureCollegateIdDocumento.Size = New System.Drawing.Size(179, 20)
        Me.DatiFattureCollegateIdDocumento.TabIndex = 14
        Me.DatiFattureCollegateIdDocumento.Tipo = 0
        '
        'DatiFattureCollegateData
        '
        Me.DatiFattureCollegateData.Location = New System.Drawing.Point(668, 261)
        Me.DatiFattureCollegateData.Name = "DatiFattureCollegateData"
        Me.DatiFattureCollegateData.Size = New System.Drawing.Size(93, 20)
        Me.DatiFattureCollegateData.TabIndex = 15
        Me.DatiFattureCollegateData.Tipo = 1
        '
        'riferimentoamministrazione
        '
        Me.riferimentoamministrazione.BackColor = System.Drawing.Color.White
        Me.riferimentoamministrazione.Location = New System.Drawing.Point(668, 186)
        Me.riferimentoamministrazione.Name = "riferimentoamministrazione"
        Me.riferimentoamministrazione.Size = New System.Drawing.Size(322, 20)
        Me.riferimentoamministrazione.TabIndex = 13
        Me.riferimentoamministrazione.Tipo = 0
        '
        'DatiConvenzioneIdDocuemnto
        '
        Me.DatiConvenzioneIdDocuemnto.Location = New System.Drawing.Point(143, 353)
        Me.DatiConvenzioneIdDocuemnto.Name = "DatiConvenzioneIdDocuemnto"
        Me.DatiConvenzioneIdDocuemnto.Size = New System.Drawing.Size(340, 20)
        Me.DatiConvenzioneIdDocuemnto.TabIndex = 12
        Me.DatiConvenzioneIdDocuemnto.Tipo = 0
        '
        'filedaallegarealXml
        '
        Me.filedaallegarealXml.BackColor = System.Drawing.Color.White
        Me.filedaallegarealXml.Location = New System.Drawing.Point(143, 305)
        Me.filedaallegarealXml.Name = "filedaallegarealXml"
        Me.filedaallegarealXml.Size = New System.Drawing.Size(340, 20)
        Me.filedaallegarealXml.TabIndex = 11
        Me.filedaallegarealXml.Tipo = 0
        '
        'NumItemOrdine
        '
        Me.NumItemOrdine.Location = New System.Drawing.Point(143, 210)
        Me.NumItemOrdine.Name = "NumItemOrdine"
        Me.NumItemOrdine.Size = New System.Drawing.Size(237, 20)
        Me.NumItemOrdine.TabIndex = 7
        Me.NumItemOrdine.Tipo = 0
        '
        'nordine
        '
        Me.nordine.Location = New System.Drawing.Point(143, 235)
        Me.nordine.Name = "nordine"
        Me.nordine.Size = New System.Drawing.Size(340, 20)
        Me.nordine.TabIndex = 8
        Me.nordine.Tipo = 0
        '
        'dataordine
        '
        Me.dataordine.Location = New System.Drawing.Point(143, 186)
        Me.dataordine.Name = "dataordine"
        Me.dataordine.Size = New System.Drawing.Size(93, 20)
        Me.dataordine.TabIndex = 6
        Me.dataordine.Tipo = 1
        '
        'codicecup
        '
        Me.codicecup.BackColor = System.Drawing.Color.White
        Me.codicecup.Location = New System.Drawing.Point(143, 281)
        Me.codicecup.Name = "codicecup"
        Me.codicecup.Size = New System.Drawing.Size(340, 20)
        Me.codicecup.TabIndex = 10
        Me.codicecup.Tipo = 0
        '
        'codicecig
        '
        Me.codicecig.BackColor = System.Drawing.Color.White
        Me.codicecig.Location = New System.Drawing.Point(143, 258)
        Me.codicecig.Name = "codicecig"
        Me.codicecig.Size = New System.Drawing.Size(340, 20)
        Me.codicecig.TabIndex = 9
        Me.codicecig.Tipo = 0
        '
        'IstitutoFinanziario
        '
        Me.IstitutoFinanziario.BackColor = System.Drawing.Color.White
        Me.IstitutoFinanziario.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.IstitutoFinanziario.Location = New System.Drawing.Point(143, 130)
        Me.IstitutoFinanziario.Name = "IstitutoFinanziario"
        Me.IstitutoFinanziario.Size = New System.Drawing.Size(340, 20)
        Me.IstitutoFinanziario.TabIndex = 5
        Me.IstitutoFinanziario.Tipo = 0
        '
        'iban
        '
        Me.iban.BackColor = System.Drawing.Color.White
        Me.iban.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.iban.Location = New System.Drawing.Point(143, 107)
        Me.iban.Name = "iban"
        Me.iban.Size = New System.Drawing.Size(340, 20)
        Me.iban.TabIndex = 4
        Me.iban.Tipo = 0
        '
        'riferimentonormativo
        '
        Me.riferimentonormativo.BackColor = System.Drawing.Color.White
        Me.riferimentonormativo.Location = New System.Drawing.Point(143, 61)
        Me.riferimentonormativo.Name = "riferimentonormativo"
        Me.riferimentonormativo.Size = New System.Drawing.Size(660, 20)
        Me.riferimentonormativo.TabIndex = 2
        Me.riferimentonormativo.Tipo = 0
        '
        'esigibilitaiva
        '
        Me.esigibilitaiva.BackColor = System.Drawing.Color.White
        Me.esigibilitaiva.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.esigibilitaiva.Location = New System.Drawing.Point(143, 84)
        Me.esigibilitaiva.Name = "esigibilitaiva"
        Me.esigibilitaiva.Size = New System.Drawing.Size(53, 20)
        Me.esigibilitaiva.TabIndex = 3
        Me.esigibilitaiva.Tipo = 0
        '
        'datafineperiodo
        '
        Me.datafineperiodo.Location = New System.Drawing.Point(143, 37)
        Me.datafineperiodo.Name = "datafineperiodo"
        Me.datafineperiodo.Size = New System.Drawing.Size(93, 20)
        Me.datafineperiodo.TabIndex = 1
        Me.datafineperiodo.Tipo = 1
        '
        'datainizioperiodo
        '
        Me.datainizioperiodo.BackColor = System.Drawing.Color.White
        Me.datainizioperiodo.Location = New System.Drawing.Point(143, 13)
        Me.datainizioperiodo.Name = "datainizioperiodo"
        Me.datainizioperiodo.Size = New System.Drawing.Size(93, 20)
        Me.datainizioperiodo.TabIndex = 0
        Me.datainizioperiodo.Text = "  /  /  "
        Me.datainizioperiodo.Tipo = 1
        '
        'Button13
        '
        Me.Button13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button13.Location = New System.Drawing.Point(657, 456)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(99, 39)
        Me.Button13.TabIndex = 261
        Me.Button13.Text = "Anteprima fattura elettronica"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'btn_stampa
        '
        Me.btn_stampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_stampa.Location = New System.Drawing.Point(0, 460)
        Me.btn_stampa.Name = "btn_stampa"
        Me.btn_stampa.Size = New System.Drawing.Size(99, 39)
        Me.btn_stampa.TabIndex = 100
        Me.btn_stampa.Text = "Stampa documento"
        Me.btn_stampa.UseVisualStyleBackColor = True
        '
        'btn_salvanonstampa
        '
        Me.btn_salvanonstampa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_salvanonstampa.Location = New System.Drawing.Point(447, 457)
        Me.btn_salvanonstampa.Name = "btn_salvanonstampa"
        Me.btn_salvanonstampa.Size = New System.Drawing.Size(99, 39)
        Me.btn_salvanonstampa.TabIndex = 101
        Me.btn_salvanonstampa.Text = "Salva documento"
        Me.btn_salvanonstampa.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(1077, 457)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(99, 39)
        Me.btn_chiudi.TabIndex = 102
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'cmbstampanti
        '
        Me.cmbstampanti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbstampanti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbstampanti.FormattingEnabled = True
        Me.cmbstampanti.Location = New System.Drawing.Point(105, 475)
        Me.cmbstampanti.Name = "cmbstampanti"
        Me.cmbstampanti.Size = New System.Drawing.Size(336, 21)
        Me.cmbstampanti.TabIndex = 204
        '
        'btn_invioemail
        '
        Me.btn_invioemail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_invioemail.Location = New System.Drawing.Point(972, 456)
        Me.btn_invioemail.Name = "btn_invioemail"
        Me.btn_invioemail.Size = New System.Drawing.Size(99, 39)
        Me.btn_invioemail.TabIndex = 223
        Me.btn_invioemail.Text = "Invia e-mail"
        Me.btn_invioemail.UseVisualStyleBackColor = True
        '
        'btn_pdf
        '
        Me.btn_pdf.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_pdf.Location = New System.Drawing.Point(762, 457)
        Me.btn_pdf.Name = "btn_pdf"
        Me.btn_pdf.Size = New System.Drawing.Size(99, 39)
        Me.btn_pdf.TabIndex = 224
        Me.btn_pdf.Text = "PDF"
        Me.btn_pdf.UseVisualStyleBackColor = True
        '
        'btn_pdfanteprima
        '
        Me.btn_pdfanteprima.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_pdfanteprima.Location = New System.Drawing.Point(552, 456)
        Me.btn_pdfanteprima.Name = "btn_pdfanteprima"
        Me.btn_pdfanteprima.Size = New System.Drawing.Size(99, 39)
        Me.btn_pdfanteprima.TabIndex = 225
        Me.btn_pdfanteprima.Text = "PDF Anteprima"
        Me.btn_pdfanteprima.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Button15
        '
        Me.Button15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button15.Location = New System.Drawing.Point(867, 456)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(99, 39)
        Me.Button15.TabIndex = 262
        Me.Button15.Text = "Invia e-mail e stampa"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Label73
        '
        Label73.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label73.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label73.Location = New System.Drawing.Point(462, 121)
        Label73.Name = "Label73"
        Label73.Size = New System.Drawing.Size(129, 20)
        Label73.TabIndex = 225
        Label73.Text = "Terminale N"
        '
        'TerminaleN
        '
        Me.TerminaleN.BackColor = System.Drawing.Color.White
        Me.TerminaleN.Location = New System.Drawing.Point(597, 121)
        Me.TerminaleN.Name = "TerminaleN"
        Me.TerminaleN.Size = New System.Drawing.Size(93, 20)
        Me.TerminaleN.TabIndex = 224
        Me.TerminaleN.Tipo = 0
        '
        'frmfattura
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(1141, 530)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.btn_pdfanteprima)
        Me.Controls.Add(Me.btn_pdf)
        Me.Controls.Add(Me.btn_invioemail)
        Me.Controls.Add(Label33)
        Me.Controls.Add(Me.cmbstampanti)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_salvanonstampa)
        Me.Controls.Add(Me.btn_stampa)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmfattura"
        Me.ShowInTaskbar = False
        Me.Text = "Emissione documento"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grigliatipodocumento, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.grigliaiva, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.grigliascadenze, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
