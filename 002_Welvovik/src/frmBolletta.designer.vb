Partial Class frmBolletta
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim lblCodice As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label15 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim Label17 As System.Windows.Forms.Label
        Dim Label18 As System.Windows.Forms.Label
        Dim Label19 As System.Windows.Forms.Label
        Dim Label20 As System.Windows.Forms.Label
        Dim Label21 As System.Windows.Forms.Label
        Dim Label22 As System.Windows.Forms.Label
        Dim Label23 As System.Windows.Forms.Label
        Dim Label24 As System.Windows.Forms.Label
        Dim Label25 As System.Windows.Forms.Label
        Dim Label26 As System.Windows.Forms.Label
        Dim Label27 As System.Windows.Forms.Label
        Dim Label28 As System.Windows.Forms.Label
        Dim Label29 As System.Windows.Forms.Label
        Dim Label30 As System.Windows.Forms.Label
        Dim Label31 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label44 As System.Windows.Forms.Label
        Dim Label61 As System.Windows.Forms.Label
        Dim Label41 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label73 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBolletta))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Operatore = New Welvovik.TestoG()
        Me.NCopieP = New Welvovik.TestoG()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rb_promozione2 = New System.Windows.Forms.RadioButton()
        Me.rb_promozione1 = New System.Windows.Forms.RadioButton()
        Me.rb_promozione0 = New System.Windows.Forms.RadioButton()
        Me.IntestazioneBolletta = New System.Windows.Forms.CheckBox()
        Me.Noscontrinodopobolletta = New System.Windows.Forms.CheckBox()
        Me.lettera = New Welvovik.TestoG()
        Me.dettaglioaprezziivaesclusa = New System.Windows.Forms.CheckBox()
        Me.Prezziinbolla = New System.Windows.Forms.CheckBox()
        Me.saldocontabile = New Welvovik.TestoG()
        Me.forzaprogressivo = New System.Windows.Forms.CheckBox()
        Me.prezziivati = New System.Windows.Forms.CheckBox()
        Me.nonstndoc = New System.Windows.Forms.CheckBox()
        Me.StampaCodiciArticolo = New System.Windows.Forms.CheckBox()
        Me.memorizzainpartitario = New System.Windows.Forms.CheckBox()
        Me.acconto = New Welvovik.TestoG()
        Me.cliente_d = New System.Windows.Forms.TextBox()
        Me.annotazioni = New Welvovik.TestoG()
        Me.tipo = New Welvovik.TestoG()
        Me.nfattura_completo = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.nettodapagare1 = New Welvovik.TestoG()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.idcliente = New Welvovik.TestoG()
        Me.causale_d = New System.Windows.Forms.Label()
        Me.idcausale = New Welvovik.TestoG()
        Me.agente_d = New System.Windows.Forms.Label()
        Me.modpag = New System.Windows.Forms.Label()
        Me.idagente = New Welvovik.TestoG()
        Me.idpagamento = New Welvovik.TestoG()
        Me.bancaappoggio = New Welvovik.TestoG()
        Me.datafattura = New Welvovik.TestoG()
        Me.idfatturaDaRistampa = New Welvovik.TestoG()
        Me.Nfattura = New Welvovik.TestoG()
        Me.dizione = New Welvovik.TestoG()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grigliaiva = New System.Windows.Forms.DataGridView()
        Me.Codiceiva = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Imponibile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Aliquota = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Imposta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descrizione = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Totale0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.totalescontoivato = New Welvovik.TestoG()
        Me.Arrotlire = New Welvovik.TestoG()
        Me.Arrotondamento = New Welvovik.TestoG()
        Me.pagsufatt = New Welvovik.TestoG()
        Me.nettodapagare = New Welvovik.TestoG()
        Me.totalefattura = New Welvovik.TestoG()
        Me.spese = New Welvovik.TestoG()
        Me.imballo = New Welvovik.TestoG()
        Me.trasporto = New Welvovik.TestoG()
        Me.totalesconto = New Welvovik.TestoG()
        Me.Sconto = New Welvovik.TestoG()
        Me.totalemerce = New Welvovik.TestoG()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.notebis = New Welvovik.TestoG()
        Me.grigliascadenze = New System.Windows.Forms.DataGridView()
        Me.nrata = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Scadenza = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Importo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dativettore = New Welvovik.TestoG()
        Me.opt_vettore = New System.Windows.Forms.RadioButton()
        Me.opt_destinatario = New System.Windows.Forms.RadioButton()
        Me.opt_mittente = New System.Windows.Forms.RadioButton()
        Me.orapartenza = New Welvovik.TestoG()
        Me.datapartenza = New Welvovik.TestoG()
        Me.peso = New Welvovik.TestoG()
        Me.aspettoesteriore = New Welvovik.TestoG()
        Me.Ncolli = New Welvovik.TestoG()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TestoG1 = New Welvovik.TestoG()
        Me.tipodocumento = New Welvovik.TestoG()
        Me.btn_stampa = New System.Windows.Forms.Button()
        Me.btn_salvanonstampa = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.cmbstampanti = New System.Windows.Forms.ComboBox()
        Me.PrintDocumentF11 = New System.Drawing.Printing.PrintDocument()
        Me.bollettasuf11 = New System.Windows.Forms.CheckBox()
        Me.btnpdf = New System.Windows.Forms.Button()
        Me.InvioEmail = New System.Windows.Forms.Button()
        Me.TerminaleN = New Welvovik.TestoG()
        lblCodice = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label15 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Label17 = New System.Windows.Forms.Label()
        Label18 = New System.Windows.Forms.Label()
        Label19 = New System.Windows.Forms.Label()
        Label20 = New System.Windows.Forms.Label()
        Label21 = New System.Windows.Forms.Label()
        Label22 = New System.Windows.Forms.Label()
        Label23 = New System.Windows.Forms.Label()
        Label24 = New System.Windows.Forms.Label()
        Label25 = New System.Windows.Forms.Label()
        Label26 = New System.Windows.Forms.Label()
        Label27 = New System.Windows.Forms.Label()
        Label28 = New System.Windows.Forms.Label()
        Label29 = New System.Windows.Forms.Label()
        Label30 = New System.Windows.Forms.Label()
        Label31 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label44 = New System.Windows.Forms.Label()
        Label61 = New System.Windows.Forms.Label()
        Label41 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label73 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.grigliaiva, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.grigliascadenze, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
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
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(8, 162)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(129, 20)
        Label9.TabIndex = 95
        Label9.Text = "Mod. di pagamento"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(8, 213)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(129, 20)
        Label10.TabIndex = 93
        Label10.Text = "Banca d'appoggio"
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(8, 140)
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
        Label15.Location = New System.Drawing.Point(8, 190)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(129, 20)
        Label15.TabIndex = 197
        Label15.Text = "Causale trasporto"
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
        Label13.Location = New System.Drawing.Point(8, 41)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(129, 20)
        Label13.TabIndex = 91
        Label13.Text = "Sconto %"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(8, 65)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(129, 20)
        Label16.TabIndex = 93
        Label16.Text = "Totale sconto"
        '
        'Label17
        '
        Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label17.Location = New System.Drawing.Point(8, 124)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(129, 20)
        Label17.TabIndex = 95
        Label17.Text = "Trasporto"
        '
        'Label18
        '
        Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label18.Location = New System.Drawing.Point(8, 150)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(129, 20)
        Label18.TabIndex = 97
        Label18.Text = "Imballo"
        '
        'Label19
        '
        Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label19.Location = New System.Drawing.Point(8, 179)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(129, 20)
        Label19.TabIndex = 99
        Label19.Text = "Spese"
        '
        'Label20
        '
        Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label20.Location = New System.Drawing.Point(573, 183)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(129, 20)
        Label20.TabIndex = 102
        Label20.Text = "Totale fattura"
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
        'Label22
        '
        Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label22.Location = New System.Drawing.Point(573, 237)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(89, 20)
        Label22.TabIndex = 106
        Label22.Text = "Arrotondamento"
        '
        'Label23
        '
        Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label23.Location = New System.Drawing.Point(572, 261)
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
        Label24.Text = "Dati vettore"
        '
        'Label25
        '
        Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label25.Location = New System.Drawing.Point(311, 68)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(129, 20)
        Label25.TabIndex = 93
        Label25.Text = "N. colli"
        '
        'Label26
        '
        Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label26.Location = New System.Drawing.Point(311, 91)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(129, 20)
        Label26.TabIndex = 93
        Label26.Text = "Peso"
        '
        'Label27
        '
        Label27.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label27.Location = New System.Drawing.Point(311, 45)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(129, 20)
        Label27.TabIndex = 93
        Label27.Text = "Aspetto esteriore delle merci"
        '
        'Label28
        '
        Label28.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label28.Location = New System.Drawing.Point(311, 152)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(129, 20)
        Label28.TabIndex = 97
        Label28.Text = "Ora ritiro"
        '
        'Label29
        '
        Label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label29.Location = New System.Drawing.Point(311, 127)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(129, 20)
        Label29.TabIndex = 95
        Label29.Text = "Data ritiro"
        '
        'Label30
        '
        Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label30.Location = New System.Drawing.Point(571, 104)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(268, 20)
        Label30.TabIndex = 95
        Label30.Text = "Scadenze"
        '
        'Label31
        '
        Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label31.Location = New System.Drawing.Point(508, 198)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(129, 35)
        Label31.TabIndex = 201
        Label31.Text = "Netto da pagare"
        Label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        AddHandler Label31.Click, AddressOf Me.Label31_Click
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(8, 236)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(129, 20)
        Label12.TabIndex = 213
        Label12.Text = "Annotazioni"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(508, 164)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(129, 20)
        Label3.TabIndex = 215
        Label3.Text = "Acconto in bolletta"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(8, 89)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(129, 20)
        Label1.TabIndex = 108
        Label1.Text = "Totale sconto ivato"
        '
        'Label44
        '
        Label44.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label44.Location = New System.Drawing.Point(6, 43)
        Label44.Name = "Label44"
        Label44.Size = New System.Drawing.Size(127, 20)
        Label44.TabIndex = 229
        Label44.Text = "Saldo contabile"
        '
        'Label61
        '
        Label61.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label61.Location = New System.Drawing.Point(6, 18)
        Label61.Name = "Label61"
        Label61.Size = New System.Drawing.Size(142, 20)
        Label61.TabIndex = 210
        Label61.Text = "Tipo documento"
        '
        'Label41
        '
        Label41.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label41.Location = New System.Drawing.Point(508, 140)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(130, 20)
        Label41.TabIndex = 274
        Label41.Text = "N. copie"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(6, 44)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(142, 20)
        Label4.TabIndex = 225
        Label4.Text = "Operatore"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(0, 2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(945, 416)
        Me.TabControl1.TabIndex = 200
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.LightCyan
        Me.TabPage1.Controls.Add(Me.Operatore)
        Me.TabPage1.Controls.Add(Label41)
        Me.TabPage1.Controls.Add(Me.NCopieP)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.IntestazioneBolletta)
        Me.TabPage1.Controls.Add(Me.Noscontrinodopobolletta)
        Me.TabPage1.Controls.Add(Me.lettera)
        Me.TabPage1.Controls.Add(Me.dettaglioaprezziivaesclusa)
        Me.TabPage1.Controls.Add(Me.Prezziinbolla)
        Me.TabPage1.Controls.Add(Me.saldocontabile)
        Me.TabPage1.Controls.Add(Label44)
        Me.TabPage1.Controls.Add(Me.forzaprogressivo)
        Me.TabPage1.Controls.Add(Me.prezziivati)
        Me.TabPage1.Controls.Add(Me.nonstndoc)
        Me.TabPage1.Controls.Add(Me.StampaCodiciArticolo)
        Me.TabPage1.Controls.Add(Me.memorizzainpartitario)
        Me.TabPage1.Controls.Add(Me.acconto)
        Me.TabPage1.Controls.Add(Label3)
        Me.TabPage1.Controls.Add(Me.cliente_d)
        Me.TabPage1.Controls.Add(Me.annotazioni)
        Me.TabPage1.Controls.Add(Label12)
        Me.TabPage1.Controls.Add(Me.tipo)
        Me.TabPage1.Controls.Add(Me.nfattura_completo)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.nettodapagare1)
        Me.TabPage1.Controls.Add(Label31)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.idcliente)
        Me.TabPage1.Controls.Add(Me.causale_d)
        Me.TabPage1.Controls.Add(Me.idcausale)
        Me.TabPage1.Controls.Add(Label15)
        Me.TabPage1.Controls.Add(Me.agente_d)
        Me.TabPage1.Controls.Add(Me.modpag)
        Me.TabPage1.Controls.Add(Me.idagente)
        Me.TabPage1.Controls.Add(Me.idpagamento)
        Me.TabPage1.Controls.Add(Label9)
        Me.TabPage1.Controls.Add(Me.bancaappoggio)
        Me.TabPage1.Controls.Add(Label10)
        Me.TabPage1.Controls.Add(Me.datafattura)
        Me.TabPage1.Controls.Add(Label5)
        Me.TabPage1.Controls.Add(Label14)
        Me.TabPage1.Controls.Add(Me.idfatturaDaRistampa)
        Me.TabPage1.Controls.Add(Me.Nfattura)
        Me.TabPage1.Controls.Add(Label2)
        Me.TabPage1.Controls.Add(Me.dizione)
        Me.TabPage1.Controls.Add(Label11)
        Me.TabPage1.Controls.Add(lblCodice)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(937, 390)
        Me.TabPage1.TabIndex = 100
        Me.TabPage1.Text = "Generale"
        '
        'Operatore
        '
        Me.Operatore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Operatore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Operatore.Location = New System.Drawing.Point(439, 41)
        Me.Operatore.Name = "Operatore"
        Me.Operatore.Size = New System.Drawing.Size(59, 20)
        Me.Operatore.TabIndex = 275
        Me.Operatore.TabStop = False
        Me.Operatore.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'NCopieP
        '
        Me.NCopieP.BackColor = System.Drawing.Color.White
        Me.NCopieP.Location = New System.Drawing.Point(641, 140)
        Me.NCopieP.Name = "NCopieP"
        Me.NCopieP.Size = New System.Drawing.Size(74, 20)
        Me.NCopieP.TabIndex = 273
        Me.NCopieP.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rb_promozione2)
        Me.GroupBox2.Controls.Add(Me.rb_promozione1)
        Me.GroupBox2.Controls.Add(Me.rb_promozione0)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 271)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(116, 95)
        Me.GroupBox2.TabIndex = 272
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Evidenzia"
        '
        'rb_promozione2
        '
        Me.rb_promozione2.AutoSize = True
        Me.rb_promozione2.ForeColor = System.Drawing.Color.Red
        Me.rb_promozione2.Location = New System.Drawing.Point(6, 65)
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
        Me.rb_promozione1.Location = New System.Drawing.Point(6, 42)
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
        Me.rb_promozione0.Location = New System.Drawing.Point(6, 19)
        Me.rb_promozione0.Name = "rb_promozione0"
        Me.rb_promozione0.Size = New System.Drawing.Size(64, 17)
        Me.rb_promozione0.TabIndex = 0
        Me.rb_promozione0.TabStop = True
        Me.rb_promozione0.Tag = "0"
        Me.rb_promozione0.Text = "Colore 0"
        Me.rb_promozione0.UseVisualStyleBackColor = True
        '
        'IntestazioneBolletta
        '
        Me.IntestazioneBolletta.AutoSize = True
        Me.IntestazioneBolletta.Location = New System.Drawing.Point(644, 294)
        Me.IntestazioneBolletta.Name = "IntestazioneBolletta"
        Me.IntestazioneBolletta.Size = New System.Drawing.Size(121, 17)
        Me.IntestazioneBolletta.TabIndex = 234
        Me.IntestazioneBolletta.Text = "Stampa intestazione"
        Me.IntestazioneBolletta.UseVisualStyleBackColor = True
        '
        'Noscontrinodopobolletta
        '
        Me.Noscontrinodopobolletta.AutoSize = True
        Me.Noscontrinodopobolletta.Location = New System.Drawing.Point(644, 271)
        Me.Noscontrinodopobolletta.Name = "Noscontrinodopobolletta"
        Me.Noscontrinodopobolletta.Size = New System.Drawing.Size(150, 17)
        Me.Noscontrinodopobolletta.TabIndex = 233
        Me.Noscontrinodopobolletta.Text = "No scontrino dopo bolletta"
        Me.Noscontrinodopobolletta.UseVisualStyleBackColor = True
        '
        'lettera
        '
        Me.lettera.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lettera.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lettera.Location = New System.Drawing.Point(695, 71)
        Me.lettera.Name = "lettera"
        Me.lettera.Size = New System.Drawing.Size(39, 20)
        Me.lettera.TabIndex = 232
        Me.lettera.TabStop = False
        Me.lettera.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'dettaglioaprezziivaesclusa
        '
        Me.dettaglioaprezziivaesclusa.AutoSize = True
        Me.dettaglioaprezziivaesclusa.Location = New System.Drawing.Point(612, 363)
        Me.dettaglioaprezziivaesclusa.Name = "dettaglioaprezziivaesclusa"
        Me.dettaglioaprezziivaesclusa.Size = New System.Drawing.Size(163, 17)
        Me.dettaglioaprezziivaesclusa.TabIndex = 231
        Me.dettaglioaprezziivaesclusa.Text = "Dettaglio a prezzi iva esclusa"
        Me.dettaglioaprezziivaesclusa.UseVisualStyleBackColor = True
        '
        'Prezziinbolla
        '
        Me.Prezziinbolla.AutoSize = True
        Me.Prezziinbolla.Location = New System.Drawing.Point(508, 363)
        Me.Prezziinbolla.Name = "Prezziinbolla"
        Me.Prezziinbolla.Size = New System.Drawing.Size(90, 17)
        Me.Prezziinbolla.TabIndex = 230
        Me.Prezziinbolla.Text = "Prezzi in bolla"
        Me.Prezziinbolla.UseVisualStyleBackColor = True
        '
        'saldocontabile
        '
        Me.saldocontabile.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saldocontabile.Location = New System.Drawing.Point(6, 66)
        Me.saldocontabile.Name = "saldocontabile"
        Me.saldocontabile.ReadOnly = True
        Me.saldocontabile.Size = New System.Drawing.Size(93, 20)
        Me.saldocontabile.TabIndex = 228
        Me.saldocontabile.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'forzaprogressivo
        '
        Me.forzaprogressivo.AutoSize = True
        Me.forzaprogressivo.Location = New System.Drawing.Point(641, 105)
        Me.forzaprogressivo.Name = "forzaprogressivo"
        Me.forzaprogressivo.Size = New System.Drawing.Size(109, 17)
        Me.forzaprogressivo.TabIndex = 220
        Me.forzaprogressivo.Text = "Forza progressivo"
        Me.forzaprogressivo.UseVisualStyleBackColor = True
        '
        'prezziivati
        '
        Me.prezziivati.AutoSize = True
        Me.prezziivati.Checked = True
        Me.prezziivati.CheckState = System.Windows.Forms.CheckState.Checked
        Me.prezziivati.Location = New System.Drawing.Point(508, 340)
        Me.prezziivati.Name = "prezziivati"
        Me.prezziivati.Size = New System.Drawing.Size(76, 17)
        Me.prezziivati.TabIndex = 219
        Me.prezziivati.Text = "Prezzi ivati"
        Me.prezziivati.UseVisualStyleBackColor = True
        '
        'nonstndoc
        '
        Me.nonstndoc.AutoSize = True
        Me.nonstndoc.Checked = True
        Me.nonstndoc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.nonstndoc.Location = New System.Drawing.Point(508, 317)
        Me.nonstndoc.Name = "nonstndoc"
        Me.nonstndoc.Size = New System.Drawing.Size(142, 17)
        Me.nonstndoc.TabIndex = 218
        Me.nonstndoc.Text = "Non stampare num. doc."
        Me.nonstndoc.UseVisualStyleBackColor = True
        '
        'StampaCodiciArticolo
        '
        Me.StampaCodiciArticolo.AutoSize = True
        Me.StampaCodiciArticolo.Checked = True
        Me.StampaCodiciArticolo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StampaCodiciArticolo.Location = New System.Drawing.Point(508, 294)
        Me.StampaCodiciArticolo.Name = "StampaCodiciArticolo"
        Me.StampaCodiciArticolo.Size = New System.Drawing.Size(134, 17)
        Me.StampaCodiciArticolo.TabIndex = 217
        Me.StampaCodiciArticolo.Text = "Stampa codice articolo"
        Me.StampaCodiciArticolo.UseVisualStyleBackColor = True
        '
        'memorizzainpartitario
        '
        Me.memorizzainpartitario.AutoSize = True
        Me.memorizzainpartitario.Checked = True
        Me.memorizzainpartitario.CheckState = System.Windows.Forms.CheckState.Checked
        Me.memorizzainpartitario.Location = New System.Drawing.Point(508, 271)
        Me.memorizzainpartitario.Name = "memorizzainpartitario"
        Me.memorizzainpartitario.Size = New System.Drawing.Size(130, 17)
        Me.memorizzainpartitario.TabIndex = 216
        Me.memorizzainpartitario.Text = "Memorizza in partitario"
        Me.memorizzainpartitario.UseVisualStyleBackColor = True
        '
        'acconto
        '
        Me.acconto.Location = New System.Drawing.Point(641, 165)
        Me.acconto.Name = "acconto"
        Me.acconto.Size = New System.Drawing.Size(93, 20)
        Me.acconto.TabIndex = 214
        Me.acconto.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'cliente_d
        '
        Me.cliente_d.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cliente_d.Location = New System.Drawing.Point(141, 44)
        Me.cliente_d.Multiline = True
        Me.cliente_d.Name = "cliente_d"
        Me.cliente_d.Size = New System.Drawing.Size(288, 78)
        Me.cliente_d.TabIndex = 1
        '
        'annotazioni
        '
        Me.annotazioni.Location = New System.Drawing.Point(143, 236)
        Me.annotazioni.Name = "annotazioni"
        Me.annotazioni.Size = New System.Drawing.Size(286, 20)
        Me.annotazioni.TabIndex = 6
        Me.annotazioni.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'tipo
        '
        Me.tipo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tipo.Location = New System.Drawing.Point(281, 17)
        Me.tipo.Name = "tipo"
        Me.tipo.ReadOnly = True
        Me.tipo.Size = New System.Drawing.Size(59, 20)
        Me.tipo.TabIndex = 211
        Me.tipo.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'nfattura_completo
        '
        Me.nfattura_completo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nfattura_completo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nfattura_completo.Location = New System.Drawing.Point(742, 43)
        Me.nfattura_completo.Name = "nfattura_completo"
        Me.nfattura_completo.Size = New System.Drawing.Size(128, 20)
        Me.nfattura_completo.TabIndex = 205
        Me.nfattura_completo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(737, 71)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 19)
        Me.Button1.TabIndex = 203
        Me.Button1.UseVisualStyleBackColor = True
        '
        'nettodapagare1
        '
        Me.nettodapagare1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.nettodapagare1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nettodapagare1.Location = New System.Drawing.Point(643, 198)
        Me.nettodapagare1.Name = "nettodapagare1"
        Me.nettodapagare1.ReadOnly = True
        Me.nettodapagare1.Size = New System.Drawing.Size(132, 35)
        Me.nettodapagare1.TabIndex = 200
        Me.nettodapagare1.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(200, 15)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 0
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
        Me.idcliente.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'causale_d
        '
        Me.causale_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.causale_d.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.causale_d.Location = New System.Drawing.Point(192, 190)
        Me.causale_d.Name = "causale_d"
        Me.causale_d.Size = New System.Drawing.Size(237, 20)
        Me.causale_d.TabIndex = 198
        Me.causale_d.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'idcausale
        '
        Me.idcausale.Location = New System.Drawing.Point(143, 190)
        Me.idcausale.Name = "idcausale"
        Me.idcausale.Size = New System.Drawing.Size(43, 20)
        Me.idcausale.TabIndex = 4
        Me.idcausale.Text = "1"
        Me.idcausale.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'agente_d
        '
        Me.agente_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.agente_d.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.agente_d.Location = New System.Drawing.Point(192, 142)
        Me.agente_d.Name = "agente_d"
        Me.agente_d.Size = New System.Drawing.Size(237, 20)
        Me.agente_d.TabIndex = 195
        Me.agente_d.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'modpag
        '
        Me.modpag.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.modpag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.modpag.Location = New System.Drawing.Point(192, 165)
        Me.modpag.Name = "modpag"
        Me.modpag.Size = New System.Drawing.Size(237, 20)
        Me.modpag.TabIndex = 195
        Me.modpag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'idagente
        '
        Me.idagente.Location = New System.Drawing.Point(143, 140)
        Me.idagente.Name = "idagente"
        Me.idagente.Size = New System.Drawing.Size(43, 20)
        Me.idagente.TabIndex = 2
        Me.idagente.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'idpagamento
        '
        Me.idpagamento.Location = New System.Drawing.Point(143, 162)
        Me.idpagamento.Name = "idpagamento"
        Me.idpagamento.Size = New System.Drawing.Size(43, 20)
        Me.idpagamento.TabIndex = 3
        Me.idpagamento.Text = "1"
        Me.idpagamento.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'bancaappoggio
        '
        Me.bancaappoggio.Location = New System.Drawing.Point(143, 213)
        Me.bancaappoggio.Name = "bancaappoggio"
        Me.bancaappoggio.Size = New System.Drawing.Size(286, 20)
        Me.bancaappoggio.TabIndex = 5
        Me.bancaappoggio.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'datafattura
        '
        Me.datafattura.Location = New System.Drawing.Point(641, 44)
        Me.datafattura.Name = "datafattura"
        Me.datafattura.Size = New System.Drawing.Size(93, 20)
        Me.datafattura.TabIndex = 8
        Me.datafattura.Tipo = Welvovik.TestoG.Tipi.Data
        '
        'idfatturaDaRistampa
        '
        Me.idfatturaDaRistampa.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.idfatturaDaRistampa.Location = New System.Drawing.Point(439, 15)
        Me.idfatturaDaRistampa.Name = "idfatturaDaRistampa"
        Me.idfatturaDaRistampa.ReadOnly = True
        Me.idfatturaDaRistampa.Size = New System.Drawing.Size(59, 20)
        Me.idfatturaDaRistampa.TabIndex = 83
        Me.idfatturaDaRistampa.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'Nfattura
        '
        Me.Nfattura.Location = New System.Drawing.Point(641, 71)
        Me.Nfattura.Name = "Nfattura"
        Me.Nfattura.Size = New System.Drawing.Size(48, 20)
        Me.Nfattura.TabIndex = 9
        Me.Nfattura.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'dizione
        '
        Me.dizione.Location = New System.Drawing.Point(641, 17)
        Me.dizione.Name = "dizione"
        Me.dizione.Size = New System.Drawing.Size(109, 20)
        Me.dizione.TabIndex = 7
        Me.dizione.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.LightGray
        Me.TabPage2.Controls.Add(Label1)
        Me.TabPage2.Controls.Add(Label22)
        Me.TabPage2.Controls.Add(Label21)
        Me.TabPage2.Controls.Add(Label23)
        Me.TabPage2.Controls.Add(Label20)
        Me.TabPage2.Controls.Add(Me.grigliaiva)
        Me.TabPage2.Controls.Add(Label19)
        Me.TabPage2.Controls.Add(Label18)
        Me.TabPage2.Controls.Add(Label17)
        Me.TabPage2.Controls.Add(Label16)
        Me.TabPage2.Controls.Add(Label13)
        Me.TabPage2.Controls.Add(Label8)
        Me.TabPage2.Controls.Add(Me.totalescontoivato)
        Me.TabPage2.Controls.Add(Me.Arrotlire)
        Me.TabPage2.Controls.Add(Me.Arrotondamento)
        Me.TabPage2.Controls.Add(Me.pagsufatt)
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
        Me.TabPage2.Size = New System.Drawing.Size(937, 390)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Fiscale"
        '
        'grigliaiva
        '
        Me.grigliaiva.AllowUserToAddRows = False
        Me.grigliaiva.AllowUserToDeleteRows = False
        Me.grigliaiva.AllowUserToOrderColumns = True
        Me.grigliaiva.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliaiva.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grigliaiva.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grigliaiva.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Codiceiva, Me.Imponibile, Me.Aliquota, Me.Imposta, Me.Descrizione, Me.Totale0})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grigliaiva.DefaultCellStyle = DataGridViewCellStyle2
        Me.grigliaiva.Location = New System.Drawing.Point(284, 17)
        Me.grigliaiva.Name = "grigliaiva"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliaiva.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grigliaiva.RowHeadersVisible = False
        Me.grigliaiva.Size = New System.Drawing.Size(607, 150)
        Me.grigliaiva.TabIndex = 100
        '
        'Codiceiva
        '
        Me.Codiceiva.HeaderText = "Codice iva"
        Me.Codiceiva.Name = "Codiceiva"
        Me.Codiceiva.ReadOnly = True
        Me.Codiceiva.Width = 50
        '
        'Imponibile
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Imponibile.DefaultCellStyle = DataGridViewCellStyle20
        Me.Imponibile.HeaderText = "Imponibile"
        Me.Imponibile.Name = "imponibile"
        '
        'Aliquota
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Aliquota.DefaultCellStyle = DataGridViewCellStyle21
        Me.Aliquota.HeaderText = "Aliquota"
        Me.Aliquota.Name = "aliquota"
        Me.Aliquota.ReadOnly = True
        Me.Aliquota.Width = 50
        '
        'Imposta
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Imposta.DefaultCellStyle = DataGridViewCellStyle22
        Me.Imposta.HeaderText = "Imposta"
        Me.Imposta.Name = "imposta"
        '
        'Descrizione
        '
        Me.Descrizione.HeaderText = "Descrizione"
        Me.Descrizione.Name = "Descrizione"
        Me.Descrizione.ReadOnly = True
        Me.Descrizione.Width = 200
        '
        'Totale0
        '
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Totale0.DefaultCellStyle = DataGridViewCellStyle23
        Me.Totale0.HeaderText = "Totale"
        Me.Totale0.Name = "Totale0"
        '
        'totalescontoivato
        '
        Me.totalescontoivato.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalescontoivato.Location = New System.Drawing.Point(143, 89)
        Me.totalescontoivato.Name = "totalescontoivato"
        Me.totalescontoivato.ReadOnly = True
        Me.totalescontoivato.Size = New System.Drawing.Size(93, 20)
        Me.totalescontoivato.TabIndex = 107
        Me.totalescontoivato.Text = "0,00"
        Me.totalescontoivato.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totalescontoivato.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'Arrotlire
        '
        Me.Arrotlire.Location = New System.Drawing.Point(668, 237)
        Me.Arrotlire.Name = "Arrotlire"
        Me.Arrotlire.Size = New System.Drawing.Size(35, 20)
        Me.Arrotlire.TabIndex = 105
        Me.Arrotlire.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'Arrotondamento
        '
        Me.Arrotondamento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Arrotondamento.Location = New System.Drawing.Point(708, 235)
        Me.Arrotondamento.Name = "Arrotondamento"
        Me.Arrotondamento.ReadOnly = True
        Me.Arrotondamento.Size = New System.Drawing.Size(93, 20)
        Me.Arrotondamento.TabIndex = 105
        Me.Arrotondamento.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'pagsufatt
        '
        Me.pagsufatt.Location = New System.Drawing.Point(708, 212)
        Me.pagsufatt.Name = "pagsufatt"
        Me.pagsufatt.Size = New System.Drawing.Size(93, 20)
        Me.pagsufatt.TabIndex = 103
        Me.pagsufatt.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'nettodapagare
        '
        Me.nettodapagare.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.nettodapagare.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nettodapagare.Location = New System.Drawing.Point(668, 261)
        Me.nettodapagare.Name = "nettodapagare"
        Me.nettodapagare.ReadOnly = True
        Me.nettodapagare.Size = New System.Drawing.Size(132, 35)
        Me.nettodapagare.TabIndex = 101
        Me.nettodapagare.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'totalefattura
        '
        Me.totalefattura.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalefattura.Location = New System.Drawing.Point(708, 183)
        Me.totalefattura.Name = "totalefattura"
        Me.totalefattura.ReadOnly = True
        Me.totalefattura.Size = New System.Drawing.Size(93, 20)
        Me.totalefattura.TabIndex = 101
        Me.totalefattura.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'spese
        '
        Me.spese.Location = New System.Drawing.Point(143, 179)
        Me.spese.Name = "spese"
        Me.spese.Size = New System.Drawing.Size(93, 20)
        Me.spese.TabIndex = 98
        Me.spese.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'imballo
        '
        Me.imballo.Location = New System.Drawing.Point(143, 150)
        Me.imballo.Name = "imballo"
        Me.imballo.Size = New System.Drawing.Size(93, 20)
        Me.imballo.TabIndex = 96
        Me.imballo.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'trasporto
        '
        Me.trasporto.Location = New System.Drawing.Point(143, 124)
        Me.trasporto.Name = "trasporto"
        Me.trasporto.Size = New System.Drawing.Size(93, 20)
        Me.trasporto.TabIndex = 94
        Me.trasporto.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'totalesconto
        '
        Me.totalesconto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalesconto.Location = New System.Drawing.Point(143, 65)
        Me.totalesconto.Name = "totalesconto"
        Me.totalesconto.ReadOnly = True
        Me.totalesconto.Size = New System.Drawing.Size(93, 20)
        Me.totalesconto.TabIndex = 92
        Me.totalesconto.Text = "0,00"
        Me.totalesconto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totalesconto.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'Sconto
        '
        Me.Sconto.BackColor = System.Drawing.Color.White
        Me.Sconto.Location = New System.Drawing.Point(143, 41)
        Me.Sconto.Name = "Sconto"
        Me.Sconto.Size = New System.Drawing.Size(53, 20)
        Me.Sconto.TabIndex = 90
        Me.Sconto.Tipo = Welvovik.TestoG.Tipi.Testo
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
        Me.totalemerce.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.LightGray
        Me.TabPage3.Controls.Add(Me.notebis)
        Me.TabPage3.Controls.Add(Me.grigliascadenze)
        Me.TabPage3.Controls.Add(Label28)
        Me.TabPage3.Controls.Add(Label30)
        Me.TabPage3.Controls.Add(Label29)
        Me.TabPage3.Controls.Add(Label26)
        Me.TabPage3.Controls.Add(Label27)
        Me.TabPage3.Controls.Add(Label25)
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.orapartenza)
        Me.TabPage3.Controls.Add(Me.datapartenza)
        Me.TabPage3.Controls.Add(Me.peso)
        Me.TabPage3.Controls.Add(Me.aspettoesteriore)
        Me.TabPage3.Controls.Add(Me.Ncolli)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(937, 390)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Dati trasporto"
        '
        'notebis
        '
        Me.notebis.Location = New System.Drawing.Point(8, 260)
        Me.notebis.Multiline = True
        Me.notebis.Name = "notebis"
        Me.notebis.Size = New System.Drawing.Size(357, 94)
        Me.notebis.TabIndex = 102
        Me.notebis.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'grigliascadenze
        '
        Me.grigliascadenze.AllowUserToAddRows = False
        Me.grigliascadenze.AllowUserToDeleteRows = False
        Me.grigliascadenze.AllowUserToOrderColumns = True
        Me.grigliascadenze.AllowUserToResizeRows = False
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliascadenze.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.grigliascadenze.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grigliascadenze.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.nrata, Me.Scadenza, Me.Importo})
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grigliascadenze.DefaultCellStyle = DataGridViewCellStyle25
        Me.grigliascadenze.Location = New System.Drawing.Point(571, 127)
        Me.grigliascadenze.Name = "grigliascadenze"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliascadenze.RowHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.grigliascadenze.RowHeadersVisible = False
        Me.grigliascadenze.Size = New System.Drawing.Size(268, 150)
        Me.grigliascadenze.TabIndex = 101
        '
        'nrata
        '
        Me.nrata.HeaderText = "N. rata"
        Me.nrata.Name = "nrata"
        Me.nrata.ReadOnly = True
        Me.nrata.Width = 50
        '
        'Scadenza
        '
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Scadenza.DefaultCellStyle = DataGridViewCellStyle27
        Me.Scadenza.HeaderText = "Scadenza"
        Me.Scadenza.Name = "Scadenza"
        '
        'Importo
        '
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.Importo.DefaultCellStyle = DataGridViewCellStyle28
        Me.Importo.HeaderText = "Importo"
        Me.Importo.Name = "Importo"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Label24)
        Me.GroupBox1.Controls.Add(Me.dativettore)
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
        'dativettore
        '
        Me.dativettore.Location = New System.Drawing.Point(6, 131)
        Me.dativettore.Multiline = True
        Me.dativettore.Name = "dativettore"
        Me.dativettore.Size = New System.Drawing.Size(285, 68)
        Me.dativettore.TabIndex = 2
        Me.dativettore.Tipo = Welvovik.TestoG.Tipi.Testo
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
        Me.opt_destinatario.Checked = True
        Me.opt_destinatario.Location = New System.Drawing.Point(6, 52)
        Me.opt_destinatario.Name = "opt_destinatario"
        Me.opt_destinatario.Size = New System.Drawing.Size(81, 17)
        Me.opt_destinatario.TabIndex = 1
        Me.opt_destinatario.TabStop = True
        Me.opt_destinatario.Text = "Destinatario"
        Me.opt_destinatario.UseVisualStyleBackColor = True
        '
        'opt_mittente
        '
        Me.opt_mittente.AutoSize = True
        Me.opt_mittente.Location = New System.Drawing.Point(6, 29)
        Me.opt_mittente.Name = "opt_mittente"
        Me.opt_mittente.Size = New System.Drawing.Size(63, 17)
        Me.opt_mittente.TabIndex = 1
        Me.opt_mittente.Text = "Mittente"
        Me.opt_mittente.UseVisualStyleBackColor = True
        '
        'orapartenza
        '
        Me.orapartenza.Location = New System.Drawing.Point(446, 152)
        Me.orapartenza.Name = "orapartenza"
        Me.orapartenza.Size = New System.Drawing.Size(93, 20)
        Me.orapartenza.TabIndex = 96
        Me.orapartenza.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'datapartenza
        '
        Me.datapartenza.Location = New System.Drawing.Point(446, 127)
        Me.datapartenza.Name = "datapartenza"
        Me.datapartenza.Size = New System.Drawing.Size(93, 20)
        Me.datapartenza.TabIndex = 94
        Me.datapartenza.Tipo = Welvovik.TestoG.Tipi.Data
        '
        'peso
        '
        Me.peso.BackColor = System.Drawing.Color.White
        Me.peso.Location = New System.Drawing.Point(446, 91)
        Me.peso.Name = "peso"
        Me.peso.Size = New System.Drawing.Size(53, 20)
        Me.peso.TabIndex = 93
        Me.peso.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'aspettoesteriore
        '
        Me.aspettoesteriore.BackColor = System.Drawing.Color.White
        Me.aspettoesteriore.Location = New System.Drawing.Point(446, 45)
        Me.aspettoesteriore.Name = "aspettoesteriore"
        Me.aspettoesteriore.Size = New System.Drawing.Size(340, 20)
        Me.aspettoesteriore.TabIndex = 92
        Me.aspettoesteriore.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'Ncolli
        '
        Me.Ncolli.BackColor = System.Drawing.Color.White
        Me.Ncolli.Location = New System.Drawing.Point(446, 68)
        Me.Ncolli.Name = "Ncolli"
        Me.Ncolli.Size = New System.Drawing.Size(53, 20)
        Me.Ncolli.TabIndex = 92
        Me.Ncolli.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.LightGray
        Me.TabPage4.Controls.Add(Label73)
        Me.TabPage4.Controls.Add(Me.TerminaleN)
        Me.TabPage4.Controls.Add(Label4)
        Me.TabPage4.Controls.Add(Me.TestoG1)
        Me.TabPage4.Controls.Add(Label61)
        Me.TabPage4.Controls.Add(Me.tipodocumento)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(937, 390)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Parametri"
        '
        'TestoG1
        '
        Me.TestoG1.BackColor = System.Drawing.Color.White
        Me.TestoG1.Location = New System.Drawing.Point(154, 44)
        Me.TestoG1.Name = "TestoG1"
        Me.TestoG1.Size = New System.Drawing.Size(93, 20)
        Me.TestoG1.TabIndex = 224
        Me.TestoG1.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'tipodocumento
        '
        Me.tipodocumento.BackColor = System.Drawing.Color.White
        Me.tipodocumento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tipodocumento.Location = New System.Drawing.Point(154, 18)
        Me.tipodocumento.Name = "tipodocumento"
        Me.tipodocumento.ReadOnly = True
        Me.tipodocumento.Size = New System.Drawing.Size(185, 20)
        Me.tipodocumento.TabIndex = 209
        Me.tipodocumento.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'btn_stampa
        '
        Me.btn_stampa.Location = New System.Drawing.Point(0, 424)
        Me.btn_stampa.Name = "btn_stampa"
        Me.btn_stampa.Size = New System.Drawing.Size(99, 39)
        Me.btn_stampa.TabIndex = 100
        Me.btn_stampa.Text = "Stampa documento"
        Me.btn_stampa.UseVisualStyleBackColor = True
        '
        'btn_salvanonstampa
        '
        Me.btn_salvanonstampa.Location = New System.Drawing.Point(105, 424)
        Me.btn_salvanonstampa.Name = "btn_salvanonstampa"
        Me.btn_salvanonstampa.Size = New System.Drawing.Size(99, 39)
        Me.btn_salvanonstampa.TabIndex = 101
        Me.btn_salvanonstampa.Text = "Salva documento"
        Me.btn_salvanonstampa.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(420, 424)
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
        Me.cmbstampanti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbstampanti.FormattingEnabled = True
        Me.cmbstampanti.Location = New System.Drawing.Point(525, 424)
        Me.cmbstampanti.Name = "cmbstampanti"
        Me.cmbstampanti.Size = New System.Drawing.Size(336, 21)
        Me.cmbstampanti.TabIndex = 204
        '
        'bollettasuf11
        '
        Me.bollettasuf11.AutoSize = True
        Me.bollettasuf11.Location = New System.Drawing.Point(329, 465)
        Me.bollettasuf11.Name = "bollettasuf11"
        Me.bollettasuf11.Size = New System.Drawing.Size(90, 17)
        Me.bollettasuf11.TabIndex = 231
        Me.bollettasuf11.Text = "Formato small"
        Me.bollettasuf11.UseVisualStyleBackColor = True
        '
        'btnpdf
        '
        Me.btnpdf.Location = New System.Drawing.Point(210, 424)
        Me.btnpdf.Name = "btnpdf"
        Me.btnpdf.Size = New System.Drawing.Size(99, 39)
        Me.btnpdf.TabIndex = 232
        Me.btnpdf.Text = "PDF"
        Me.btnpdf.UseVisualStyleBackColor = True
        '
        'InvioEmail
        '
        Me.InvioEmail.Location = New System.Drawing.Point(315, 424)
        Me.InvioEmail.Name = "InvioEmail"
        Me.InvioEmail.Size = New System.Drawing.Size(99, 39)
        Me.InvioEmail.TabIndex = 233
        Me.InvioEmail.Text = "Invio Email"
        Me.InvioEmail.UseVisualStyleBackColor = True
        '
        'Label73
        '
        Label73.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label73.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label73.Location = New System.Drawing.Point(6, 73)
        Label73.Name = "Label73"
        Label73.Size = New System.Drawing.Size(142, 20)
        Label73.TabIndex = 227
        Label73.Text = "Terminale N"
        '
        'TerminaleN
        '
        Me.TerminaleN.BackColor = System.Drawing.Color.White
        Me.TerminaleN.Location = New System.Drawing.Point(154, 73)
        Me.TerminaleN.Name = "TerminaleN"
        Me.TerminaleN.Size = New System.Drawing.Size(93, 20)
        Me.TerminaleN.TabIndex = 226
        Me.TerminaleN.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'frmBolletta
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(950, 494)
        Me.Controls.Add(Me.InvioEmail)
        Me.Controls.Add(Me.btnpdf)
        Me.Controls.Add(Me.bollettasuf11)
        Me.Controls.Add(Me.cmbstampanti)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_salvanonstampa)
        Me.Controls.Add(Me.btn_stampa)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmBolletta"
        Me.ShowInTaskbar = False
        Me.Text = "Bolletta"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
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
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
