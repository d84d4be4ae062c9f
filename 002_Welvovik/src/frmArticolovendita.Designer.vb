Partial Class FrmArticolovendita
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label7 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label48 As System.Windows.Forms.Label
        Dim Label47 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim Label18 As System.Windows.Forms.Label
        Dim Label21 As System.Windows.Forms.Label
        Dim Label22 As System.Windows.Forms.Label
        Dim Label23 As System.Windows.Forms.Label
        Dim Label24 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim Label25 As System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lbl_prezzo3 = New System.Windows.Forms.Label()
        Me.lbl_lotto = New System.Windows.Forms.Label()
        Me.lbl_scadenza = New System.Windows.Forms.Label()
        Me.lbl_provvigione = New System.Windows.Forms.Label()
        Me.idarticolo = New System.Windows.Forms.Label()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.Bt_annulla = New System.Windows.Forms.Button()
        Me.CODICE = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nPREZZO = New System.Windows.Forms.Label()
        Me.griglialotti = New System.Windows.Forms.DataGridView()
        Me.esistenza1 = New System.Windows.Forms.Label()
        Me.UM1 = New System.Windows.Forms.Label()
        Me.btn_schedaarticolo = New System.Windows.Forms.Button()
        Me.lbl_colli = New System.Windows.Forms.Label()
        Me.lbl_ultimoscaricocliente = New System.Windows.Forms.Label()
        Me.ultimofornitore = New System.Windows.Forms.Label()
        Me.lbl_disponibilità = New System.Windows.Forms.Label()
        Me.disponibilità = New System.Windows.Forms.Label()
        Me.btn_inserisciinordine = New System.Windows.Forms.Button()
        Me.btn_dividi = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.scaffale = New System.Windows.Forms.Label()
        Me.Note = New System.Windows.Forms.Label()
        Me.lblcodicebarre = New System.Windows.Forms.Label()
        Me.btn_primodisponibile = New System.Windows.Forms.Button()
        Me.lblNumeroseriale = New System.Windows.Forms.Label()
        Me.lbl_clientilistino = New System.Windows.Forms.Label()
        Me.Pic_codicebarre = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.esistenza2 = New System.Windows.Forms.Label()
        Me.esistenza3 = New System.Windows.Forms.Label()
        Me.pfu_lbl = New System.Windows.Forms.Label()
        Me.pfu_btn = New System.Windows.Forms.Button()
        Me.aliquotaiva = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.grigliataglie = New System.Windows.Forms.DataGridView()
        Me.lbl_quantita2 = New System.Windows.Forms.Label()
        Me.um2 = New System.Windows.Forms.Label()
        Me.griglianumeroseriale = New System.Windows.Forms.DataGridView()
        Me.Numeroseriale1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ragioneCli = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBoxPrezzi = New System.Windows.Forms.GroupBox()
        Me.Btn_ultimiacquisti = New System.Windows.Forms.Button()
        Me.codicearticoloimpostadiconsumo = New System.Windows.Forms.Label()
        Me.quantitaperimpostadiconsumo = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.dataultimocarico = New System.Windows.Forms.Label()
        Me.DataUltimoInventario = New Welvovik.TestoG()
        Me.descrizione = New Welvovik.TestoG()
        Me.prezzo3IE = New Welvovik.TestoG()
        Me.prezzo2IE = New Welvovik.TestoG()
        Me.prezzo1IE = New Welvovik.TestoG()
        Me.pfu_valore = New Welvovik.TestoG()
        Me.prezzolistino = New Welvovik.TestoG()
        Me.prezzoquantita3 = New Welvovik.TestoG()
        Me.prezzo3 = New Welvovik.TestoG()
        Me.prezzoquantita2 = New Welvovik.TestoG()
        Me.prezzoquantita1 = New Welvovik.TestoG()
        Me.prezzo2 = New Welvovik.TestoG()
        Me.prezzo1 = New Welvovik.TestoG()
        Me.sconto2ultimo = New Welvovik.TestoG()
        Me.codfornitoreda = New Welvovik.TestoG()
        Me.quantità2 = New Welvovik.TestoG()
        Me.taglia = New Welvovik.TestoG()
        Me.sconto1ultimo = New Welvovik.TestoG()
        Me.Numeroseriale = New Welvovik.TestoG()
        Me.codicebarre = New Welvovik.TestoG()
        Me.colli = New Welvovik.TestoG()
        Me.DataUltima = New Welvovik.TestoG()
        Me.PrezzoUltimo = New Welvovik.TestoG()
        Me.Provvigione = New Welvovik.TestoG()
        Me.sconto4 = New Welvovik.TestoG()
        Me.sconto3 = New Welvovik.TestoG()
        Me.Scadenza = New Welvovik.TestoG()
        Me.lotto = New Welvovik.TestoG()
        Me.sconto2 = New Welvovik.TestoG()
        Me.sconto1 = New Welvovik.TestoG()
        Me.quantità = New Welvovik.TestoG()
        Me.prezzo = New Welvovik.TestoG()
        Me.Button3 = New System.Windows.Forms.Button()
        Label7 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label48 = New System.Windows.Forms.Label()
        Label47 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Label18 = New System.Windows.Forms.Label()
        Label21 = New System.Windows.Forms.Label()
        Label22 = New System.Windows.Forms.Label()
        Label23 = New System.Windows.Forms.Label()
        Label24 = New System.Windows.Forms.Label()
        Label25 = New System.Windows.Forms.Label()
        CType(Me.griglialotti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pic_codicebarre, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grigliataglie, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.griglianumeroseriale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxPrezzi.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(135, 9)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(81, 20)
        Label7.TabIndex = 240
        Label7.Text = "Articolo"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(135, 315)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(115, 20)
        Label2.TabIndex = 238
        Label2.Text = "Sconto"
        '
        'Label48
        '
        Label48.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label48.Location = New System.Drawing.Point(135, 278)
        Label48.Name = "Label48"
        Label48.Size = New System.Drawing.Size(115, 26)
        Label48.TabIndex = 237
        Label48.Text = "Prezzo"
        '
        'Label47
        '
        Label47.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label47.Location = New System.Drawing.Point(135, 254)
        Label47.Name = "Label47"
        Label47.Size = New System.Drawing.Size(115, 20)
        Label47.TabIndex = 236
        Label47.Text = "Quantità"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(135, 32)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(81, 27)
        Label5.TabIndex = 251
        Label5.Text = "Esistenza"
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(324, 69)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(88, 20)
        Label6.TabIndex = 253
        Label6.Text = "UM"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(135, 115)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(99, 20)
        Label1.TabIndex = 256
        Label1.Text = "Descrizione"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(628, 88)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(119, 20)
        Label3.TabIndex = 241
        Label3.Text = "Prezzo ultimo scarico"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(628, 62)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(119, 20)
        Label8.TabIndex = 240
        Label8.Text = "Data ultimo scarico"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(12, 2)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(79, 20)
        Label10.TabIndex = 243
        Label10.Text = "Prezzo 1"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(12, 26)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(79, 20)
        Label11.TabIndex = 263
        Label11.Text = "Prezzo 2"
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(135, 138)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(99, 20)
        Label12.TabIndex = 271
        Label12.Text = "Ultimo fornitore"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(135, 162)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(99, 20)
        Label13.TabIndex = 279
        Label13.Text = "Scaffale"
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(135, 185)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(99, 20)
        Label14.TabIndex = 281
        Label14.Text = "Note"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(464, 70)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(40, 20)
        Label16.TabIndex = 297
        Label16.Text = "Iva"
        '
        'Label18
        '
        Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label18.Location = New System.Drawing.Point(135, 233)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(115, 20)
        Label18.TabIndex = 304
        Label18.Text = "Colore/Taglia"
        '
        'Label21
        '
        Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label21.Location = New System.Drawing.Point(187, 2)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(25, 20)
        Label21.TabIndex = 316
        Label21.Text = "i.e."
        '
        'Label22
        '
        Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label22.Location = New System.Drawing.Point(187, 49)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(25, 20)
        Label22.TabIndex = 317
        Label22.Text = "i.e."
        '
        'Label23
        '
        Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label23.Location = New System.Drawing.Point(187, 26)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(25, 20)
        Label23.TabIndex = 318
        Label23.Text = "i.e."
        '
        'Label24
        '
        Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label24.Location = New System.Drawing.Point(371, 162)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(109, 20)
        Label24.TabIndex = 324
        Label24.Text = "Imposta di consumo"
        '
        'Label25
        '
        Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label25.Location = New System.Drawing.Point(843, 62)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(119, 20)
        Label25.TabIndex = 329
        Label25.Text = "Data ultimo inventario"
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label61.Location = New System.Drawing.Point(665, 231)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(162, 20)
        Me.Label61.TabIndex = 301
        Me.Label61.Text = "Taglie/Colori"
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Location = New System.Drawing.Point(833, 231)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(209, 20)
        Me.Label17.TabIndex = 302
        Me.Label17.Text = "Lotti"
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.Location = New System.Drawing.Point(523, 231)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(136, 20)
        Me.Label19.TabIndex = 309
        Me.Label19.Text = "Lista numeri seriali"
        Me.Label19.Visible = False
        '
        'lbl_prezzo3
        '
        Me.lbl_prezzo3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_prezzo3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_prezzo3.Location = New System.Drawing.Point(12, 49)
        Me.lbl_prezzo3.Name = "lbl_prezzo3"
        Me.lbl_prezzo3.Size = New System.Drawing.Size(79, 20)
        Me.lbl_prezzo3.TabIndex = 268
        Me.lbl_prezzo3.Text = "Prezzo 3"
        '
        'lbl_lotto
        '
        Me.lbl_lotto.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_lotto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_lotto.Location = New System.Drawing.Point(135, 338)
        Me.lbl_lotto.Name = "lbl_lotto"
        Me.lbl_lotto.Size = New System.Drawing.Size(115, 20)
        Me.lbl_lotto.TabIndex = 242
        Me.lbl_lotto.Text = "Lotto"
        '
        'lbl_scadenza
        '
        Me.lbl_scadenza.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_scadenza.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_scadenza.Location = New System.Drawing.Point(347, 340)
        Me.lbl_scadenza.Name = "lbl_scadenza"
        Me.lbl_scadenza.Size = New System.Drawing.Size(83, 20)
        Me.lbl_scadenza.TabIndex = 244
        Me.lbl_scadenza.Text = "Scadenza"
        '
        'lbl_provvigione
        '
        Me.lbl_provvigione.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_provvigione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_provvigione.Location = New System.Drawing.Point(135, 390)
        Me.lbl_provvigione.Name = "lbl_provvigione"
        Me.lbl_provvigione.Size = New System.Drawing.Size(115, 20)
        Me.lbl_provvigione.TabIndex = 255
        Me.lbl_provvigione.Text = "Provvigione"
        '
        'idarticolo
        '
        Me.idarticolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.idarticolo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idarticolo.Location = New System.Drawing.Point(325, 9)
        Me.idarticolo.Name = "idarticolo"
        Me.idarticolo.Size = New System.Drawing.Size(61, 23)
        Me.idarticolo.TabIndex = 239
        Me.idarticolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(12, 9)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(117, 50)
        Me.btn_ok.TabIndex = 12
        Me.btn_ok.Text = "Ok"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'Bt_annulla
        '
        Me.Bt_annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Bt_annulla.Location = New System.Drawing.Point(12, 243)
        Me.Bt_annulla.Name = "Bt_annulla"
        Me.Bt_annulla.Size = New System.Drawing.Size(117, 29)
        Me.Bt_annulla.TabIndex = 16
        Me.Bt_annulla.Text = "Annulla"
        Me.Bt_annulla.UseVisualStyleBackColor = True
        '
        'CODICE
        '
        Me.CODICE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CODICE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CODICE.Location = New System.Drawing.Point(222, 9)
        Me.CODICE.Name = "CODICE"
        Me.CODICE.Size = New System.Drawing.Size(97, 23)
        Me.CODICE.TabIndex = 239
        Me.CODICE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(-2, 465)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1061, 23)
        Me.Label4.TabIndex = 245
        Me.Label4.Text = "F3-Cambio prezzo    F4-Anagrafica articolo   F6 - Costo articolo"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nPREZZO
        '
        Me.nPREZZO.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nPREZZO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nPREZZO.Location = New System.Drawing.Point(391, 278)
        Me.nPREZZO.Name = "nPREZZO"
        Me.nPREZZO.Size = New System.Drawing.Size(21, 20)
        Me.nPREZZO.TabIndex = 248
        Me.nPREZZO.Text = "1"
        '
        'griglialotti
        '
        Me.griglialotti.AllowUserToAddRows = False
        Me.griglialotti.AllowUserToDeleteRows = False
        Me.griglialotti.AllowUserToOrderColumns = True
        Me.griglialotti.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.LightCyan
        Me.griglialotti.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglialotti.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.griglialotti.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.griglialotti.DefaultCellStyle = DataGridViewCellStyle7
        Me.griglialotti.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.griglialotti.Location = New System.Drawing.Point(837, 258)
        Me.griglialotti.Name = "griglialotti"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglialotti.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.griglialotti.RowHeadersVisible = False
        Me.griglialotti.Size = New System.Drawing.Size(205, 196)
        Me.griglialotti.TabIndex = 249
        Me.griglialotti.Visible = False
        '
        'esistenza1
        '
        Me.esistenza1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.esistenza1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.esistenza1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.esistenza1.Location = New System.Drawing.Point(222, 32)
        Me.esistenza1.Name = "esistenza1"
        Me.esistenza1.Size = New System.Drawing.Size(97, 27)
        Me.esistenza1.TabIndex = 250
        Me.esistenza1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UM1
        '
        Me.UM1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UM1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UM1.Location = New System.Drawing.Point(418, 69)
        Me.UM1.Name = "UM1"
        Me.UM1.Size = New System.Drawing.Size(44, 23)
        Me.UM1.TabIndex = 252
        Me.UM1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_schedaarticolo
        '
        Me.btn_schedaarticolo.Location = New System.Drawing.Point(12, 62)
        Me.btn_schedaarticolo.Name = "btn_schedaarticolo"
        Me.btn_schedaarticolo.Size = New System.Drawing.Size(117, 31)
        Me.btn_schedaarticolo.TabIndex = 13
        Me.btn_schedaarticolo.Text = "Scheda articolo (F4)"
        Me.btn_schedaarticolo.UseVisualStyleBackColor = True
        '
        'lbl_colli
        '
        Me.lbl_colli.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_colli.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_colli.Location = New System.Drawing.Point(135, 419)
        Me.lbl_colli.Name = "lbl_colli"
        Me.lbl_colli.Size = New System.Drawing.Size(115, 20)
        Me.lbl_colli.TabIndex = 261
        Me.lbl_colli.Text = "N. colli"
        '
        'lbl_ultimoscaricocliente
        '
        Me.lbl_ultimoscaricocliente.BackColor = System.Drawing.Color.LightYellow
        Me.lbl_ultimoscaricocliente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_ultimoscaricocliente.Location = New System.Drawing.Point(628, 9)
        Me.lbl_ultimoscaricocliente.Name = "lbl_ultimoscaricocliente"
        Me.lbl_ultimoscaricocliente.Size = New System.Drawing.Size(209, 47)
        Me.lbl_ultimoscaricocliente.TabIndex = 264
        Me.lbl_ultimoscaricocliente.Text = "Ultimo scarico cliente"
        '
        'ultimofornitore
        '
        Me.ultimofornitore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ultimofornitore.Location = New System.Drawing.Point(240, 138)
        Me.ultimofornitore.Name = "ultimofornitore"
        Me.ultimofornitore.Size = New System.Drawing.Size(382, 20)
        Me.ultimofornitore.TabIndex = 270
        Me.ultimofornitore.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_disponibilità
        '
        Me.lbl_disponibilità.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_disponibilità.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_disponibilità.Location = New System.Drawing.Point(135, 62)
        Me.lbl_disponibilità.Name = "lbl_disponibilità"
        Me.lbl_disponibilità.Size = New System.Drawing.Size(81, 27)
        Me.lbl_disponibilità.TabIndex = 273
        Me.lbl_disponibilità.Text = "Disponibilità"
        Me.lbl_disponibilità.Visible = False
        '
        'disponibilità
        '
        Me.disponibilità.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.disponibilità.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.disponibilità.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.disponibilità.ForeColor = System.Drawing.Color.White
        Me.disponibilità.Location = New System.Drawing.Point(222, 62)
        Me.disponibilità.Name = "disponibilità"
        Me.disponibilità.Size = New System.Drawing.Size(97, 27)
        Me.disponibilità.TabIndex = 272
        Me.disponibilità.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.disponibilità.Visible = False
        '
        'btn_inserisciinordine
        '
        Me.btn_inserisciinordine.Location = New System.Drawing.Point(12, 99)
        Me.btn_inserisciinordine.Name = "btn_inserisciinordine"
        Me.btn_inserisciinordine.Size = New System.Drawing.Size(117, 31)
        Me.btn_inserisciinordine.TabIndex = 14
        Me.btn_inserisciinordine.Text = "Da ordinare"
        Me.btn_inserisciinordine.UseVisualStyleBackColor = True
        '
        'btn_dividi
        '
        Me.btn_dividi.Location = New System.Drawing.Point(347, 278)
        Me.btn_dividi.Name = "btn_dividi"
        Me.btn_dividi.Size = New System.Drawing.Size(38, 23)
        Me.btn_dividi.TabIndex = 275
        Me.btn_dividi.Text = "/"
        Me.btn_dividi.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Location = New System.Drawing.Point(12, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(79, 20)
        Me.Label9.TabIndex = 277
        Me.Label9.Text = "Prezzo listino"
        '
        'scaffale
        '
        Me.scaffale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.scaffale.Location = New System.Drawing.Point(240, 162)
        Me.scaffale.Name = "scaffale"
        Me.scaffale.Size = New System.Drawing.Size(125, 20)
        Me.scaffale.TabIndex = 278
        Me.scaffale.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Note
        '
        Me.Note.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Note.Location = New System.Drawing.Point(240, 185)
        Me.Note.Name = "Note"
        Me.Note.Size = New System.Drawing.Size(382, 40)
        Me.Note.TabIndex = 280
        Me.Note.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Note.Visible = False
        '
        'lblcodicebarre
        '
        Me.lblcodicebarre.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblcodicebarre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblcodicebarre.Location = New System.Drawing.Point(325, 93)
        Me.lblcodicebarre.Name = "lblcodicebarre"
        Me.lblcodicebarre.Size = New System.Drawing.Size(87, 20)
        Me.lblcodicebarre.TabIndex = 283
        Me.lblcodicebarre.Text = "Codice a barre"
        '
        'btn_primodisponibile
        '
        Me.btn_primodisponibile.Location = New System.Drawing.Point(583, 70)
        Me.btn_primodisponibile.Name = "btn_primodisponibile"
        Me.btn_primodisponibile.Size = New System.Drawing.Size(39, 20)
        Me.btn_primodisponibile.TabIndex = 285
        Me.btn_primodisponibile.UseVisualStyleBackColor = True
        '
        'lblNumeroseriale
        '
        Me.lblNumeroseriale.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNumeroseriale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNumeroseriale.Location = New System.Drawing.Point(135, 365)
        Me.lblNumeroseriale.Name = "lblNumeroseriale"
        Me.lblNumeroseriale.Size = New System.Drawing.Size(115, 20)
        Me.lblNumeroseriale.TabIndex = 287
        Me.lblNumeroseriale.Text = "Numero seriale (F2)"
        '
        'lbl_clientilistino
        '
        Me.lbl_clientilistino.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl_clientilistino.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_clientilistino.Location = New System.Drawing.Point(418, 278)
        Me.lbl_clientilistino.Name = "lbl_clientilistino"
        Me.lbl_clientilistino.Size = New System.Drawing.Size(102, 21)
        Me.lbl_clientilistino.TabIndex = 288
        Me.lbl_clientilistino.Text = "Prezzo da listino cliente"
        Me.lbl_clientilistino.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_clientilistino.Visible = False
        '
        'Pic_codicebarre
        '
        Me.Pic_codicebarre.Location = New System.Drawing.Point(12, 205)
        Me.Pic_codicebarre.Name = "Pic_codicebarre"
        Me.Pic_codicebarre.Size = New System.Drawing.Size(117, 32)
        Me.Pic_codicebarre.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pic_codicebarre.TabIndex = 289
        Me.Pic_codicebarre.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(12, 298)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(117, 99)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 290
        Me.PictureBox1.TabStop = False
        '
        'esistenza2
        '
        Me.esistenza2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.esistenza2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.esistenza2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.esistenza2.Location = New System.Drawing.Point(325, 32)
        Me.esistenza2.Name = "esistenza2"
        Me.esistenza2.Size = New System.Drawing.Size(111, 27)
        Me.esistenza2.TabIndex = 291
        Me.esistenza2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'esistenza3
        '
        Me.esistenza3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.esistenza3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.esistenza3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.esistenza3.Location = New System.Drawing.Point(442, 32)
        Me.esistenza3.Name = "esistenza3"
        Me.esistenza3.Size = New System.Drawing.Size(111, 27)
        Me.esistenza3.TabIndex = 292
        Me.esistenza3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pfu_lbl
        '
        Me.pfu_lbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pfu_lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pfu_lbl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pfu_lbl.Location = New System.Drawing.Point(12, 95)
        Me.pfu_lbl.Name = "pfu_lbl"
        Me.pfu_lbl.Size = New System.Drawing.Size(79, 20)
        Me.pfu_lbl.TabIndex = 294
        Me.pfu_lbl.Text = "PFU"
        Me.pfu_lbl.Visible = False
        '
        'pfu_btn
        '
        Me.pfu_btn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pfu_btn.Location = New System.Drawing.Point(187, 94)
        Me.pfu_btn.Name = "pfu_btn"
        Me.pfu_btn.Size = New System.Drawing.Size(28, 20)
        Me.pfu_btn.TabIndex = 295
        Me.pfu_btn.Text = "+"
        Me.pfu_btn.UseVisualStyleBackColor = True
        Me.pfu_btn.Visible = False
        '
        'aliquotaiva
        '
        Me.aliquotaiva.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.aliquotaiva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.aliquotaiva.Location = New System.Drawing.Point(510, 69)
        Me.aliquotaiva.Name = "aliquotaiva"
        Me.aliquotaiva.Size = New System.Drawing.Size(44, 23)
        Me.aliquotaiva.TabIndex = 296
        Me.aliquotaiva.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 133)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(117, 31)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "Ultime vendite"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'grigliataglie
        '
        Me.grigliataglie.AllowUserToAddRows = False
        Me.grigliataglie.AllowUserToDeleteRows = False
        Me.grigliataglie.AllowUserToOrderColumns = True
        Me.grigliataglie.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.LightCyan
        Me.grigliataglie.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliataglie.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grigliataglie.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grigliataglie.DefaultCellStyle = DataGridViewCellStyle2
        Me.grigliataglie.Location = New System.Drawing.Point(665, 258)
        Me.grigliataglie.Name = "grigliataglie"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliataglie.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grigliataglie.RowHeadersVisible = False
        Me.grigliataglie.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grigliataglie.Size = New System.Drawing.Size(162, 196)
        Me.grigliataglie.TabIndex = 300
        '
        'lbl_quantita2
        '
        Me.lbl_quantita2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_quantita2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_quantita2.Location = New System.Drawing.Point(346, 254)
        Me.lbl_quantita2.Name = "lbl_quantita2"
        Me.lbl_quantita2.Size = New System.Drawing.Size(102, 20)
        Me.lbl_quantita2.TabIndex = 306
        Me.lbl_quantita2.Text = "Quantità (2°)"
        Me.lbl_quantita2.Visible = False
        '
        'um2
        '
        Me.um2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.um2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.um2.Location = New System.Drawing.Point(419, 254)
        Me.um2.Name = "um2"
        Me.um2.Size = New System.Drawing.Size(29, 20)
        Me.um2.TabIndex = 307
        Me.um2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.um2.Visible = False
        '
        'griglianumeroseriale
        '
        Me.griglianumeroseriale.AllowUserToDeleteRows = False
        Me.griglianumeroseriale.AllowUserToOrderColumns = True
        Me.griglianumeroseriale.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.LightCyan
        Me.griglianumeroseriale.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglianumeroseriale.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.griglianumeroseriale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglianumeroseriale.ColumnHeadersVisible = False
        Me.griglianumeroseriale.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Numeroseriale1})
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.griglianumeroseriale.DefaultCellStyle = DataGridViewCellStyle11
        Me.griglianumeroseriale.Location = New System.Drawing.Point(523, 258)
        Me.griglianumeroseriale.Name = "griglianumeroseriale"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglianumeroseriale.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.griglianumeroseriale.RowHeadersVisible = False
        Me.griglianumeroseriale.Size = New System.Drawing.Size(136, 196)
        Me.griglianumeroseriale.TabIndex = 308
        Me.griglianumeroseriale.Visible = False
        '
        'Numeroseriale1
        '
        Me.Numeroseriale1.HeaderText = "Numero seriale"
        Me.Numeroseriale1.Name = "Numeroseriale1"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label20.Location = New System.Drawing.Point(135, 442)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(115, 20)
        Me.Label20.TabIndex = 311
        Me.Label20.Text = "Cod. fornitore da"
        '
        'ragioneCli
        '
        Me.ragioneCli.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ragioneCli.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ragioneCli.Location = New System.Drawing.Point(317, 445)
        Me.ragioneCli.Name = "ragioneCli"
        Me.ragioneCli.Size = New System.Drawing.Size(200, 20)
        Me.ragioneCli.TabIndex = 312
        Me.ragioneCli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(436, 315)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(26, 20)
        Me.Button2.TabIndex = 319
        Me.Button2.Text = "C"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBoxPrezzi
        '
        Me.GroupBoxPrezzi.Controls.Add(Me.Button3)
        Me.GroupBoxPrezzi.Controls.Add(Label23)
        Me.GroupBoxPrezzi.Controls.Add(Label22)
        Me.GroupBoxPrezzi.Controls.Add(Label21)
        Me.GroupBoxPrezzi.Controls.Add(Me.prezzo3IE)
        Me.GroupBoxPrezzi.Controls.Add(Me.prezzo2IE)
        Me.GroupBoxPrezzi.Controls.Add(Me.prezzo1IE)
        Me.GroupBoxPrezzi.Controls.Add(Me.pfu_btn)
        Me.GroupBoxPrezzi.Controls.Add(Me.pfu_lbl)
        Me.GroupBoxPrezzi.Controls.Add(Me.pfu_valore)
        Me.GroupBoxPrezzi.Controls.Add(Me.Label9)
        Me.GroupBoxPrezzi.Controls.Add(Me.prezzolistino)
        Me.GroupBoxPrezzi.Controls.Add(Me.prezzoquantita3)
        Me.GroupBoxPrezzi.Controls.Add(Me.lbl_prezzo3)
        Me.GroupBoxPrezzi.Controls.Add(Me.prezzo3)
        Me.GroupBoxPrezzi.Controls.Add(Me.prezzoquantita2)
        Me.GroupBoxPrezzi.Controls.Add(Me.prezzoquantita1)
        Me.GroupBoxPrezzi.Controls.Add(Label11)
        Me.GroupBoxPrezzi.Controls.Add(Me.prezzo2)
        Me.GroupBoxPrezzi.Controls.Add(Label10)
        Me.GroupBoxPrezzi.Controls.Add(Me.prezzo1)
        Me.GroupBoxPrezzi.Location = New System.Drawing.Point(616, 111)
        Me.GroupBoxPrezzi.Name = "GroupBoxPrezzi"
        Me.GroupBoxPrezzi.Size = New System.Drawing.Size(349, 120)
        Me.GroupBoxPrezzi.TabIndex = 321
        Me.GroupBoxPrezzi.TabStop = False
        Me.GroupBoxPrezzi.Text = "GroupBoxPrezzi"
        '
        'Btn_ultimiacquisti
        '
        Me.Btn_ultimiacquisti.Location = New System.Drawing.Point(12, 168)
        Me.Btn_ultimiacquisti.Name = "Btn_ultimiacquisti"
        Me.Btn_ultimiacquisti.Size = New System.Drawing.Size(117, 31)
        Me.Btn_ultimiacquisti.TabIndex = 322
        Me.Btn_ultimiacquisti.Text = "Ultimi carichi"
        Me.Btn_ultimiacquisti.UseVisualStyleBackColor = True
        '
        'codicearticoloimpostadiconsumo
        '
        Me.codicearticoloimpostadiconsumo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.codicearticoloimpostadiconsumo.Location = New System.Drawing.Point(541, 162)
        Me.codicearticoloimpostadiconsumo.Name = "codicearticoloimpostadiconsumo"
        Me.codicearticoloimpostadiconsumo.Size = New System.Drawing.Size(81, 20)
        Me.codicearticoloimpostadiconsumo.TabIndex = 323
        Me.codicearticoloimpostadiconsumo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'quantitaperimpostadiconsumo
        '
        Me.quantitaperimpostadiconsumo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.quantitaperimpostadiconsumo.Location = New System.Drawing.Point(486, 162)
        Me.quantitaperimpostadiconsumo.Name = "quantitaperimpostadiconsumo"
        Me.quantitaperimpostadiconsumo.Size = New System.Drawing.Size(49, 20)
        Me.quantitaperimpostadiconsumo.TabIndex = 325
        Me.quantitaperimpostadiconsumo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Location = New System.Drawing.Point(135, 93)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(99, 20)
        Me.Label15.TabIndex = 327
        Me.Label15.Text = "Data ultimo carico"
        '
        'dataultimocarico
        '
        Me.dataultimocarico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dataultimocarico.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dataultimocarico.Location = New System.Drawing.Point(238, 93)
        Me.dataultimocarico.Name = "dataultimocarico"
        Me.dataultimocarico.Size = New System.Drawing.Size(81, 20)
        Me.dataultimocarico.TabIndex = 326
        Me.dataultimocarico.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataUltimoInventario
        '
        Me.DataUltimoInventario.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataUltimoInventario.Location = New System.Drawing.Point(968, 62)
        Me.DataUltimoInventario.Name = "DataUltimoInventario"
        Me.DataUltimoInventario.ReadOnly = True
        Me.DataUltimoInventario.Size = New System.Drawing.Size(84, 20)
        Me.DataUltimoInventario.TabIndex = 328
        Me.DataUltimoInventario.TabStop = False
        Me.DataUltimoInventario.Tipo = 1
        '
        'descrizione
        '
        Me.descrizione.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.descrizione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.descrizione.Location = New System.Drawing.Point(238, 116)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.ReadOnly = True
        Me.descrizione.Size = New System.Drawing.Size(384, 20)
        Me.descrizione.TabIndex = 234
        Me.descrizione.TabStop = False
        Me.descrizione.Tipo = 0
        '
        'prezzo3IE
        '
        Me.prezzo3IE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.prezzo3IE.Location = New System.Drawing.Point(218, 49)
        Me.prezzo3IE.Name = "prezzo3IE"
        Me.prezzo3IE.ReadOnly = True
        Me.prezzo3IE.Size = New System.Drawing.Size(68, 20)
        Me.prezzo3IE.TabIndex = 315
        Me.prezzo3IE.TabStop = False
        Me.prezzo3IE.Tipo = 3
        '
        'prezzo2IE
        '
        Me.prezzo2IE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.prezzo2IE.Location = New System.Drawing.Point(218, 26)
        Me.prezzo2IE.Name = "prezzo2IE"
        Me.prezzo2IE.ReadOnly = True
        Me.prezzo2IE.Size = New System.Drawing.Size(68, 20)
        Me.prezzo2IE.TabIndex = 314
        Me.prezzo2IE.TabStop = False
        Me.prezzo2IE.Tipo = 3
        '
        'prezzo1IE
        '
        Me.prezzo1IE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.prezzo1IE.Location = New System.Drawing.Point(218, 2)
        Me.prezzo1IE.Name = "prezzo1IE"
        Me.prezzo1IE.ReadOnly = True
        Me.prezzo1IE.Size = New System.Drawing.Size(68, 20)
        Me.prezzo1IE.TabIndex = 313
        Me.prezzo1IE.TabStop = False
        Me.prezzo1IE.Tipo = 3
        '
        'pfu_valore
        '
        Me.pfu_valore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pfu_valore.Location = New System.Drawing.Point(97, 95)
        Me.pfu_valore.Name = "pfu_valore"
        Me.pfu_valore.ReadOnly = True
        Me.pfu_valore.Size = New System.Drawing.Size(84, 20)
        Me.pfu_valore.TabIndex = 293
        Me.pfu_valore.Tipo = 4
        Me.pfu_valore.Visible = False
        '
        'prezzolistino
        '
        Me.prezzolistino.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.prezzolistino.Location = New System.Drawing.Point(97, 72)
        Me.prezzolistino.Name = "prezzolistino"
        Me.prezzolistino.ReadOnly = True
        Me.prezzolistino.Size = New System.Drawing.Size(84, 20)
        Me.prezzolistino.TabIndex = 276
        Me.prezzolistino.TabStop = False
        Me.prezzolistino.Tipo = 3
        '
        'prezzoquantita3
        '
        Me.prezzoquantita3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.prezzoquantita3.Location = New System.Drawing.Point(292, 49)
        Me.prezzoquantita3.Name = "prezzoquantita3"
        Me.prezzoquantita3.ReadOnly = True
        Me.prezzoquantita3.Size = New System.Drawing.Size(43, 20)
        Me.prezzoquantita3.TabIndex = 269
        Me.prezzoquantita3.TabStop = False
        Me.prezzoquantita3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.prezzoquantita3.Tipo = 0
        '
        'prezzo3
        '
        Me.prezzo3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.prezzo3.Location = New System.Drawing.Point(97, 49)
        Me.prezzo3.Name = "prezzo3"
        Me.prezzo3.ReadOnly = True
        Me.prezzo3.Size = New System.Drawing.Size(84, 20)
        Me.prezzo3.TabIndex = 267
        Me.prezzo3.TabStop = False
        Me.prezzo3.Tipo = 3
        '
        'prezzoquantita2
        '
        Me.prezzoquantita2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.prezzoquantita2.Location = New System.Drawing.Point(292, 26)
        Me.prezzoquantita2.Name = "prezzoquantita2"
        Me.prezzoquantita2.ReadOnly = True
        Me.prezzoquantita2.Size = New System.Drawing.Size(43, 20)
        Me.prezzoquantita2.TabIndex = 266
        Me.prezzoquantita2.TabStop = False
        Me.prezzoquantita2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.prezzoquantita2.Tipo = 0
        '
        'prezzoquantita1
        '
        Me.prezzoquantita1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.prezzoquantita1.Location = New System.Drawing.Point(292, 2)
        Me.prezzoquantita1.Name = "prezzoquantita1"
        Me.prezzoquantita1.ReadOnly = True
        Me.prezzoquantita1.Size = New System.Drawing.Size(43, 20)
        Me.prezzoquantita1.TabIndex = 265
        Me.prezzoquantita1.TabStop = False
        Me.prezzoquantita1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.prezzoquantita1.Tipo = 0
        '
        'prezzo2
        '
        Me.prezzo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.prezzo2.Location = New System.Drawing.Point(97, 26)
        Me.prezzo2.Name = "prezzo2"
        Me.prezzo2.ReadOnly = True
        Me.prezzo2.Size = New System.Drawing.Size(84, 20)
        Me.prezzo2.TabIndex = 262
        Me.prezzo2.TabStop = False
        Me.prezzo2.Tipo = 3
        '
        'prezzo1
        '
        Me.prezzo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.prezzo1.Location = New System.Drawing.Point(97, 2)
        Me.prezzo1.Name = "prezzo1"
        Me.prezzo1.ReadOnly = True
        Me.prezzo1.Size = New System.Drawing.Size(84, 20)
        Me.prezzo1.TabIndex = 242
        Me.prezzo1.TabStop = False
        Me.prezzo1.Tipo = 3
        '
        'sconto2ultimo
        '
        Me.sconto2ultimo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sconto2ultimo.Location = New System.Drawing.Point(892, 87)
        Me.sconto2ultimo.Name = "sconto2ultimo"
        Me.sconto2ultimo.ReadOnly = True
        Me.sconto2ultimo.Size = New System.Drawing.Size(43, 20)
        Me.sconto2ultimo.TabIndex = 320
        Me.sconto2ultimo.TabStop = False
        Me.sconto2ultimo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.sconto2ultimo.Tipo = 0
        '
        'codfornitoreda
        '
        Me.codfornitoreda.BackColor = System.Drawing.Color.White
        Me.codfornitoreda.Location = New System.Drawing.Point(256, 443)
        Me.codfornitoreda.Name = "codfornitoreda"
        Me.codfornitoreda.Size = New System.Drawing.Size(55, 20)
        Me.codfornitoreda.TabIndex = 11
        Me.codfornitoreda.Tipo = 0
        '
        'quantità2
        '
        Me.quantità2.Location = New System.Drawing.Point(454, 254)
        Me.quantità2.Name = "quantità2"
        Me.quantità2.Size = New System.Drawing.Size(63, 20)
        Me.quantità2.TabIndex = 1
        Me.quantità2.Tipo = 0
        Me.quantità2.Visible = False
        '
        'taglia
        '
        Me.taglia.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.taglia.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.taglia.Location = New System.Drawing.Point(256, 234)
        Me.taglia.Name = "taglia"
        Me.taglia.ReadOnly = True
        Me.taglia.Size = New System.Drawing.Size(109, 20)
        Me.taglia.TabIndex = 303
        Me.taglia.Tipo = 0
        '
        'sconto1ultimo
        '
        Me.sconto1ultimo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sconto1ultimo.Location = New System.Drawing.Point(843, 88)
        Me.sconto1ultimo.Name = "sconto1ultimo"
        Me.sconto1ultimo.ReadOnly = True
        Me.sconto1ultimo.Size = New System.Drawing.Size(43, 20)
        Me.sconto1ultimo.TabIndex = 298
        Me.sconto1ultimo.TabStop = False
        Me.sconto1ultimo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.sconto1ultimo.Tipo = 0
        '
        'Numeroseriale
        '
        Me.Numeroseriale.Location = New System.Drawing.Point(256, 365)
        Me.Numeroseriale.Name = "Numeroseriale"
        Me.Numeroseriale.Size = New System.Drawing.Size(264, 20)
        Me.Numeroseriale.TabIndex = 9
        Me.Numeroseriale.Tipo = 0
        '
        'codicebarre
        '
        Me.codicebarre.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.codicebarre.Enabled = False
        Me.codicebarre.Location = New System.Drawing.Point(418, 93)
        Me.codicebarre.Name = "codicebarre"
        Me.codicebarre.Size = New System.Drawing.Size(204, 20)
        Me.codicebarre.TabIndex = 284
        Me.codicebarre.Tipo = 0
        '
        'colli
        '
        Me.colli.Location = New System.Drawing.Point(256, 419)
        Me.colli.Name = "colli"
        Me.colli.Size = New System.Drawing.Size(55, 20)
        Me.colli.TabIndex = 11
        Me.colli.TabStop = False
        Me.colli.Tipo = 0
        '
        'DataUltima
        '
        Me.DataUltima.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DataUltima.Location = New System.Drawing.Point(753, 62)
        Me.DataUltima.Name = "DataUltima"
        Me.DataUltima.ReadOnly = True
        Me.DataUltima.Size = New System.Drawing.Size(84, 20)
        Me.DataUltima.TabIndex = 238
        Me.DataUltima.TabStop = False
        Me.DataUltima.Tipo = 1
        '
        'PrezzoUltimo
        '
        Me.PrezzoUltimo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PrezzoUltimo.Location = New System.Drawing.Point(753, 88)
        Me.PrezzoUltimo.Name = "PrezzoUltimo"
        Me.PrezzoUltimo.ReadOnly = True
        Me.PrezzoUltimo.Size = New System.Drawing.Size(84, 20)
        Me.PrezzoUltimo.TabIndex = 239
        Me.PrezzoUltimo.TabStop = False
        Me.PrezzoUltimo.Tipo = 3
        '
        'Provvigione
        '
        Me.Provvigione.Location = New System.Drawing.Point(256, 390)
        Me.Provvigione.Name = "Provvigione"
        Me.Provvigione.Size = New System.Drawing.Size(55, 20)
        Me.Provvigione.TabIndex = 10
        Me.Provvigione.Tipo = 0
        '
        'sconto4
        '
        Me.sconto4.Location = New System.Drawing.Point(391, 315)
        Me.sconto4.Name = "sconto4"
        Me.sconto4.Size = New System.Drawing.Size(39, 20)
        Me.sconto4.TabIndex = 6
        Me.sconto4.Tipo = 0
        '
        'sconto3
        '
        Me.sconto3.Location = New System.Drawing.Point(346, 315)
        Me.sconto3.Name = "sconto3"
        Me.sconto3.Size = New System.Drawing.Size(39, 20)
        Me.sconto3.TabIndex = 5
        Me.sconto3.Tipo = 0
        '
        'Scadenza
        '
        Me.Scadenza.Location = New System.Drawing.Point(436, 340)
        Me.Scadenza.Name = "Scadenza"
        Me.Scadenza.Size = New System.Drawing.Size(84, 20)
        Me.Scadenza.TabIndex = 8
        Me.Scadenza.Tipo = 1
        '
        'lotto
        '
        Me.lotto.Location = New System.Drawing.Point(256, 338)
        Me.lotto.Name = "lotto"
        Me.lotto.Size = New System.Drawing.Size(84, 20)
        Me.lotto.TabIndex = 7
        Me.lotto.Tipo = 0
        '
        'sconto2
        '
        Me.sconto2.Location = New System.Drawing.Point(301, 315)
        Me.sconto2.Name = "sconto2"
        Me.sconto2.Size = New System.Drawing.Size(39, 20)
        Me.sconto2.TabIndex = 4
        Me.sconto2.Tipo = 0
        '
        'sconto1
        '
        Me.sconto1.Location = New System.Drawing.Point(256, 315)
        Me.sconto1.Name = "sconto1"
        Me.sconto1.Size = New System.Drawing.Size(39, 20)
        Me.sconto1.TabIndex = 3
        Me.sconto1.Tipo = 0
        '
        'quantità
        '
        Me.quantità.Location = New System.Drawing.Point(256, 254)
        Me.quantità.Name = "quantità"
        Me.quantità.Size = New System.Drawing.Size(84, 20)
        Me.quantità.TabIndex = 0
        Me.quantità.Tipo = 0
        '
        'prezzo
        '
        Me.prezzo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.prezzo.Location = New System.Drawing.Point(256, 278)
        Me.prezzo.Name = "prezzo"
        Me.prezzo.Size = New System.Drawing.Size(84, 26)
        Me.prezzo.TabIndex = 2
        Me.prezzo.Tipo = 3
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button3.Location = New System.Drawing.Point(217, 95)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(69, 20)
        Me.Button3.TabIndex = 319
        Me.Button3.Text = "Lotti"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'FrmArticolovendita
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Bt_annulla
        Me.ClientSize = New System.Drawing.Size(1054, 487)
        Me.Controls.Add(Label25)
        Me.Controls.Add(Me.DataUltimoInventario)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.dataultimocarico)
        Me.Controls.Add(Me.Note)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Me.ultimofornitore)
        Me.Controls.Add(Me.quantitaperimpostadiconsumo)
        Me.Controls.Add(Label24)
        Me.Controls.Add(Me.codicearticoloimpostadiconsumo)
        Me.Controls.Add(Me.Btn_ultimiacquisti)
        Me.Controls.Add(Me.GroupBoxPrezzi)
        Me.Controls.Add(Me.sconto2ultimo)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.codfornitoreda)
        Me.Controls.Add(Me.ragioneCli)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.griglianumeroseriale)
        Me.Controls.Add(Me.um2)
        Me.Controls.Add(Me.quantità2)
        Me.Controls.Add(Me.taglia)
        Me.Controls.Add(Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label61)
        Me.Controls.Add(Me.grigliataglie)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.sconto1ultimo)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Me.aliquotaiva)
        Me.Controls.Add(Me.esistenza3)
        Me.Controls.Add(Me.esistenza2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Pic_codicebarre)
        Me.Controls.Add(Me.lbl_clientilistino)
        Me.Controls.Add(Me.lblNumeroseriale)
        Me.Controls.Add(Me.Numeroseriale)
        Me.Controls.Add(Me.btn_primodisponibile)
        Me.Controls.Add(Me.codicebarre)
        Me.Controls.Add(Me.lblcodicebarre)
        Me.Controls.Add(Label14)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Me.scaffale)
        Me.Controls.Add(Me.btn_dividi)
        Me.Controls.Add(Me.btn_inserisciinordine)
        Me.Controls.Add(Me.lbl_disponibilità)
        Me.Controls.Add(Me.disponibilità)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Me.lbl_ultimoscaricocliente)
        Me.Controls.Add(Me.lbl_colli)
        Me.Controls.Add(Me.colli)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.btn_schedaarticolo)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.DataUltima)
        Me.Controls.Add(Me.lbl_provvigione)
        Me.Controls.Add(Me.PrezzoUltimo)
        Me.Controls.Add(Me.Provvigione)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.UM1)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.esistenza1)
        Me.Controls.Add(Me.griglialotti)
        Me.Controls.Add(Me.nPREZZO)
        Me.Controls.Add(Me.sconto4)
        Me.Controls.Add(Me.sconto3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Bt_annulla)
        Me.Controls.Add(Me.lbl_scadenza)
        Me.Controls.Add(Me.Scadenza)
        Me.Controls.Add(Me.lbl_lotto)
        Me.Controls.Add(Me.lotto)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.CODICE)
        Me.Controls.Add(Me.idarticolo)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.sconto2)
        Me.Controls.Add(Me.sconto1)
        Me.Controls.Add(Label48)
        Me.Controls.Add(Label47)
        Me.Controls.Add(Me.quantità)
        Me.Controls.Add(Me.prezzo)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.lbl_quantita2)
        Me.KeyPreview = True
        Me.Name = "FrmArticolovendita"
        Me.ShowInTaskbar = False
        Me.Text = "Magazzino scarico"
        CType(Me.griglialotti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pic_codicebarre, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grigliataglie, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.griglianumeroseriale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxPrezzi.ResumeLayout(False)
        Me.GroupBoxPrezzi.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
