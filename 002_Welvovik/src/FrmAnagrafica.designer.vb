Partial Class FrmAnagrafica
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Label6 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim CodiceLabel As System.Windows.Forms.Label
        Dim Label17 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label18 As System.Windows.Forms.Label
        Dim Label21 As System.Windows.Forms.Label
        Dim Label23 As System.Windows.Forms.Label
        Dim Label27 As System.Windows.Forms.Label
        Dim Label51 As System.Windows.Forms.Label
        Dim Label50 As System.Windows.Forms.Label
        Dim Label49 As System.Windows.Forms.Label
        Dim Label48 As System.Windows.Forms.Label
        Dim Label32 As System.Windows.Forms.Label
        Dim Label35 As System.Windows.Forms.Label
        Dim Label40 As System.Windows.Forms.Label
        Dim Label41 As System.Windows.Forms.Label
        Dim Label44 As System.Windows.Forms.Label
        Dim Label45 As System.Windows.Forms.Label
        Dim Label46 As System.Windows.Forms.Label
        Dim Label47 As System.Windows.Forms.Label
        Dim Label52 As System.Windows.Forms.Label
        Dim Label53 As System.Windows.Forms.Label
        Dim Label54 As System.Windows.Forms.Label
        Dim Label22 As System.Windows.Forms.Label
        Dim Label25 As System.Windows.Forms.Label
        Dim Label26 As System.Windows.Forms.Label
        Dim Label28 As System.Windows.Forms.Label
        Dim Label29 As System.Windows.Forms.Label
        Dim Label15 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim Label31 As System.Windows.Forms.Label
        Dim Label33 As System.Windows.Forms.Label
        Dim Label39 As System.Windows.Forms.Label
        Dim Label37 As System.Windows.Forms.Label
        Dim Label38 As System.Windows.Forms.Label
        Dim Label42 As System.Windows.Forms.Label
        Dim Label56 As System.Windows.Forms.Label
        Dim Label55 As System.Windows.Forms.Label
        Dim Label34 As System.Windows.Forms.Label
        Dim Label30 As System.Windows.Forms.Label
        Dim Label60 As System.Windows.Forms.Label
        Dim Label61 As System.Windows.Forms.Label
        Dim Label36 As System.Windows.Forms.Label
        Dim Label20 As System.Windows.Forms.Label
        Dim Label62 As System.Windows.Forms.Label
        Dim Label63 As System.Windows.Forms.Label
        Dim Label64 As System.Windows.Forms.Label
        Dim Label65 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAnagrafica))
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
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btnEliminaCliente = New System.Windows.Forms.Button()
        Me.Salvabutt = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.contr = New System.Windows.Forms.Label()
        Me.CalcoloCF = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.codicedestinatariopa = New Welvovik.TestoG()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.codice = New Welvovik.TestoG()
        Me.numerocivico = New Welvovik.TestoG()
        Me.nonvisibile = New System.Windows.Forms.CheckBox()
        Me.id = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.convalidaesito = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.fascia = New Welvovik.TestoG()
        Me.zona = New Welvovik.TestoG()
        Me.Pec = New Welvovik.TestoG()
        Me.note = New System.Windows.Forms.TextBox()
        Me.fax = New Welvovik.TestoG()
        Me.listino = New Welvovik.TestoG()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.agente_desc = New System.Windows.Forms.Label()
        Me.codagente = New Welvovik.TestoG()
        Me.sconto4 = New Welvovik.TestoG()
        Me.sconto3 = New Welvovik.TestoG()
        Me.sconto2 = New Welvovik.TestoG()
        Me.sconto1 = New Welvovik.TestoG()
        Me.pagamento_desc = New System.Windows.Forms.Label()
        Me.modpag = New Welvovik.TestoG()
        Me.Tipo = New Welvovik.TestoG()
        Me.Indirizzoemail = New Welvovik.TestoG()
        Me.Ragione = New Welvovik.TestoG()
        Me.Indirizzo = New Welvovik.TestoG()
        Me.cap = New Welvovik.TestoG()
        Me.citta = New Welvovik.TestoG()
        Me.Provincia = New Welvovik.TestoG()
        Me.ragione2 = New Welvovik.TestoG()
        Me.telefono = New Welvovik.TestoG()
        Me.memo = New Welvovik.TestoG()
        Me.cellulare = New Welvovik.TestoG()
        Me.partitaiva = New Welvovik.TestoG()
        Me.codicefiscale = New Welvovik.TestoG()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grigliaclientimarcasconti = New System.Windows.Forms.DataGridView()
        Me.riga1 = New System.Windows.Forms.TextBox()
        Me.idriga = New System.Windows.Forms.Label()
        Me.grigliaDestinazioni = New System.Windows.Forms.DataGridView()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.descrizioneContoCostoPD = New Welvovik.TestoG()
        Me.ContoCostoPD = New Welvovik.TestoG()
        Me.elencoaccount = New System.Windows.Forms.DataGridView()
        Me.ibanimage = New System.Windows.Forms.PictureBox()
        Me.fidogiorni = New Welvovik.TestoG()
        Me.categoria = New Welvovik.TestoG()
        Me.banca = New Welvovik.TestoG()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.iban = New Welvovik.TestoG()
        Me.idtransazione = New Welvovik.TestoG()
        Me.numerooggetto = New Welvovik.TestoG()
        Me.giornidiconsegnainacquisto = New Welvovik.TestoG()
        Me.numeropatentinofitosanitari = New Welvovik.TestoG()
        Me.scadenzapatentinofitosanitari = New Welvovik.TestoG()
        Me.rilasciopatentinofitosanitari = New Welvovik.TestoG()
        Me.Totaleeuro = New System.Windows.Forms.Label()
        Me.grigliaarticoli = New System.Windows.Forms.DataGridView()
        Me.LBL_checkibanCar = New System.Windows.Forms.Label()
        Me.lbl_checkiban = New System.Windows.Forms.Label()
        Me.coordinatebancarie = New Welvovik.TestoG()
        Me.fido = New Welvovik.TestoG()
        Me.Luogonascita = New Welvovik.TestoG()
        Me.datanascita = New Welvovik.TestoG()
        Me.Punti = New Welvovik.TestoG()
        Me.codicebarre = New Welvovik.TestoG()
        Me.Saldoavere = New Welvovik.TestoG()
        Me.SaldoDare = New Welvovik.TestoG()
        Me.provvigione3 = New Welvovik.TestoG()
        Me.provvigione2 = New Welvovik.TestoG()
        Me.Provvigione = New Welvovik.TestoG()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.importo = New Welvovik.TestoG()
        Me.idintervento = New System.Windows.Forms.Label()
        Me.lista = New System.Windows.Forms.DataGridView()
        Me.riscosso = New System.Windows.Forms.CheckBox()
        Me.btn_salvainterventi = New System.Windows.Forms.Button()
        Me.btn_eliminaintervento = New System.Windows.Forms.Button()
        Me.Operatore = New System.Windows.Forms.TextBox()
        Me.noteintervento = New System.Windows.Forms.TextBox()
        Me.TipoIntervento = New System.Windows.Forms.ComboBox()
        Me.data = New Welvovik.TestoG()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.leggenda = New System.Windows.Forms.Label()
        Me.idvalutazione = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.certificazioneambientale = New System.Windows.Forms.CheckBox()
        Me.certificazionediqualita = New System.Windows.Forms.CheckBox()
        Me.punteggio = New System.Windows.Forms.TextBox()
        Me.sensibilitaambientale = New System.Windows.Forms.TextBox()
        Me.rispettodeitempi = New System.Windows.Forms.TextBox()
        Me.condizionieconomiche = New System.Windows.Forms.TextBox()
        Me.qualitaprodotto = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.grigliavalutazione = New System.Windows.Forms.DataGridView()
        Me.prodottofornito = New System.Windows.Forms.TextBox()
        Me.datavalutazione = New Welvovik.TestoG()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.CausaleAggiuntivafe = New System.Windows.Forms.TextBox()
        Me.CausaliConRiepiloghiArticoli = New System.Windows.Forms.CheckBox()
        Me.Fatturazioneaprezzidifferenziatisultrattamentoiva = New System.Windows.Forms.CheckBox()
        Me.codicecup = New Welvovik.TestoG()
        Me.nordine = New System.Windows.Forms.TextBox()
        Me.codicecig = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.codicedestinatariopaCopia = New System.Windows.Forms.Label()
        Me.anagraficapubblicaamministrazione = New System.Windows.Forms.CheckBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.RiferimentoAmministrazione = New Welvovik.TestoG()
        Me.CodEORI = New Welvovik.TestoG()
        Me.SplitPayment = New System.Windows.Forms.CheckBox()
        Me.BtnChiudi = New System.Windows.Forms.Button()
        Me.BtnStampaScheda = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Label6 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        CodiceLabel = New System.Windows.Forms.Label()
        Label17 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label18 = New System.Windows.Forms.Label()
        Label21 = New System.Windows.Forms.Label()
        Label23 = New System.Windows.Forms.Label()
        Label27 = New System.Windows.Forms.Label()
        Label51 = New System.Windows.Forms.Label()
        Label50 = New System.Windows.Forms.Label()
        Label49 = New System.Windows.Forms.Label()
        Label48 = New System.Windows.Forms.Label()
        Label32 = New System.Windows.Forms.Label()
        Label35 = New System.Windows.Forms.Label()
        Label40 = New System.Windows.Forms.Label()
        Label41 = New System.Windows.Forms.Label()
        Label44 = New System.Windows.Forms.Label()
        Label45 = New System.Windows.Forms.Label()
        Label46 = New System.Windows.Forms.Label()
        Label47 = New System.Windows.Forms.Label()
        Label52 = New System.Windows.Forms.Label()
        Label53 = New System.Windows.Forms.Label()
        Label54 = New System.Windows.Forms.Label()
        Label22 = New System.Windows.Forms.Label()
        Label25 = New System.Windows.Forms.Label()
        Label26 = New System.Windows.Forms.Label()
        Label28 = New System.Windows.Forms.Label()
        Label29 = New System.Windows.Forms.Label()
        Label15 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Label31 = New System.Windows.Forms.Label()
        Label33 = New System.Windows.Forms.Label()
        Label39 = New System.Windows.Forms.Label()
        Label37 = New System.Windows.Forms.Label()
        Label38 = New System.Windows.Forms.Label()
        Label42 = New System.Windows.Forms.Label()
        Label56 = New System.Windows.Forms.Label()
        Label55 = New System.Windows.Forms.Label()
        Label34 = New System.Windows.Forms.Label()
        Label30 = New System.Windows.Forms.Label()
        Label60 = New System.Windows.Forms.Label()
        Label61 = New System.Windows.Forms.Label()
        Label36 = New System.Windows.Forms.Label()
        Label20 = New System.Windows.Forms.Label()
        Label62 = New System.Windows.Forms.Label()
        Label63 = New System.Windows.Forms.Label()
        Label64 = New System.Windows.Forms.Label()
        Label65 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.grigliaclientimarcasconti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grigliaDestinazioni, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.elencoaccount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ibanimage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grigliaarticoli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.lista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.grigliavalutazione, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(6, 189)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(152, 20)
        Label6.TabIndex = 124
        Label6.Text = "Fax"
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(6, 65)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(152, 20)
        Label14.TabIndex = 123
        Label14.Text = "Nome"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(6, 380)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(152, 20)
        Label8.TabIndex = 120
        Label8.Text = "Memo"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(6, 239)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(152, 20)
        Label2.TabIndex = 119
        Label2.Text = "Note"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(379, 138)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(89, 20)
        Label11.TabIndex = 118
        Label11.Text = "Codice Fiscale"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(6, 138)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(152, 20)
        Label4.TabIndex = 117
        Label4.Text = "Partita iva"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(379, 162)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(89, 20)
        Label7.TabIndex = 116
        Label7.Text = "Cellulare"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(6, 162)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(152, 20)
        Label10.TabIndex = 115
        Label10.Text = "Telefono"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(6, 113)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(152, 20)
        Label5.TabIndex = 113
        Label5.Text = "Cap Città Prov."
        AddHandler Label5.Click, AddressOf Me.Label5_Click
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(6, 90)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(152, 20)
        Label3.TabIndex = 112
        Label3.Text = "Indirizzo"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(6, 39)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(152, 20)
        Label1.TabIndex = 111
        Label1.Text = "Cognome/Ragione sociale"
        '
        'CodiceLabel
        '
        CodiceLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        CodiceLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        CodiceLabel.Location = New System.Drawing.Point(6, 16)
        CodiceLabel.Name = "CodiceLabel"
        CodiceLabel.Size = New System.Drawing.Size(152, 20)
        CodiceLabel.TabIndex = 110
        CodiceLabel.Text = "Codice"
        '
        'Label17
        '
        Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label17.Location = New System.Drawing.Point(6, 14)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(152, 20)
        Label17.TabIndex = 122
        Label17.Text = "Luogo di destinazione"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(379, 188)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(89, 20)
        Label9.TabIndex = 143
        Label9.Text = "E-mail"
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(244, 16)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(60, 20)
        Label12.TabIndex = 145
        Label12.Text = "Tipo"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(6, 328)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(152, 20)
        Label13.TabIndex = 197
        Label13.Text = "Mod. di pagamento"
        '
        'Label18
        '
        Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label18.Location = New System.Drawing.Point(6, 40)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(152, 20)
        Label18.TabIndex = 123
        Label18.Text = "Riga"
        '
        'Label21
        '
        Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label21.Location = New System.Drawing.Point(6, 353)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(152, 20)
        Label21.TabIndex = 200
        Label21.Text = "Sconti"
        '
        'Label23
        '
        Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label23.Location = New System.Drawing.Point(456, 329)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(85, 20)
        Label23.TabIndex = 205
        Label23.Text = "Cod. agente"
        '
        'Label27
        '
        Label27.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label27.Location = New System.Drawing.Point(360, 354)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(108, 20)
        Label27.TabIndex = 22
        Label27.Text = "Prezzo da applicare"
        '
        'Label51
        '
        Label51.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label51.Location = New System.Drawing.Point(6, 112)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(106, 20)
        Label51.TabIndex = 201
        Label51.Text = "Operatore"
        '
        'Label50
        '
        Label50.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label50.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label50.Location = New System.Drawing.Point(6, 43)
        Label50.Name = "Label50"
        Label50.Size = New System.Drawing.Size(106, 20)
        Label50.TabIndex = 199
        Label50.Text = "Note"
        '
        'Label49
        '
        Label49.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label49.Location = New System.Drawing.Point(224, 14)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(106, 20)
        Label49.TabIndex = 197
        Label49.Text = "Tipo"
        '
        'Label48
        '
        Label48.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label48.Location = New System.Drawing.Point(6, 14)
        Label48.Name = "Label48"
        Label48.Size = New System.Drawing.Size(106, 20)
        Label48.TabIndex = 196
        Label48.Text = "Data"
        '
        'Label32
        '
        Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label32.Location = New System.Drawing.Point(457, 116)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(55, 20)
        Label32.TabIndex = 196
        Label32.Text = "Importo"
        '
        'Label35
        '
        Label35.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label35.Location = New System.Drawing.Point(379, 213)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(89, 20)
        Label35.TabIndex = 214
        Label35.Text = "PEC"
        '
        'Label40
        '
        Label40.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label40.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label40.Location = New System.Drawing.Point(523, 353)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(67, 20)
        Label40.TabIndex = 24
        Label40.Text = "Zona"
        '
        'Label41
        '
        Label41.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label41.Location = New System.Drawing.Point(707, 354)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(49, 20)
        Label41.TabIndex = 247
        Label41.Text = "Fascia"
        '
        'Label44
        '
        Label44.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label44.Location = New System.Drawing.Point(6, 30)
        Label44.Name = "Label44"
        Label44.Size = New System.Drawing.Size(147, 20)
        Label44.TabIndex = 213
        Label44.Text = "Prodotto o servizio fornito"
        '
        'Label45
        '
        Label45.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label45.Location = New System.Drawing.Point(6, 5)
        Label45.Name = "Label45"
        Label45.Size = New System.Drawing.Size(147, 20)
        Label45.TabIndex = 212
        Label45.Text = "Data"
        '
        'Label46
        '
        Label46.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label46.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label46.Location = New System.Drawing.Point(6, 54)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(147, 20)
        Label46.TabIndex = 216
        Label46.Text = "Qualità prodotto (0/1/2)"
        '
        'Label47
        '
        Label47.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label47.Location = New System.Drawing.Point(6, 76)
        Label47.Name = "Label47"
        Label47.Size = New System.Drawing.Size(147, 20)
        Label47.TabIndex = 218
        Label47.Text = "Condizioni econ. (0/1/2)"
        '
        'Label52
        '
        Label52.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label52.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label52.Location = New System.Drawing.Point(6, 99)
        Label52.Name = "Label52"
        Label52.Size = New System.Drawing.Size(147, 20)
        Label52.TabIndex = 220
        Label52.Text = "Rispetto dei tempi (0/1/2)"
        '
        'Label53
        '
        Label53.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label53.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label53.Location = New System.Drawing.Point(6, 122)
        Label53.Name = "Label53"
        Label53.Size = New System.Drawing.Size(149, 20)
        Label53.TabIndex = 222
        Label53.Text = "Sensibilità ambientale (0/1/2)"
        '
        'Label54
        '
        Label54.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label54.Location = New System.Drawing.Point(217, 52)
        Label54.Name = "Label54"
        Label54.Size = New System.Drawing.Size(149, 20)
        Label54.TabIndex = 224
        Label54.Text = "Punteggio (0/8)"
        '
        'Label22
        '
        Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label22.Location = New System.Drawing.Point(6, 17)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(152, 20)
        Label22.TabIndex = 212
        Label22.Text = "Provvigioni agente"
        '
        'Label25
        '
        Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label25.Location = New System.Drawing.Point(6, 149)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(152, 20)
        Label25.TabIndex = 216
        Label25.Text = "Saldo dare"
        '
        'Label26
        '
        Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label26.Location = New System.Drawing.Point(6, 179)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(152, 20)
        Label26.TabIndex = 218
        Label26.Text = "Saldo avere"
        '
        'Label28
        '
        Label28.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label28.Location = New System.Drawing.Point(6, 233)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(152, 20)
        Label28.TabIndex = 220
        Label28.Text = "N. card"
        '
        'Label29
        '
        Label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label29.Location = New System.Drawing.Point(6, 256)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(152, 20)
        Label29.TabIndex = 222
        Label29.Text = "Punti"
        '
        'Label15
        '
        Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label15.Location = New System.Drawing.Point(6, 331)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(152, 20)
        Label15.TabIndex = 225
        Label15.Text = "Data di nascita"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(6, 307)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(152, 20)
        Label16.TabIndex = 226
        Label16.Text = "Luogo di nascita"
        '
        'Label31
        '
        Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label31.Location = New System.Drawing.Point(6, 126)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(152, 20)
        Label31.TabIndex = 232
        Label31.Text = "Fido (euro)"
        '
        'Label33
        '
        Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label33.Location = New System.Drawing.Point(6, 285)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(152, 20)
        Label33.TabIndex = 234
        Label33.Text = "Coordinate bancarie"
        '
        'Label39
        '
        Label39.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label39.Location = New System.Drawing.Point(350, 232)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(207, 20)
        Label39.TabIndex = 248
        Label39.Text = "Scadenza patentino fitosanitari"
        '
        'Label37
        '
        Label37.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label37.Location = New System.Drawing.Point(350, 187)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(207, 20)
        Label37.TabIndex = 249
        Label37.Text = "Numero patentino fitosanitari"
        '
        'Label38
        '
        Label38.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label38.Location = New System.Drawing.Point(350, 210)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(207, 20)
        Label38.TabIndex = 250
        Label38.Text = "Data rilascio patentino fitosanitari"
        '
        'Label42
        '
        Label42.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label42.Location = New System.Drawing.Point(6, 203)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(152, 20)
        Label42.TabIndex = 255
        Label42.Text = "Giorni di consegna in acquisto"
        '
        'Label56
        '
        Label56.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label56.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label56.Location = New System.Drawing.Point(6, 194)
        Label56.Name = "Label56"
        Label56.Size = New System.Drawing.Size(152, 20)
        Label56.TabIndex = 276
        Label56.Text = "Num. ordine"
        '
        'Label55
        '
        Label55.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label55.Location = New System.Drawing.Point(6, 90)
        Label55.Name = "Label55"
        Label55.Size = New System.Drawing.Size(152, 20)
        Label55.TabIndex = 274
        Label55.Text = "Codice CIG"
        '
        'Label34
        '
        Label34.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label34.Location = New System.Drawing.Point(6, 66)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(152, 20)
        Label34.TabIndex = 272
        Label34.Text = "Riferimanto amministrazione"
        '
        'Label30
        '
        Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label30.Location = New System.Drawing.Point(6, 355)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(152, 20)
        Label30.TabIndex = 268
        Label30.Text = "Codice EORI"
        '
        'Label60
        '
        Label60.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label60.Location = New System.Drawing.Point(6, 42)
        Label60.Name = "Label60"
        Label60.Size = New System.Drawing.Size(152, 20)
        Label60.TabIndex = 261
        Label60.Text = "Iban"
        '
        'Label61
        '
        Label61.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label61.Location = New System.Drawing.Point(6, 67)
        Label61.Name = "Label61"
        Label61.Size = New System.Drawing.Size(152, 20)
        Label61.TabIndex = 264
        Label61.Text = "Banca"
        '
        'Label36
        '
        Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label36.Location = New System.Drawing.Point(6, 90)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(152, 20)
        Label36.TabIndex = 266
        Label36.Text = "Categoria"
        '
        'Label20
        '
        Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label20.Location = New System.Drawing.Point(6, 42)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(152, 20)
        Label20.TabIndex = 269
        Label20.Text = "Codice univoco destinatario"
        '
        'Label62
        '
        Label62.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label62.Location = New System.Drawing.Point(6, 384)
        Label62.Name = "Label62"
        Label62.Size = New System.Drawing.Size(152, 20)
        Label62.TabIndex = 286
        Label62.Text = "Codice CUP"
        '
        'Label63
        '
        Label63.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label63.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label63.Location = New System.Drawing.Point(282, 127)
        Label63.Name = "Label63"
        Label63.Size = New System.Drawing.Size(152, 20)
        Label63.TabIndex = 269
        Label63.Text = "Fido (giorni dilazione)"
        '
        'Label64
        '
        Label64.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label64.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label64.Location = New System.Drawing.Point(270, 415)
        Label64.Name = "Label64"
        Label64.Size = New System.Drawing.Size(122, 20)
        Label64.TabIndex = 327
        Label64.Text = "Conto costo PD"
        '
        'Label65
        '
        Label65.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label65.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label65.Location = New System.Drawing.Point(5, 273)
        Label65.Name = "Label65"
        Label65.Size = New System.Drawing.Size(152, 20)
        Label65.TabIndex = 289
        Label65.Text = "Causale aggiuntiva"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.Location = New System.Drawing.Point(6, 213)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(152, 20)
        Me.Label19.TabIndex = 211
        Me.Label19.Text = "Codice univoco destinatario"
        '
        'btnEliminaCliente
        '
        Me.btnEliminaCliente.Location = New System.Drawing.Point(3, 55)
        Me.btnEliminaCliente.Name = "btnEliminaCliente"
        Me.btnEliminaCliente.Size = New System.Drawing.Size(122, 43)
        Me.btnEliminaCliente.TabIndex = 1
        Me.btnEliminaCliente.Text = "Elimina scheda"
        Me.btnEliminaCliente.UseVisualStyleBackColor = True
        '
        'Salvabutt
        '
        Me.Salvabutt.Location = New System.Drawing.Point(3, 5)
        Me.Salvabutt.Name = "Salvabutt"
        Me.Salvabutt.Size = New System.Drawing.Size(122, 47)
        Me.Salvabutt.TabIndex = 0
        Me.Salvabutt.Text = "Salva"
        Me.Salvabutt.UseVisualStyleBackColor = True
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
        'contr
        '
        Me.contr.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.contr.Location = New System.Drawing.Point(689, 138)
        Me.contr.Name = "contr"
        Me.contr.Size = New System.Drawing.Size(33, 22)
        Me.contr.TabIndex = 139
        Me.contr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CalcoloCF
        '
        Me.CalcoloCF.Location = New System.Drawing.Point(753, 134)
        Me.CalcoloCF.Name = "CalcoloCF"
        Me.CalcoloCF.Size = New System.Drawing.Size(66, 30)
        Me.CalcoloCF.TabIndex = 140
        Me.CalcoloCF.Text = "Calcolo"
        Me.CalcoloCF.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(728, 134)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(19, 30)
        Me.Button1.TabIndex = 141
        Me.Button1.Text = "<"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Location = New System.Drawing.Point(131, 5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(835, 467)
        Me.TabControl1.TabIndex = 142
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.LightGray
        Me.TabPage1.Controls.Add(Me.Button16)
        Me.TabPage1.Controls.Add(Me.Button15)
        Me.TabPage1.Controls.Add(Me.codicedestinatariopa)
        Me.TabPage1.Controls.Add(Me.Button14)
        Me.TabPage1.Controls.Add(Me.codice)
        Me.TabPage1.Controls.Add(Me.numerocivico)
        Me.TabPage1.Controls.Add(Me.nonvisibile)
        Me.TabPage1.Controls.Add(Me.id)
        Me.TabPage1.Controls.Add(Me.Button10)
        Me.TabPage1.Controls.Add(Me.convalidaesito)
        Me.TabPage1.Controls.Add(Me.Button9)
        Me.TabPage1.Controls.Add(Me.fascia)
        Me.TabPage1.Controls.Add(Label41)
        Me.TabPage1.Controls.Add(Me.zona)
        Me.TabPage1.Controls.Add(Label40)
        Me.TabPage1.Controls.Add(Me.Pec)
        Me.TabPage1.Controls.Add(Label35)
        Me.TabPage1.Controls.Add(Me.note)
        Me.TabPage1.Controls.Add(Me.fax)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.listino)
        Me.TabPage1.Controls.Add(Label27)
        Me.TabPage1.Controls.Add(Me.Label24)
        Me.TabPage1.Controls.Add(Me.agente_desc)
        Me.TabPage1.Controls.Add(Me.codagente)
        Me.TabPage1.Controls.Add(Label23)
        Me.TabPage1.Controls.Add(Me.sconto4)
        Me.TabPage1.Controls.Add(Me.sconto3)
        Me.TabPage1.Controls.Add(Me.sconto2)
        Me.TabPage1.Controls.Add(Me.sconto1)
        Me.TabPage1.Controls.Add(Label21)
        Me.TabPage1.Controls.Add(Me.pagamento_desc)
        Me.TabPage1.Controls.Add(Me.modpag)
        Me.TabPage1.Controls.Add(Label13)
        Me.TabPage1.Controls.Add(Label12)
        Me.TabPage1.Controls.Add(Me.Tipo)
        Me.TabPage1.Controls.Add(Me.Indirizzoemail)
        Me.TabPage1.Controls.Add(Label9)
        Me.TabPage1.Controls.Add(CodiceLabel)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Label1)
        Me.TabPage1.Controls.Add(Me.CalcoloCF)
        Me.TabPage1.Controls.Add(Label3)
        Me.TabPage1.Controls.Add(Me.contr)
        Me.TabPage1.Controls.Add(Label5)
        Me.TabPage1.Controls.Add(Label10)
        Me.TabPage1.Controls.Add(Label7)
        Me.TabPage1.Controls.Add(Label4)
        Me.TabPage1.Controls.Add(Label11)
        Me.TabPage1.Controls.Add(Label2)
        Me.TabPage1.Controls.Add(Label8)
        Me.TabPage1.Controls.Add(Label14)
        Me.TabPage1.Controls.Add(Label6)
        Me.TabPage1.Controls.Add(Me.Ragione)
        Me.TabPage1.Controls.Add(Me.Indirizzo)
        Me.TabPage1.Controls.Add(Me.cap)
        Me.TabPage1.Controls.Add(Me.citta)
        Me.TabPage1.Controls.Add(Me.Provincia)
        Me.TabPage1.Controls.Add(Me.ragione2)
        Me.TabPage1.Controls.Add(Me.telefono)
        Me.TabPage1.Controls.Add(Me.memo)
        Me.TabPage1.Controls.Add(Me.cellulare)
        Me.TabPage1.Controls.Add(Me.partitaiva)
        Me.TabPage1.Controls.Add(Me.codicefiscale)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(827, 441)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Generale"
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(689, 163)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(21, 19)
        Me.Button16.TabIndex = 256
        Me.Button16.Text = ">"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(359, 137)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(13, 21)
        Me.Button15.TabIndex = 255
        Me.Button15.Text = "<"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'codicedestinatariopa
        '
        Me.codicedestinatariopa.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.codicedestinatariopa.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codicedestinatariopa.Location = New System.Drawing.Point(164, 211)
        Me.codicedestinatariopa.Name = "codicedestinatariopa"
        Me.codicedestinatariopa.Size = New System.Drawing.Size(209, 20)
        Me.codicedestinatariopa.TabIndex = 13
        Me.codicedestinatariopa.Tipo = 0
        Me.ToolTip1.SetToolTip(Me.codicedestinatariopa, "In caso di Paese estero indicare XXXXXXX")
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(580, 88)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(142, 44)
        Me.Button14.TabIndex = 254
        Me.Button14.Text = "Controllo partita iva comunitaria"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'codice
        '
        Me.codice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.codice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codice.Location = New System.Drawing.Point(164, 16)
        Me.codice.Name = "codice"
        Me.codice.ReadOnly = True
        Me.codice.Size = New System.Drawing.Size(74, 20)
        Me.codice.TabIndex = 253
        Me.codice.Tipo = 0
        '
        'numerocivico
        '
        Me.numerocivico.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.numerocivico.Location = New System.Drawing.Point(503, 92)
        Me.numerocivico.MaxLength = 20
        Me.numerocivico.Name = "numerocivico"
        Me.numerocivico.Size = New System.Drawing.Size(48, 20)
        Me.numerocivico.TabIndex = 3
        Me.numerocivico.Tipo = 0
        '
        'nonvisibile
        '
        Me.nonvisibile.AutoSize = True
        Me.nonvisibile.Location = New System.Drawing.Point(6, 262)
        Me.nonvisibile.Name = "nonvisibile"
        Me.nonvisibile.Size = New System.Drawing.Size(80, 17)
        Me.nonvisibile.TabIndex = 252
        Me.nonvisibile.Text = "Non visibile"
        Me.nonvisibile.UseVisualStyleBackColor = True
        '
        'id
        '
        Me.id.AllowDrop = True
        Me.id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.id.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.id.Location = New System.Drawing.Point(648, 12)
        Me.id.Name = "id"
        Me.id.Size = New System.Drawing.Size(74, 22)
        Me.id.TabIndex = 251
        Me.id.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(695, 39)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(124, 23)
        Me.Button10.TabIndex = 250
        Me.Button10.Text = "Soap checkaddress"
        Me.Button10.UseVisualStyleBackColor = True
        Me.Button10.Visible = False
        '
        'convalidaesito
        '
        Me.convalidaesito.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.convalidaesito.Location = New System.Drawing.Point(584, 41)
        Me.convalidaesito.Name = "convalidaesito"
        Me.convalidaesito.Size = New System.Drawing.Size(138, 44)
        Me.convalidaesito.TabIndex = 249
        Me.convalidaesito.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(503, 41)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(75, 46)
        Me.Button9.TabIndex = 248
        Me.Button9.Text = "Convalida indirizzo"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'fascia
        '
        Me.fascia.Location = New System.Drawing.Point(762, 354)
        Me.fascia.Name = "fascia"
        Me.fascia.Size = New System.Drawing.Size(57, 20)
        Me.fascia.TabIndex = 246
        Me.fascia.Tipo = 0
        '
        'zona
        '
        Me.zona.Location = New System.Drawing.Point(596, 353)
        Me.zona.Name = "zona"
        Me.zona.Size = New System.Drawing.Size(105, 20)
        Me.zona.TabIndex = 25
        Me.zona.Tipo = 0
        '
        'Pec
        '
        Me.Pec.Location = New System.Drawing.Point(474, 213)
        Me.Pec.Name = "Pec"
        Me.Pec.Size = New System.Drawing.Size(334, 20)
        Me.Pec.TabIndex = 14
        Me.Pec.Tipo = 0
        '
        'note
        '
        Me.note.Location = New System.Drawing.Point(164, 239)
        Me.note.Multiline = True
        Me.note.Name = "note"
        Me.note.Size = New System.Drawing.Size(644, 83)
        Me.note.TabIndex = 15
        '
        'fax
        '
        Me.fax.Location = New System.Drawing.Point(164, 188)
        Me.fax.Name = "fax"
        Me.fax.Size = New System.Drawing.Size(209, 20)
        Me.fax.TabIndex = 11
        Me.fax.Tipo = 0
        '
        'listino
        '
        Me.listino.Location = New System.Drawing.Point(474, 353)
        Me.listino.Name = "listino"
        Me.listino.Size = New System.Drawing.Size(43, 20)
        Me.listino.TabIndex = 23
        Me.listino.Tipo = 0
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(390, 18)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(248, 13)
        Me.Label24.TabIndex = 207
        Me.Label24.Text = "C=Cliente - F=Fornitore - A=Agente - D=Dipendente"
        '
        'agente_desc
        '
        Me.agente_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.agente_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.agente_desc.Location = New System.Drawing.Point(596, 331)
        Me.agente_desc.Name = "agente_desc"
        Me.agente_desc.Size = New System.Drawing.Size(223, 20)
        Me.agente_desc.TabIndex = 206
        '
        'codagente
        '
        Me.codagente.Location = New System.Drawing.Point(547, 329)
        Me.codagente.Name = "codagente"
        Me.codagente.Size = New System.Drawing.Size(43, 20)
        Me.codagente.TabIndex = 17
        Me.codagente.Tipo = 0
        '
        'sconto4
        '
        Me.sconto4.Location = New System.Drawing.Point(311, 354)
        Me.sconto4.Name = "sconto4"
        Me.sconto4.Size = New System.Drawing.Size(43, 20)
        Me.sconto4.TabIndex = 21
        Me.sconto4.Tipo = 0
        '
        'sconto3
        '
        Me.sconto3.Location = New System.Drawing.Point(262, 354)
        Me.sconto3.Name = "sconto3"
        Me.sconto3.Size = New System.Drawing.Size(43, 20)
        Me.sconto3.TabIndex = 20
        Me.sconto3.Tipo = 0
        '
        'sconto2
        '
        Me.sconto2.Location = New System.Drawing.Point(213, 354)
        Me.sconto2.Name = "sconto2"
        Me.sconto2.Size = New System.Drawing.Size(43, 20)
        Me.sconto2.TabIndex = 19
        Me.sconto2.Tipo = 0
        '
        'sconto1
        '
        Me.sconto1.Location = New System.Drawing.Point(164, 354)
        Me.sconto1.Name = "sconto1"
        Me.sconto1.Size = New System.Drawing.Size(43, 20)
        Me.sconto1.TabIndex = 18
        Me.sconto1.Tipo = 0
        '
        'pagamento_desc
        '
        Me.pagamento_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pagamento_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pagamento_desc.Location = New System.Drawing.Point(213, 329)
        Me.pagamento_desc.Name = "pagamento_desc"
        Me.pagamento_desc.Size = New System.Drawing.Size(237, 20)
        Me.pagamento_desc.TabIndex = 198
        '
        'modpag
        '
        Me.modpag.Location = New System.Drawing.Point(164, 329)
        Me.modpag.Name = "modpag"
        Me.modpag.Size = New System.Drawing.Size(43, 20)
        Me.modpag.TabIndex = 16
        Me.modpag.Text = "1"
        Me.modpag.Tipo = 0
        '
        'Tipo
        '
        Me.Tipo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Tipo.Location = New System.Drawing.Point(310, 15)
        Me.Tipo.Name = "Tipo"
        Me.Tipo.Size = New System.Drawing.Size(74, 20)
        Me.Tipo.TabIndex = 144
        Me.Tipo.Tipo = 0
        '
        'Indirizzoemail
        '
        Me.Indirizzoemail.Location = New System.Drawing.Point(474, 188)
        Me.Indirizzoemail.Name = "Indirizzoemail"
        Me.Indirizzoemail.Size = New System.Drawing.Size(334, 20)
        Me.Indirizzoemail.TabIndex = 12
        Me.Indirizzoemail.Tipo = 0
        '
        'Ragione
        '
        Me.Ragione.BackColor = System.Drawing.Color.White
        Me.Ragione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Ragione.Location = New System.Drawing.Point(164, 41)
        Me.Ragione.Name = "Ragione"
        Me.Ragione.Size = New System.Drawing.Size(333, 20)
        Me.Ragione.TabIndex = 0
        Me.Ragione.Tipo = 0
        '
        'Indirizzo
        '
        Me.Indirizzo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Indirizzo.Location = New System.Drawing.Point(164, 92)
        Me.Indirizzo.Name = "Indirizzo"
        Me.Indirizzo.Size = New System.Drawing.Size(333, 20)
        Me.Indirizzo.TabIndex = 2
        Me.Indirizzo.Tipo = 0
        '
        'cap
        '
        Me.cap.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cap.Location = New System.Drawing.Point(164, 115)
        Me.cap.MaxLength = 15
        Me.cap.Name = "cap"
        Me.cap.Size = New System.Drawing.Size(74, 20)
        Me.cap.TabIndex = 4
        Me.cap.Tipo = 0
        Me.ToolTip1.SetToolTip(Me.cap, "In caso di Paese estero indicare 00000")
        '
        'citta
        '
        Me.citta.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.citta.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.citta.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.citta.Location = New System.Drawing.Point(244, 115)
        Me.citta.Name = "citta"
        Me.citta.Size = New System.Drawing.Size(253, 20)
        Me.citta.TabIndex = 5
        Me.citta.Tipo = 0
        '
        'Provincia
        '
        Me.Provincia.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Provincia.Location = New System.Drawing.Point(503, 115)
        Me.Provincia.MaxLength = 2
        Me.Provincia.Name = "Provincia"
        Me.Provincia.Size = New System.Drawing.Size(48, 20)
        Me.Provincia.TabIndex = 6
        Me.Provincia.Tipo = 0
        Me.ToolTip1.SetToolTip(Me.Provincia, "In caso di Paese estrer indicare EE")
        '
        'ragione2
        '
        Me.ragione2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ragione2.Location = New System.Drawing.Point(164, 67)
        Me.ragione2.Name = "ragione2"
        Me.ragione2.Size = New System.Drawing.Size(333, 20)
        Me.ragione2.TabIndex = 1
        Me.ragione2.Tipo = 0
        '
        'telefono
        '
        Me.telefono.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.telefono.Location = New System.Drawing.Point(164, 162)
        Me.telefono.Name = "telefono"
        Me.telefono.Size = New System.Drawing.Size(209, 20)
        Me.telefono.TabIndex = 9
        Me.telefono.Tipo = 0
        '
        'memo
        '
        Me.memo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.memo.Location = New System.Drawing.Point(164, 380)
        Me.memo.MaxLength = 100
        Me.memo.Multiline = True
        Me.memo.Name = "memo"
        Me.memo.Size = New System.Drawing.Size(519, 41)
        Me.memo.TabIndex = 26
        Me.memo.Tipo = 0
        '
        'cellulare
        '
        Me.cellulare.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cellulare.Location = New System.Drawing.Point(474, 162)
        Me.cellulare.Name = "cellulare"
        Me.cellulare.Size = New System.Drawing.Size(209, 20)
        Me.cellulare.TabIndex = 10
        Me.cellulare.Tipo = 0
        '
        'partitaiva
        '
        Me.partitaiva.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.partitaiva.Location = New System.Drawing.Point(164, 138)
        Me.partitaiva.Name = "partitaiva"
        Me.partitaiva.Size = New System.Drawing.Size(190, 20)
        Me.partitaiva.TabIndex = 7
        Me.partitaiva.Tipo = 0
        Me.ToolTip1.SetToolTip(Me.partitaiva, "In caso di Paese estero indicare la sigla del Nazione (2 caratteri)")
        '
        'codicefiscale
        '
        Me.codicefiscale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codicefiscale.Location = New System.Drawing.Point(474, 138)
        Me.codicefiscale.Name = "codicefiscale"
        Me.codicefiscale.Size = New System.Drawing.Size(209, 20)
        Me.codicefiscale.TabIndex = 8
        Me.codicefiscale.Tipo = 0
        Me.ToolTip1.SetToolTip(Me.codicefiscale, "In caso di Paese estero lasciare in bianco")
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.LightGray
        Me.TabPage2.Controls.Add(Me.grigliaclientimarcasconti)
        Me.TabPage2.Controls.Add(Me.riga1)
        Me.TabPage2.Controls.Add(Me.idriga)
        Me.TabPage2.Controls.Add(Me.grigliaDestinazioni)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Label18)
        Me.TabPage2.Controls.Add(Label17)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(827, 441)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Destinazioni"
        '
        'grigliaclientimarcasconti
        '
        Me.grigliaclientimarcasconti.AllowUserToDeleteRows = False
        Me.grigliaclientimarcasconti.AllowUserToOrderColumns = True
        Me.grigliaclientimarcasconti.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightCyan
        Me.grigliaclientimarcasconti.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grigliaclientimarcasconti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliaclientimarcasconti.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grigliaclientimarcasconti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grigliaclientimarcasconti.DefaultCellStyle = DataGridViewCellStyle3
        Me.grigliaclientimarcasconti.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grigliaclientimarcasconti.Location = New System.Drawing.Point(6, 279)
        Me.grigliaclientimarcasconti.Name = "grigliaclientimarcasconti"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliaclientimarcasconti.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grigliaclientimarcasconti.RowHeadersVisible = False
        Me.grigliaclientimarcasconti.Size = New System.Drawing.Size(674, 139)
        Me.grigliaclientimarcasconti.TabIndex = 148
        '
        'riga1
        '
        Me.riga1.Location = New System.Drawing.Point(164, 40)
        Me.riga1.Multiline = True
        Me.riga1.Name = "riga1"
        Me.riga1.Size = New System.Drawing.Size(516, 68)
        Me.riga1.TabIndex = 147
        '
        'idriga
        '
        Me.idriga.AllowDrop = True
        Me.idriga.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.idriga.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idriga.Location = New System.Drawing.Point(164, 15)
        Me.idriga.Name = "idriga"
        Me.idriga.Size = New System.Drawing.Size(74, 22)
        Me.idriga.TabIndex = 146
        Me.idriga.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grigliaDestinazioni
        '
        Me.grigliaDestinazioni.AllowUserToAddRows = False
        Me.grigliaDestinazioni.AllowUserToDeleteRows = False
        Me.grigliaDestinazioni.AllowUserToOrderColumns = True
        Me.grigliaDestinazioni.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.LightCyan
        Me.grigliaDestinazioni.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grigliaDestinazioni.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliaDestinazioni.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grigliaDestinazioni.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grigliaDestinazioni.DefaultCellStyle = DataGridViewCellStyle7
        Me.grigliaDestinazioni.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grigliaDestinazioni.Location = New System.Drawing.Point(6, 118)
        Me.grigliaDestinazioni.Name = "grigliaDestinazioni"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliaDestinazioni.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grigliaDestinazioni.RowHeadersVisible = False
        Me.grigliaDestinazioni.Size = New System.Drawing.Size(674, 154)
        Me.grigliaDestinazioni.TabIndex = 145
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(686, 77)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(122, 31)
        Me.Button3.TabIndex = 144
        Me.Button3.Text = "Elimina riga"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(686, 40)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(122, 31)
        Me.Button2.TabIndex = 143
        Me.Button2.Text = "Salva riga"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.LightGray
        Me.TabPage3.Controls.Add(Me.descrizioneContoCostoPD)
        Me.TabPage3.Controls.Add(Me.ContoCostoPD)
        Me.TabPage3.Controls.Add(Label64)
        Me.TabPage3.Controls.Add(Me.elencoaccount)
        Me.TabPage3.Controls.Add(Me.ibanimage)
        Me.TabPage3.Controls.Add(Label63)
        Me.TabPage3.Controls.Add(Me.fidogiorni)
        Me.TabPage3.Controls.Add(Me.categoria)
        Me.TabPage3.Controls.Add(Label36)
        Me.TabPage3.Controls.Add(Me.banca)
        Me.TabPage3.Controls.Add(Label61)
        Me.TabPage3.Controls.Add(Me.Label59)
        Me.TabPage3.Controls.Add(Me.iban)
        Me.TabPage3.Controls.Add(Label60)
        Me.TabPage3.Controls.Add(Me.idtransazione)
        Me.TabPage3.Controls.Add(Me.numerooggetto)
        Me.TabPage3.Controls.Add(Label42)
        Me.TabPage3.Controls.Add(Me.giornidiconsegnainacquisto)
        Me.TabPage3.Controls.Add(Me.numeropatentinofitosanitari)
        Me.TabPage3.Controls.Add(Me.scadenzapatentinofitosanitari)
        Me.TabPage3.Controls.Add(Me.rilasciopatentinofitosanitari)
        Me.TabPage3.Controls.Add(Label38)
        Me.TabPage3.Controls.Add(Label37)
        Me.TabPage3.Controls.Add(Label39)
        Me.TabPage3.Controls.Add(Me.Totaleeuro)
        Me.TabPage3.Controls.Add(Me.grigliaarticoli)
        Me.TabPage3.Controls.Add(Me.LBL_checkibanCar)
        Me.TabPage3.Controls.Add(Me.lbl_checkiban)
        Me.TabPage3.Controls.Add(Label33)
        Me.TabPage3.Controls.Add(Label31)
        Me.TabPage3.Controls.Add(Label16)
        Me.TabPage3.Controls.Add(Label15)
        Me.TabPage3.Controls.Add(Label29)
        Me.TabPage3.Controls.Add(Label28)
        Me.TabPage3.Controls.Add(Label26)
        Me.TabPage3.Controls.Add(Label25)
        Me.TabPage3.Controls.Add(Label22)
        Me.TabPage3.Controls.Add(Me.coordinatebancarie)
        Me.TabPage3.Controls.Add(Me.fido)
        Me.TabPage3.Controls.Add(Me.Luogonascita)
        Me.TabPage3.Controls.Add(Me.datanascita)
        Me.TabPage3.Controls.Add(Me.Punti)
        Me.TabPage3.Controls.Add(Me.codicebarre)
        Me.TabPage3.Controls.Add(Me.Saldoavere)
        Me.TabPage3.Controls.Add(Me.SaldoDare)
        Me.TabPage3.Controls.Add(Me.provvigione3)
        Me.TabPage3.Controls.Add(Me.provvigione2)
        Me.TabPage3.Controls.Add(Me.Provvigione)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(827, 441)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Altro"
        '
        'descrizioneContoCostoPD
        '
        Me.descrizioneContoCostoPD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.descrizioneContoCostoPD.Enabled = False
        Me.descrizioneContoCostoPD.Location = New System.Drawing.Point(492, 415)
        Me.descrizioneContoCostoPD.Name = "descrizioneContoCostoPD"
        Me.descrizioneContoCostoPD.Size = New System.Drawing.Size(305, 20)
        Me.descrizioneContoCostoPD.TabIndex = 328
        Me.descrizioneContoCostoPD.Tipo = 0
        '
        'ContoCostoPD
        '
        Me.ContoCostoPD.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ContoCostoPD.Location = New System.Drawing.Point(398, 415)
        Me.ContoCostoPD.Name = "ContoCostoPD"
        Me.ContoCostoPD.Size = New System.Drawing.Size(88, 20)
        Me.ContoCostoPD.TabIndex = 326
        Me.ContoCostoPD.Tipo = 0
        '
        'elencoaccount
        '
        Me.elencoaccount.AllowDrop = True
        Me.elencoaccount.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.LightCyan
        Me.elencoaccount.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.elencoaccount.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.elencoaccount.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.elencoaccount.DefaultCellStyle = DataGridViewCellStyle11
        Me.elencoaccount.Location = New System.Drawing.Point(6, 357)
        Me.elencoaccount.MultiSelect = False
        Me.elencoaccount.Name = "elencoaccount"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.elencoaccount.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.elencoaccount.Size = New System.Drawing.Size(258, 78)
        Me.elencoaccount.TabIndex = 325
        '
        'ibanimage
        '
        Me.ibanimage.Location = New System.Drawing.Point(504, 42)
        Me.ibanimage.Name = "ibanimage"
        Me.ibanimage.Size = New System.Drawing.Size(114, 93)
        Me.ibanimage.TabIndex = 270
        Me.ibanimage.TabStop = False
        '
        'fidogiorni
        '
        Me.fidogiorni.BackColor = System.Drawing.Color.White
        Me.fidogiorni.Location = New System.Drawing.Point(440, 128)
        Me.fidogiorni.Name = "fidogiorni"
        Me.fidogiorni.Size = New System.Drawing.Size(58, 20)
        Me.fidogiorni.TabIndex = 268
        Me.fidogiorni.Tipo = 0
        '
        'categoria
        '
        Me.categoria.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.categoria.Location = New System.Drawing.Point(164, 90)
        Me.categoria.Name = "categoria"
        Me.categoria.Size = New System.Drawing.Size(292, 20)
        Me.categoria.TabIndex = 267
        Me.categoria.Tipo = 0
        '
        'banca
        '
        Me.banca.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.banca.Location = New System.Drawing.Point(164, 67)
        Me.banca.Name = "banca"
        Me.banca.Size = New System.Drawing.Size(292, 20)
        Me.banca.TabIndex = 263
        Me.banca.Tipo = 0
        '
        'Label59
        '
        Me.Label59.AllowDrop = True
        Me.Label59.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label59.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label59.Location = New System.Drawing.Point(462, 40)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(36, 22)
        Me.Label59.TabIndex = 262
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'iban
        '
        Me.iban.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.iban.Location = New System.Drawing.Point(164, 42)
        Me.iban.Name = "iban"
        Me.iban.Size = New System.Drawing.Size(292, 20)
        Me.iban.TabIndex = 260
        Me.iban.Tipo = 0
        '
        'idtransazione
        '
        Me.idtransazione.Location = New System.Drawing.Point(689, 50)
        Me.idtransazione.Name = "idtransazione"
        Me.idtransazione.Size = New System.Drawing.Size(55, 20)
        Me.idtransazione.TabIndex = 259
        Me.idtransazione.Tipo = 0
        Me.idtransazione.Visible = False
        '
        'numerooggetto
        '
        Me.numerooggetto.Location = New System.Drawing.Point(689, 28)
        Me.numerooggetto.Name = "numerooggetto"
        Me.numerooggetto.Size = New System.Drawing.Size(55, 20)
        Me.numerooggetto.TabIndex = 258
        Me.numerooggetto.Tipo = 0
        Me.numerooggetto.Visible = False
        '
        'giornidiconsegnainacquisto
        '
        Me.giornidiconsegnainacquisto.BackColor = System.Drawing.Color.White
        Me.giornidiconsegnainacquisto.Location = New System.Drawing.Point(164, 204)
        Me.giornidiconsegnainacquisto.Name = "giornidiconsegnainacquisto"
        Me.giornidiconsegnainacquisto.Size = New System.Drawing.Size(112, 20)
        Me.giornidiconsegnainacquisto.TabIndex = 254
        Me.giornidiconsegnainacquisto.Tipo = 2
        '
        'numeropatentinofitosanitari
        '
        Me.numeropatentinofitosanitari.BackColor = System.Drawing.Color.White
        Me.numeropatentinofitosanitari.Location = New System.Drawing.Point(563, 187)
        Me.numeropatentinofitosanitari.Name = "numeropatentinofitosanitari"
        Me.numeropatentinofitosanitari.Size = New System.Drawing.Size(223, 20)
        Me.numeropatentinofitosanitari.TabIndex = 251
        Me.numeropatentinofitosanitari.Tipo = 0
        '
        'scadenzapatentinofitosanitari
        '
        Me.scadenzapatentinofitosanitari.BackColor = System.Drawing.Color.White
        Me.scadenzapatentinofitosanitari.Location = New System.Drawing.Point(563, 234)
        Me.scadenzapatentinofitosanitari.Name = "scadenzapatentinofitosanitari"
        Me.scadenzapatentinofitosanitari.Size = New System.Drawing.Size(112, 20)
        Me.scadenzapatentinofitosanitari.TabIndex = 253
        Me.scadenzapatentinofitosanitari.Tipo = 1
        '
        'rilasciopatentinofitosanitari
        '
        Me.rilasciopatentinofitosanitari.BackColor = System.Drawing.Color.White
        Me.rilasciopatentinofitosanitari.Location = New System.Drawing.Point(563, 210)
        Me.rilasciopatentinofitosanitari.Name = "rilasciopatentinofitosanitari"
        Me.rilasciopatentinofitosanitari.Size = New System.Drawing.Size(112, 20)
        Me.rilasciopatentinofitosanitari.TabIndex = 252
        Me.rilasciopatentinofitosanitari.Tipo = 1
        '
        'Totaleeuro
        '
        Me.Totaleeuro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Totaleeuro.BackColor = System.Drawing.Color.LightBlue
        Me.Totaleeuro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Totaleeuro.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Totaleeuro.Location = New System.Drawing.Point(716, 244)
        Me.Totaleeuro.Name = "Totaleeuro"
        Me.Totaleeuro.Size = New System.Drawing.Size(70, 15)
        Me.Totaleeuro.TabIndex = 241
        Me.Totaleeuro.Text = " "
        Me.Totaleeuro.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Totaleeuro.Visible = False
        '
        'grigliaarticoli
        '
        Me.grigliaarticoli.AllowUserToAddRows = False
        Me.grigliaarticoli.AllowUserToDeleteRows = False
        Me.grigliaarticoli.AllowUserToOrderColumns = True
        Me.grigliaarticoli.AllowUserToResizeRows = False
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.LightCyan
        Me.grigliaarticoli.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.grigliaarticoli.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliaarticoli.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grigliaarticoli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grigliaarticoli.DefaultCellStyle = DataGridViewCellStyle15
        Me.grigliaarticoli.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grigliaarticoli.Location = New System.Drawing.Point(658, 315)
        Me.grigliaarticoli.Name = "grigliaarticoli"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliaarticoli.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.grigliaarticoli.RowHeadersVisible = False
        Me.grigliaarticoli.Size = New System.Drawing.Size(128, 81)
        Me.grigliaarticoli.TabIndex = 240
        Me.grigliaarticoli.Visible = False
        '
        'LBL_checkibanCar
        '
        Me.LBL_checkibanCar.AllowDrop = True
        Me.LBL_checkibanCar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_checkibanCar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_checkibanCar.Location = New System.Drawing.Point(730, 285)
        Me.LBL_checkibanCar.Name = "LBL_checkibanCar"
        Me.LBL_checkibanCar.Size = New System.Drawing.Size(33, 22)
        Me.LBL_checkibanCar.TabIndex = 237
        Me.LBL_checkibanCar.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_checkiban
        '
        Me.lbl_checkiban.AllowDrop = True
        Me.lbl_checkiban.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_checkiban.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_checkiban.Location = New System.Drawing.Point(672, 285)
        Me.lbl_checkiban.Name = "lbl_checkiban"
        Me.lbl_checkiban.Size = New System.Drawing.Size(52, 22)
        Me.lbl_checkiban.TabIndex = 236
        Me.lbl_checkiban.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'coordinatebancarie
        '
        Me.coordinatebancarie.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.coordinatebancarie.Location = New System.Drawing.Point(164, 285)
        Me.coordinatebancarie.Name = "coordinatebancarie"
        Me.coordinatebancarie.Size = New System.Drawing.Size(502, 20)
        Me.coordinatebancarie.TabIndex = 233
        Me.coordinatebancarie.Tipo = 0
        '
        'fido
        '
        Me.fido.BackColor = System.Drawing.Color.White
        Me.fido.Location = New System.Drawing.Point(164, 127)
        Me.fido.Name = "fido"
        Me.fido.Size = New System.Drawing.Size(112, 20)
        Me.fido.TabIndex = 5
        Me.fido.Tipo = 2
        '
        'Luogonascita
        '
        Me.Luogonascita.Location = New System.Drawing.Point(164, 307)
        Me.Luogonascita.Name = "Luogonascita"
        Me.Luogonascita.Size = New System.Drawing.Size(209, 20)
        Me.Luogonascita.TabIndex = 10
        Me.Luogonascita.Tipo = 0
        '
        'datanascita
        '
        Me.datanascita.Location = New System.Drawing.Point(164, 331)
        Me.datanascita.Name = "datanascita"
        Me.datanascita.Size = New System.Drawing.Size(100, 20)
        Me.datanascita.TabIndex = 11
        Me.datanascita.Tipo = 1
        '
        'Punti
        '
        Me.Punti.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Punti.Location = New System.Drawing.Point(164, 256)
        Me.Punti.Name = "Punti"
        Me.Punti.Size = New System.Drawing.Size(73, 20)
        Me.Punti.TabIndex = 9
        Me.Punti.Tipo = 0
        '
        'codicebarre
        '
        Me.codicebarre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codicebarre.Location = New System.Drawing.Point(164, 233)
        Me.codicebarre.Name = "codicebarre"
        Me.codicebarre.Size = New System.Drawing.Size(140, 20)
        Me.codicebarre.TabIndex = 8
        Me.codicebarre.Tipo = 0
        '
        'Saldoavere
        '
        Me.Saldoavere.BackColor = System.Drawing.Color.White
        Me.Saldoavere.Location = New System.Drawing.Point(164, 180)
        Me.Saldoavere.Name = "Saldoavere"
        Me.Saldoavere.Size = New System.Drawing.Size(112, 20)
        Me.Saldoavere.TabIndex = 7
        Me.Saldoavere.Tipo = 2
        '
        'SaldoDare
        '
        Me.SaldoDare.BackColor = System.Drawing.Color.White
        Me.SaldoDare.Location = New System.Drawing.Point(164, 150)
        Me.SaldoDare.Name = "SaldoDare"
        Me.SaldoDare.Size = New System.Drawing.Size(112, 20)
        Me.SaldoDare.TabIndex = 6
        Me.SaldoDare.Tipo = 2
        '
        'provvigione3
        '
        Me.provvigione3.Location = New System.Drawing.Point(262, 18)
        Me.provvigione3.Name = "provvigione3"
        Me.provvigione3.Size = New System.Drawing.Size(43, 20)
        Me.provvigione3.TabIndex = 2
        Me.provvigione3.Tipo = 0
        '
        'provvigione2
        '
        Me.provvigione2.Location = New System.Drawing.Point(213, 18)
        Me.provvigione2.Name = "provvigione2"
        Me.provvigione2.Size = New System.Drawing.Size(43, 20)
        Me.provvigione2.TabIndex = 1
        Me.provvigione2.Tipo = 0
        '
        'Provvigione
        '
        Me.Provvigione.BackColor = System.Drawing.Color.White
        Me.Provvigione.Location = New System.Drawing.Point(164, 18)
        Me.Provvigione.Name = "Provvigione"
        Me.Provvigione.Size = New System.Drawing.Size(43, 20)
        Me.Provvigione.TabIndex = 0
        Me.Provvigione.Tipo = 0
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.LightGray
        Me.TabPage4.Controls.Add(Me.importo)
        Me.TabPage4.Controls.Add(Me.idintervento)
        Me.TabPage4.Controls.Add(Me.lista)
        Me.TabPage4.Controls.Add(Me.riscosso)
        Me.TabPage4.Controls.Add(Me.btn_salvainterventi)
        Me.TabPage4.Controls.Add(Me.btn_eliminaintervento)
        Me.TabPage4.Controls.Add(Me.Operatore)
        Me.TabPage4.Controls.Add(Label51)
        Me.TabPage4.Controls.Add(Me.noteintervento)
        Me.TabPage4.Controls.Add(Label50)
        Me.TabPage4.Controls.Add(Me.TipoIntervento)
        Me.TabPage4.Controls.Add(Label49)
        Me.TabPage4.Controls.Add(Label32)
        Me.TabPage4.Controls.Add(Label48)
        Me.TabPage4.Controls.Add(Me.data)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(827, 441)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Interventi"
        '
        'importo
        '
        Me.importo.BackColor = System.Drawing.Color.White
        Me.importo.Location = New System.Drawing.Point(518, 115)
        Me.importo.Name = "importo"
        Me.importo.Size = New System.Drawing.Size(99, 20)
        Me.importo.TabIndex = 4
        Me.importo.Text = "0,00"
        Me.importo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.importo.Tipo = 2
        '
        'idintervento
        '
        Me.idintervento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idintervento.Location = New System.Drawing.Point(769, 13)
        Me.idintervento.Name = "idintervento"
        Me.idintervento.Size = New System.Drawing.Size(40, 21)
        Me.idintervento.TabIndex = 208
        Me.idintervento.Visible = False
        '
        'lista
        '
        Me.lista.AllowUserToAddRows = False
        Me.lista.AllowUserToDeleteRows = False
        Me.lista.AllowUserToOrderColumns = True
        Me.lista.AllowUserToResizeRows = False
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.LightCyan
        Me.lista.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle17
        Me.lista.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.lista.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.lista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.lista.DefaultCellStyle = DataGridViewCellStyle19
        Me.lista.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.lista.Location = New System.Drawing.Point(6, 162)
        Me.lista.Name = "lista"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.lista.RowHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.lista.RowHeadersVisible = False
        Me.lista.Size = New System.Drawing.Size(802, 256)
        Me.lista.TabIndex = 8
        '
        'riscosso
        '
        Me.riscosso.AutoSize = True
        Me.riscosso.Location = New System.Drawing.Point(518, 140)
        Me.riscosso.Name = "riscosso"
        Me.riscosso.Size = New System.Drawing.Size(69, 17)
        Me.riscosso.TabIndex = 5
        Me.riscosso.Text = "Riscosso"
        Me.riscosso.UseVisualStyleBackColor = True
        '
        'btn_salvainterventi
        '
        Me.btn_salvainterventi.Location = New System.Drawing.Point(666, 112)
        Me.btn_salvainterventi.Name = "btn_salvainterventi"
        Me.btn_salvainterventi.Size = New System.Drawing.Size(97, 40)
        Me.btn_salvainterventi.TabIndex = 6
        Me.btn_salvainterventi.Text = "Aggiungi"
        Me.btn_salvainterventi.UseVisualStyleBackColor = True
        '
        'btn_eliminaintervento
        '
        Me.btn_eliminaintervento.Location = New System.Drawing.Point(6, 135)
        Me.btn_eliminaintervento.Name = "btn_eliminaintervento"
        Me.btn_eliminaintervento.Size = New System.Drawing.Size(28, 21)
        Me.btn_eliminaintervento.TabIndex = 7
        Me.btn_eliminaintervento.Text = "-"
        Me.btn_eliminaintervento.UseVisualStyleBackColor = True
        '
        'Operatore
        '
        Me.Operatore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Operatore.Location = New System.Drawing.Point(118, 113)
        Me.Operatore.Name = "Operatore"
        Me.Operatore.Size = New System.Drawing.Size(333, 20)
        Me.Operatore.TabIndex = 3
        '
        'noteintervento
        '
        Me.noteintervento.Location = New System.Drawing.Point(118, 43)
        Me.noteintervento.Multiline = True
        Me.noteintervento.Name = "noteintervento"
        Me.noteintervento.Size = New System.Drawing.Size(645, 66)
        Me.noteintervento.TabIndex = 2
        '
        'TipoIntervento
        '
        Me.TipoIntervento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TipoIntervento.FormattingEnabled = True
        Me.TipoIntervento.Location = New System.Drawing.Point(336, 14)
        Me.TipoIntervento.Name = "TipoIntervento"
        Me.TipoIntervento.Size = New System.Drawing.Size(427, 21)
        Me.TipoIntervento.TabIndex = 1
        '
        'data
        '
        Me.data.BackColor = System.Drawing.Color.White
        Me.data.Location = New System.Drawing.Point(118, 14)
        Me.data.Name = "data"
        Me.data.Size = New System.Drawing.Size(99, 20)
        Me.data.TabIndex = 0
        Me.data.Text = "  /  /  "
        Me.data.Tipo = 1
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.LightGray
        Me.TabPage5.Controls.Add(Me.leggenda)
        Me.TabPage5.Controls.Add(Me.idvalutazione)
        Me.TabPage5.Controls.Add(Me.Button13)
        Me.TabPage5.Controls.Add(Me.Button12)
        Me.TabPage5.Controls.Add(Me.certificazioneambientale)
        Me.TabPage5.Controls.Add(Me.certificazionediqualita)
        Me.TabPage5.Controls.Add(Me.punteggio)
        Me.TabPage5.Controls.Add(Label54)
        Me.TabPage5.Controls.Add(Me.sensibilitaambientale)
        Me.TabPage5.Controls.Add(Label53)
        Me.TabPage5.Controls.Add(Me.rispettodeitempi)
        Me.TabPage5.Controls.Add(Label52)
        Me.TabPage5.Controls.Add(Me.condizionieconomiche)
        Me.TabPage5.Controls.Add(Label47)
        Me.TabPage5.Controls.Add(Me.qualitaprodotto)
        Me.TabPage5.Controls.Add(Label46)
        Me.TabPage5.Controls.Add(Me.Label43)
        Me.TabPage5.Controls.Add(Me.grigliavalutazione)
        Me.TabPage5.Controls.Add(Me.prodottofornito)
        Me.TabPage5.Controls.Add(Label44)
        Me.TabPage5.Controls.Add(Label45)
        Me.TabPage5.Controls.Add(Me.datavalutazione)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(827, 441)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Valutazione"
        '
        'leggenda
        '
        Me.leggenda.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.leggenda.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.leggenda.Location = New System.Drawing.Point(601, 5)
        Me.leggenda.Name = "leggenda"
        Me.leggenda.Size = New System.Drawing.Size(171, 145)
        Me.leggenda.TabIndex = 230
        Me.leggenda.Text = "0 - Insufficiente"
        '
        'idvalutazione
        '
        Me.idvalutazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idvalutazione.Location = New System.Drawing.Point(264, 3)
        Me.idvalutazione.Name = "idvalutazione"
        Me.idvalutazione.Size = New System.Drawing.Size(40, 21)
        Me.idvalutazione.TabIndex = 229
        Me.idvalutazione.Visible = False
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(217, 120)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(28, 21)
        Me.Button13.TabIndex = 228
        Me.Button13.Text = "-"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(498, 10)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(97, 40)
        Me.Button12.TabIndex = 227
        Me.Button12.Text = "Salva"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'certificazioneambientale
        '
        Me.certificazioneambientale.AutoSize = True
        Me.certificazioneambientale.Location = New System.Drawing.Point(216, 98)
        Me.certificazioneambientale.Name = "certificazioneambientale"
        Me.certificazioneambientale.Size = New System.Drawing.Size(226, 17)
        Me.certificazioneambientale.TabIndex = 226
        Me.certificazioneambientale.Text = "Possesso della certificazione di ambientale"
        Me.certificazioneambientale.UseVisualStyleBackColor = True
        '
        'certificazionediqualita
        '
        Me.certificazionediqualita.AutoSize = True
        Me.certificazionediqualita.Location = New System.Drawing.Point(217, 76)
        Me.certificazionediqualita.Name = "certificazionediqualita"
        Me.certificazionediqualita.Size = New System.Drawing.Size(206, 17)
        Me.certificazionediqualita.TabIndex = 225
        Me.certificazionediqualita.Text = "Possesso della certificazione di qualità"
        Me.certificazionediqualita.UseVisualStyleBackColor = True
        '
        'punteggio
        '
        Me.punteggio.BackColor = System.Drawing.Color.LightSkyBlue
        Me.punteggio.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.punteggio.Location = New System.Drawing.Point(370, 51)
        Me.punteggio.Name = "punteggio"
        Me.punteggio.ReadOnly = True
        Me.punteggio.Size = New System.Drawing.Size(52, 20)
        Me.punteggio.TabIndex = 223
        '
        'sensibilitaambientale
        '
        Me.sensibilitaambientale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.sensibilitaambientale.Location = New System.Drawing.Point(159, 121)
        Me.sensibilitaambientale.Name = "sensibilitaambientale"
        Me.sensibilitaambientale.Size = New System.Drawing.Size(52, 20)
        Me.sensibilitaambientale.TabIndex = 221
        '
        'rispettodeitempi
        '
        Me.rispettodeitempi.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.rispettodeitempi.Location = New System.Drawing.Point(159, 98)
        Me.rispettodeitempi.Name = "rispettodeitempi"
        Me.rispettodeitempi.Size = New System.Drawing.Size(52, 20)
        Me.rispettodeitempi.TabIndex = 219
        '
        'condizionieconomiche
        '
        Me.condizionieconomiche.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.condizionieconomiche.Location = New System.Drawing.Point(159, 75)
        Me.condizionieconomiche.Name = "condizionieconomiche"
        Me.condizionieconomiche.Size = New System.Drawing.Size(52, 20)
        Me.condizionieconomiche.TabIndex = 217
        '
        'qualitaprodotto
        '
        Me.qualitaprodotto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.qualitaprodotto.Location = New System.Drawing.Point(159, 53)
        Me.qualitaprodotto.Name = "qualitaprodotto"
        Me.qualitaprodotto.Size = New System.Drawing.Size(52, 20)
        Me.qualitaprodotto.TabIndex = 215
        '
        'Label43
        '
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label43.Location = New System.Drawing.Point(769, 4)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(40, 21)
        Me.Label43.TabIndex = 214
        Me.Label43.Visible = False
        '
        'grigliavalutazione
        '
        Me.grigliavalutazione.AllowUserToAddRows = False
        Me.grigliavalutazione.AllowUserToDeleteRows = False
        Me.grigliavalutazione.AllowUserToOrderColumns = True
        Me.grigliavalutazione.AllowUserToResizeRows = False
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.LightCyan
        Me.grigliavalutazione.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle21
        Me.grigliavalutazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliavalutazione.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.grigliavalutazione.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grigliavalutazione.DefaultCellStyle = DataGridViewCellStyle23
        Me.grigliavalutazione.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grigliavalutazione.Location = New System.Drawing.Point(6, 153)
        Me.grigliavalutazione.Name = "grigliavalutazione"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle24.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliavalutazione.RowHeadersDefaultCellStyle = DataGridViewCellStyle24
        Me.grigliavalutazione.RowHeadersVisible = False
        Me.grigliavalutazione.Size = New System.Drawing.Size(802, 256)
        Me.grigliavalutazione.TabIndex = 211
        '
        'prodottofornito
        '
        Me.prodottofornito.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prodottofornito.Location = New System.Drawing.Point(159, 29)
        Me.prodottofornito.Name = "prodottofornito"
        Me.prodottofornito.Size = New System.Drawing.Size(333, 20)
        Me.prodottofornito.TabIndex = 210
        '
        'datavalutazione
        '
        Me.datavalutazione.BackColor = System.Drawing.Color.White
        Me.datavalutazione.Location = New System.Drawing.Point(159, 3)
        Me.datavalutazione.Name = "datavalutazione"
        Me.datavalutazione.Size = New System.Drawing.Size(99, 20)
        Me.datavalutazione.TabIndex = 209
        Me.datavalutazione.Text = "  /  /  "
        Me.datavalutazione.Tipo = 1
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.LightGray
        Me.TabPage6.Controls.Add(Me.CausaleAggiuntivafe)
        Me.TabPage6.Controls.Add(Label65)
        Me.TabPage6.Controls.Add(Me.CausaliConRiepiloghiArticoli)
        Me.TabPage6.Controls.Add(Me.Fatturazioneaprezzidifferenziatisultrattamentoiva)
        Me.TabPage6.Controls.Add(Label62)
        Me.TabPage6.Controls.Add(Me.codicecup)
        Me.TabPage6.Controls.Add(Me.nordine)
        Me.TabPage6.Controls.Add(Me.codicecig)
        Me.TabPage6.Controls.Add(Me.Label57)
        Me.TabPage6.Controls.Add(Me.codicedestinatariopaCopia)
        Me.TabPage6.Controls.Add(Me.anagraficapubblicaamministrazione)
        Me.TabPage6.Controls.Add(Me.Label58)
        Me.TabPage6.Controls.Add(Me.RiferimentoAmministrazione)
        Me.TabPage6.Controls.Add(Me.CodEORI)
        Me.TabPage6.Controls.Add(Label56)
        Me.TabPage6.Controls.Add(Label55)
        Me.TabPage6.Controls.Add(Label34)
        Me.TabPage6.Controls.Add(Me.SplitPayment)
        Me.TabPage6.Controls.Add(Label20)
        Me.TabPage6.Controls.Add(Label30)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(827, 441)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Fattura elettronica"
        '
        'CausaleAggiuntivafe
        '
        Me.CausaleAggiuntivafe.Location = New System.Drawing.Point(163, 271)
        Me.CausaleAggiuntivafe.Multiline = True
        Me.CausaleAggiuntivafe.Name = "CausaleAggiuntivafe"
        Me.CausaleAggiuntivafe.Size = New System.Drawing.Size(488, 78)
        Me.CausaleAggiuntivafe.TabIndex = 290
        '
        'CausaliConRiepiloghiArticoli
        '
        Me.CausaliConRiepiloghiArticoli.AutoSize = True
        Me.CausaliConRiepiloghiArticoli.Location = New System.Drawing.Point(164, 410)
        Me.CausaliConRiepiloghiArticoli.Name = "CausaliConRiepiloghiArticoli"
        Me.CausaliConRiepiloghiArticoli.Size = New System.Drawing.Size(160, 17)
        Me.CausaliConRiepiloghiArticoli.TabIndex = 288
        Me.CausaliConRiepiloghiArticoli.Text = "Causale con riepilogo articoli"
        Me.CausaliConRiepiloghiArticoli.UseVisualStyleBackColor = True
        '
        'Fatturazioneaprezzidifferenziatisultrattamentoiva
        '
        Me.Fatturazioneaprezzidifferenziatisultrattamentoiva.AutoSize = True
        Me.Fatturazioneaprezzidifferenziatisultrattamentoiva.Location = New System.Drawing.Point(392, 19)
        Me.Fatturazioneaprezzidifferenziatisultrattamentoiva.Name = "Fatturazioneaprezzidifferenziatisultrattamentoiva"
        Me.Fatturazioneaprezzidifferenziatisultrattamentoiva.Size = New System.Drawing.Size(271, 17)
        Me.Fatturazioneaprezzidifferenziatisultrattamentoiva.TabIndex = 287
        Me.Fatturazioneaprezzidifferenziatisultrattamentoiva.Text = "Fatturazione a prezzi  differenziati sul trattamento iva"
        Me.Fatturazioneaprezzidifferenziatisultrattamentoiva.UseVisualStyleBackColor = True
        '
        'codicecup
        '
        Me.codicecup.BackColor = System.Drawing.Color.White
        Me.codicecup.Location = New System.Drawing.Point(164, 384)
        Me.codicecup.Name = "codicecup"
        Me.codicecup.Size = New System.Drawing.Size(340, 20)
        Me.codicecup.TabIndex = 285
        Me.codicecup.Tipo = 0
        '
        'nordine
        '
        Me.nordine.Location = New System.Drawing.Point(164, 194)
        Me.nordine.Multiline = True
        Me.nordine.Name = "nordine"
        Me.nordine.Size = New System.Drawing.Size(488, 71)
        Me.nordine.TabIndex = 284
        '
        'codicecig
        '
        Me.codicecig.Location = New System.Drawing.Point(164, 92)
        Me.codicecig.Multiline = True
        Me.codicecig.Name = "codicecig"
        Me.codicecig.Size = New System.Drawing.Size(488, 94)
        Me.codicecig.TabIndex = 283
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(379, 47)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(174, 13)
        Me.Label57.TabIndex = 282
        Me.Label57.Text = "Campo spostato nella prima scheda"
        '
        'codicedestinatariopaCopia
        '
        Me.codicedestinatariopaCopia.AllowDrop = True
        Me.codicedestinatariopaCopia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.codicedestinatariopaCopia.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.codicedestinatariopaCopia.Location = New System.Drawing.Point(163, 42)
        Me.codicedestinatariopaCopia.Name = "codicedestinatariopaCopia"
        Me.codicedestinatariopaCopia.Size = New System.Drawing.Size(210, 22)
        Me.codicedestinatariopaCopia.TabIndex = 281
        Me.codicedestinatariopaCopia.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'anagraficapubblicaamministrazione
        '
        Me.anagraficapubblicaamministrazione.AutoSize = True
        Me.anagraficapubblicaamministrazione.Location = New System.Drawing.Point(164, 19)
        Me.anagraficapubblicaamministrazione.Name = "anagraficapubblicaamministrazione"
        Me.anagraficapubblicaamministrazione.Size = New System.Drawing.Size(199, 17)
        Me.anagraficapubblicaamministrazione.TabIndex = 280
        Me.anagraficapubblicaamministrazione.Text = "Anagrafica Pubblica Amministrazione"
        Me.anagraficapubblicaamministrazione.UseVisualStyleBackColor = True
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(379, 68)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(354, 13)
        Me.Label58.TabIndex = 279
        Me.Label58.Text = "0000000 in assenza di PEC o Codice univoco. XXXXXXX per clienti esteri"
        '
        'RiferimentoAmministrazione
        '
        Me.RiferimentoAmministrazione.Location = New System.Drawing.Point(164, 66)
        Me.RiferimentoAmministrazione.Name = "RiferimentoAmministrazione"
        Me.RiferimentoAmministrazione.Size = New System.Drawing.Size(209, 20)
        Me.RiferimentoAmministrazione.TabIndex = 271
        Me.RiferimentoAmministrazione.Tipo = 0
        '
        'CodEORI
        '
        Me.CodEORI.BackColor = System.Drawing.Color.White
        Me.CodEORI.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CodEORI.Location = New System.Drawing.Point(164, 355)
        Me.CodEORI.Name = "CodEORI"
        Me.CodEORI.Size = New System.Drawing.Size(73, 20)
        Me.CodEORI.TabIndex = 266
        Me.CodEORI.Tipo = 0
        '
        'SplitPayment
        '
        Me.SplitPayment.AutoSize = True
        Me.SplitPayment.Location = New System.Drawing.Point(6, 19)
        Me.SplitPayment.Name = "SplitPayment"
        Me.SplitPayment.Size = New System.Drawing.Size(90, 17)
        Me.SplitPayment.TabIndex = 270
        Me.SplitPayment.Text = "Split Payment"
        Me.SplitPayment.UseVisualStyleBackColor = True
        '
        'BtnChiudi
        '
        Me.BtnChiudi.AutoSize = True
        Me.BtnChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnChiudi.Image = CType(resources.GetObject("BtnChiudi.Image"), System.Drawing.Image)
        Me.BtnChiudi.Location = New System.Drawing.Point(3, 490)
        Me.BtnChiudi.Name = "BtnChiudi"
        Me.BtnChiudi.Size = New System.Drawing.Size(122, 90)
        Me.BtnChiudi.TabIndex = 9
        Me.BtnChiudi.UseVisualStyleBackColor = True
        '
        'BtnStampaScheda
        '
        Me.BtnStampaScheda.AutoSize = True
        Me.BtnStampaScheda.Image = CType(resources.GetObject("BtnStampaScheda.Image"), System.Drawing.Image)
        Me.BtnStampaScheda.Location = New System.Drawing.Point(3, 391)
        Me.BtnStampaScheda.Name = "BtnStampaScheda"
        Me.BtnStampaScheda.Size = New System.Drawing.Size(122, 93)
        Me.BtnStampaScheda.TabIndex = 8
        Me.BtnStampaScheda.Text = "Stampa"
        Me.BtnStampaScheda.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BtnStampaScheda.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(3, 200)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(122, 43)
        Me.Button4.TabIndex = 4
        Me.Button4.Text = "Partitario"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(3, 249)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(122, 43)
        Me.Button5.TabIndex = 5
        Me.Button5.Text = "Elenco documenti emessi"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(3, 342)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(122, 43)
        Me.Button6.TabIndex = 7
        Me.Button6.Text = "Estratto conto"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(3, 103)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(122, 43)
        Me.Button7.TabIndex = 2
        Me.Button7.Text = "Copia in appunti"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(3, 151)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(122, 43)
        Me.Button8.TabIndex = 3
        Me.Button8.Text = "Incolla da appunti"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(3, 293)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(122, 43)
        Me.Button11.TabIndex = 6
        Me.Button11.Text = "Elenco movimenti"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'FrmAnagrafica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelButton = Me.BtnChiudi
        Me.ClientSize = New System.Drawing.Size(955, 584)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.BtnChiudi)
        Me.Controls.Add(Me.BtnStampaScheda)
        Me.Controls.Add(Me.btnEliminaCliente)
        Me.Controls.Add(Me.Salvabutt)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAnagrafica"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Anagrafica"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.grigliaclientimarcasconti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grigliaDestinazioni, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.elencoaccount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ibanimage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grigliaarticoli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.lista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.grigliavalutazione, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
