Partial Class Frmpartitario
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label1 As System.Windows.Forms.Label
        Dim lblCodice As System.Windows.Forms.Label
        Dim rereer As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim Label17 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label18 As System.Windows.Forms.Label
        Dim Label23 As System.Windows.Forms.Label
        Dim Label19 As System.Windows.Forms.Label
        Dim Label20 As System.Windows.Forms.Label
        Dim Label21 As System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btn_Ok = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PartiteScadute = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PartiteAperte = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PartiteChiuse = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Importo = New System.Windows.Forms.RadioButton()
        Me.Ragione = New System.Windows.Forms.RadioButton()
        Me.scadenza = New System.Windows.Forms.RadioButton()
        Me.data = New System.Windows.Forms.RadioButton()
        Me.Connote = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataChiusura = New Welvovik.TestoG()
        Me.ImportoAChiudere = New Welvovik.TestoG()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.OptAgenti = New System.Windows.Forms.RadioButton()
        Me.optclienti = New System.Windows.Forms.RadioButton()
        Me.optfornitori = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.modpag = New System.Windows.Forms.Label()
        Me.agente_desc = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.chk_conassegni = New System.Windows.Forms.CheckBox()
        Me.chk_assegnidaversare = New System.Windows.Forms.CheckBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.opdv = New System.Windows.Forms.CheckBox()
        Me.opdp = New System.Windows.Forms.CheckBox()
        Me.opds = New System.Windows.Forms.CheckBox()
        Me.opdd = New System.Windows.Forms.CheckBox()
        Me.chk_pagamentinetperiodo = New System.Windows.Forms.CheckBox()
        Me.chkescludiassegni = New System.Windows.Forms.CheckBox()
        Me.chk_registroivaedit = New System.Windows.Forms.CheckBox()
        Me.Chkconnote = New System.Windows.Forms.CheckBox()
        Me.chksenzanote = New System.Windows.Forms.CheckBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.UtilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckAnomalieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaPartiteAgentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportRegistrazioniDaInvoiceGOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListaEmailInviateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProtocolloFatture = New Welvovik.TestoG()
        Me.tipoanagrafica = New Welvovik.TestoG()
        Me.codiceiva = New Welvovik.TestoG()
        Me.descrizionepagamento = New Welvovik.TestoG()
        Me.codagente = New Welvovik.TestoG()
        Me.idpagamento = New Welvovik.TestoG()
        Me.allaintestazione = New Welvovik.TestoG()
        Me.dallaintestazione = New Welvovik.TestoG()
        Me.Dataincassofiltro = New Welvovik.TestoG()
        Me.Importofiltro = New Welvovik.TestoG()
        Me.TipoDocumento = New Welvovik.TestoG()
        Me.alladata = New Welvovik.TestoG()
        Me.codiceescludi = New Welvovik.TestoG()
        Me.note = New Welvovik.TestoG()
        Me.citta = New Welvovik.TestoG()
        Me.cassa = New Welvovik.TestoG()
        Me.numdoc = New Welvovik.TestoG()
        Me.codcli = New Welvovik.TestoG()
        Me.dalladata = New Welvovik.TestoG()
        Me.DESCRIZFORNIT = New Welvovik.TestoG()
        Me.UsaColoriInNoteUguali = New System.Windows.Forms.CheckBox()
        Me.SenzaBollette = New System.Windows.Forms.CheckBox()
        Me.CheckSenzaBolletteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Label1 = New System.Windows.Forms.Label()
        lblCodice = New System.Windows.Forms.Label()
        rereer = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Label17 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label18 = New System.Windows.Forms.Label()
        Label23 = New System.Windows.Forms.Label()
        Label19 = New System.Windows.Forms.Label()
        Label20 = New System.Windows.Forms.Label()
        Label21 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(122, 238)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(127, 20)
        Label1.TabIndex = 18
        Label1.Text = "Num. documento"
        '
        'lblCodice
        '
        lblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice.Location = New System.Drawing.Point(123, 36)
        lblCodice.Name = "lblCodice"
        lblCodice.Size = New System.Drawing.Size(127, 20)
        lblCodice.TabIndex = 17
        lblCodice.Text = "Codice anagrafica"
        '
        'rereer
        '
        rereer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        rereer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        rereer.Location = New System.Drawing.Point(123, 262)
        rereer.Name = "rereer"
        rereer.Size = New System.Drawing.Size(127, 20)
        rereer.TabIndex = 27
        rereer.Text = "Tipo documento"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(123, 308)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(127, 20)
        Label3.TabIndex = 29
        Label3.Text = "Cassa"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(123, 332)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(127, 20)
        Label2.TabIndex = 62
        Label2.Text = "Città"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(124, 355)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(127, 20)
        Label4.TabIndex = 64
        Label4.Text = "Note partite"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(122, 287)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(127, 20)
        Label11.TabIndex = 74
        Label11.Text = "Escludi codice"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(570, 299)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(127, 20)
        Label16.TabIndex = 91
        Label16.Text = "Data pag. filtro"
        '
        'Label17
        '
        Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label17.Location = New System.Drawing.Point(570, 275)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(127, 20)
        Label17.TabIndex = 89
        Label17.Text = "Importo filtro"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(6, 51)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(127, 20)
        Label6.TabIndex = 95
        Label6.Text = "Data incasso"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(6, 27)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(127, 20)
        Label7.TabIndex = 93
        Label7.Text = "Importo da chiudere"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(679, 64)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(102, 20)
        Label8.TabIndex = 223
        Label8.Text = "Dal intestazione"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(679, 85)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(102, 20)
        Label10.TabIndex = 225
        Label10.Text = "Al intestazione"
        '
        'Label18
        '
        Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label18.Location = New System.Drawing.Point(124, 377)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(129, 20)
        Label18.TabIndex = 228
        Label18.Text = "Mod. di pagamento"
        '
        'Label23
        '
        Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label23.Location = New System.Drawing.Point(570, 324)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(85, 20)
        Label23.TabIndex = 231
        Label23.Text = "Cod. agente"
        '
        'Label19
        '
        Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label19.Location = New System.Drawing.Point(571, 390)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(129, 20)
        Label19.TabIndex = 239
        Label19.Text = "Descrizione pagamento"
        '
        'Label20
        '
        Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label20.Location = New System.Drawing.Point(570, 344)
        Label20.Name = "Label20"
        Label20.Size = New System.Drawing.Size(85, 20)
        Label20.TabIndex = 245
        Label20.Text = "Codice iva"
        '
        'Label21
        '
        Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label21.Location = New System.Drawing.Point(571, 367)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(85, 20)
        Label21.TabIndex = 251
        Label21.Text = "Protocollo"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.DarkKhaki
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(122, 139)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(127, 20)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Dalla data"
        '
        'btn_Ok
        '
        Me.btn_Ok.Location = New System.Drawing.Point(7, 29)
        Me.btn_Ok.Name = "btn_Ok"
        Me.btn_Ok.Size = New System.Drawing.Size(110, 69)
        Me.btn_Ok.TabIndex = 12
        Me.btn_Ok.Text = "Ok"
        Me.btn_Ok.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Location = New System.Drawing.Point(7, 429)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(110, 72)
        Me.btn_chiudi.TabIndex = 19
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.DarkKhaki
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Location = New System.Drawing.Point(123, 165)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(127, 20)
        Me.Label12.TabIndex = 76
        Me.Label12.Text = "Alla data"
        '
        'PartiteScadute
        '
        Me.PartiteScadute.AutoSize = True
        Me.PartiteScadute.Location = New System.Drawing.Point(531, 315)
        Me.PartiteScadute.Name = "PartiteScadute"
        Me.PartiteScadute.Size = New System.Drawing.Size(15, 14)
        Me.PartiteScadute.TabIndex = 4
        Me.PartiteScadute.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Location = New System.Drawing.Point(398, 310)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(127, 20)
        Me.Label13.TabIndex = 78
        Me.Label13.Text = "Partite scadute"
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.DarkKhaki
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Location = New System.Drawing.Point(122, 190)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(127, 20)
        Me.Label14.TabIndex = 80
        Me.Label14.Text = "Partite aperte"
        '
        'PartiteAperte
        '
        Me.PartiteAperte.AutoSize = True
        Me.PartiteAperte.Checked = True
        Me.PartiteAperte.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PartiteAperte.Location = New System.Drawing.Point(255, 194)
        Me.PartiteAperte.Name = "PartiteAperte"
        Me.PartiteAperte.Size = New System.Drawing.Size(15, 14)
        Me.PartiteAperte.TabIndex = 3
        Me.PartiteAperte.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.DarkKhaki
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Location = New System.Drawing.Point(123, 213)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(127, 20)
        Me.Label15.TabIndex = 82
        Me.Label15.Text = "Partite chiuse"
        '
        'PartiteChiuse
        '
        Me.PartiteChiuse.AutoSize = True
        Me.PartiteChiuse.Location = New System.Drawing.Point(256, 216)
        Me.PartiteChiuse.Name = "PartiteChiuse"
        Me.PartiteChiuse.Size = New System.Drawing.Size(15, 14)
        Me.PartiteChiuse.TabIndex = 4
        Me.PartiteChiuse.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Importo)
        Me.GroupBox1.Controls.Add(Me.Ragione)
        Me.GroupBox1.Controls.Add(Me.scadenza)
        Me.GroupBox1.Controls.Add(Me.data)
        Me.GroupBox1.Location = New System.Drawing.Point(717, 133)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(139, 98)
        Me.GroupBox1.TabIndex = 86
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Righe ordinate per"
        '
        'Importo
        '
        Me.Importo.AutoSize = True
        Me.Importo.Location = New System.Drawing.Point(6, 75)
        Me.Importo.Name = "Importo"
        Me.Importo.Size = New System.Drawing.Size(60, 17)
        Me.Importo.TabIndex = 3
        Me.Importo.Text = "Importo"
        Me.Importo.UseVisualStyleBackColor = True
        '
        'Ragione
        '
        Me.Ragione.AutoSize = True
        Me.Ragione.Checked = True
        Me.Ragione.Location = New System.Drawing.Point(6, 57)
        Me.Ragione.Name = "Ragione"
        Me.Ragione.Size = New System.Drawing.Size(65, 17)
        Me.Ragione.TabIndex = 2
        Me.Ragione.TabStop = True
        Me.Ragione.Text = "Ragione"
        Me.Ragione.UseVisualStyleBackColor = True
        '
        'scadenza
        '
        Me.scadenza.AutoSize = True
        Me.scadenza.Location = New System.Drawing.Point(6, 36)
        Me.scadenza.Name = "scadenza"
        Me.scadenza.Size = New System.Drawing.Size(73, 17)
        Me.scadenza.TabIndex = 1
        Me.scadenza.Text = "Scadenza"
        Me.scadenza.UseVisualStyleBackColor = True
        '
        'data
        '
        Me.data.AutoSize = True
        Me.data.Location = New System.Drawing.Point(6, 19)
        Me.data.Name = "data"
        Me.data.Size = New System.Drawing.Size(104, 17)
        Me.data.TabIndex = 0
        Me.data.Text = "Data documento"
        Me.data.UseVisualStyleBackColor = True
        '
        'Connote
        '
        Me.Connote.AutoSize = True
        Me.Connote.Checked = True
        Me.Connote.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Connote.Location = New System.Drawing.Point(409, 189)
        Me.Connote.Name = "Connote"
        Me.Connote.Size = New System.Drawing.Size(69, 17)
        Me.Connote.TabIndex = 87
        Me.Connote.Text = "Con note"
        Me.Connote.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DataChiusura)
        Me.GroupBox2.Controls.Add(Label6)
        Me.GroupBox2.Controls.Add(Me.ImportoAChiudere)
        Me.GroupBox2.Controls.Add(Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(124, 407)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(687, 98)
        Me.GroupBox2.TabIndex = 92
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Chiusura partita rapida con F3"
        '
        'DataChiusura
        '
        Me.DataChiusura.Location = New System.Drawing.Point(139, 52)
        Me.DataChiusura.Name = "DataChiusura"
        Me.DataChiusura.Size = New System.Drawing.Size(97, 20)
        Me.DataChiusura.TabIndex = 2
        Me.DataChiusura.Tipo = 1
        '
        'ImportoAChiudere
        '
        Me.ImportoAChiudere.Location = New System.Drawing.Point(139, 28)
        Me.ImportoAChiudere.Name = "ImportoAChiudere"
        Me.ImportoAChiudere.Size = New System.Drawing.Size(97, 20)
        Me.ImportoAChiudere.TabIndex = 0
        Me.ImportoAChiudere.Tipo = 2
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(-5, 523)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(968, 23)
        Me.ProgressBar1.TabIndex = 98
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.OptAgenti)
        Me.GroupBox3.Controls.Add(Me.optclienti)
        Me.GroupBox3.Controls.Add(Me.optfornitori)
        Me.GroupBox3.Location = New System.Drawing.Point(123, 59)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(126, 77)
        Me.GroupBox3.TabIndex = 99
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Tipo anagrafica"
        '
        'OptAgenti
        '
        Me.OptAgenti.AutoSize = True
        Me.OptAgenti.Location = New System.Drawing.Point(6, 54)
        Me.OptAgenti.Name = "OptAgenti"
        Me.OptAgenti.Size = New System.Drawing.Size(55, 17)
        Me.OptAgenti.TabIndex = 2
        Me.OptAgenti.Text = "Agenti"
        Me.OptAgenti.UseVisualStyleBackColor = True
        '
        'optclienti
        '
        Me.optclienti.AutoSize = True
        Me.optclienti.Checked = True
        Me.optclienti.Location = New System.Drawing.Point(6, 36)
        Me.optclienti.Name = "optclienti"
        Me.optclienti.Size = New System.Drawing.Size(53, 17)
        Me.optclienti.TabIndex = 1
        Me.optclienti.TabStop = True
        Me.optclienti.Text = "Clienti"
        Me.optclienti.UseVisualStyleBackColor = True
        '
        'optfornitori
        '
        Me.optfornitori.AutoSize = True
        Me.optfornitori.Location = New System.Drawing.Point(6, 19)
        Me.optfornitori.Name = "optfornitori"
        Me.optfornitori.Size = New System.Drawing.Size(62, 17)
        Me.optfornitori.TabIndex = 0
        Me.optfornitori.Text = "Fornitori"
        Me.optfornitori.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(7, 95)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 69)
        Me.Button1.TabIndex = 13
        Me.Button1.Text = "Nuova partita"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(679, 38)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 221
        Me.Button3.Text = "Anagrafica"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(7, 163)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(110, 69)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Riassuntivo"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'modpag
        '
        Me.modpag.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.modpag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.modpag.Location = New System.Drawing.Point(303, 377)
        Me.modpag.Name = "modpag"
        Me.modpag.Size = New System.Drawing.Size(243, 20)
        Me.modpag.TabIndex = 229
        Me.modpag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'agente_desc
        '
        Me.agente_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.agente_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.agente_desc.Location = New System.Drawing.Point(710, 324)
        Me.agente_desc.Name = "agente_desc"
        Me.agente_desc.Size = New System.Drawing.Size(223, 20)
        Me.agente_desc.TabIndex = 232
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(8, 238)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(110, 69)
        Me.Button4.TabIndex = 16
        Me.Button4.Text = "Registro iva"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(7, 313)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(110, 69)
        Me.Button5.TabIndex = 17
        Me.Button5.Text = "Estratto conto"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'chk_conassegni
        '
        Me.chk_conassegni.AutoSize = True
        Me.chk_conassegni.Location = New System.Drawing.Point(409, 134)
        Me.chk_conassegni.Name = "chk_conassegni"
        Me.chk_conassegni.Size = New System.Drawing.Size(136, 17)
        Me.chk_conassegni.TabIndex = 235
        Me.chk_conassegni.Text = "Pagamenti con assegni"
        Me.chk_conassegni.UseVisualStyleBackColor = True
        '
        'chk_assegnidaversare
        '
        Me.chk_assegnidaversare.AutoSize = True
        Me.chk_assegnidaversare.Checked = True
        Me.chk_assegnidaversare.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_assegnidaversare.Location = New System.Drawing.Point(409, 152)
        Me.chk_assegnidaversare.Name = "chk_assegnidaversare"
        Me.chk_assegnidaversare.Size = New System.Drawing.Size(116, 17)
        Me.chk_assegnidaversare.TabIndex = 236
        Me.chk_assegnidaversare.Text = "Assegni da versare"
        Me.chk_assegnidaversare.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(7, 388)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(110, 30)
        Me.Button6.TabIndex = 18
        Me.Button6.Text = "Assegni"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.opdv)
        Me.GroupBox4.Controls.Add(Me.opdp)
        Me.GroupBox4.Controls.Add(Me.opds)
        Me.GroupBox4.Controls.Add(Me.opdd)
        Me.GroupBox4.Controls.Add(Me.chk_pagamentinetperiodo)
        Me.GroupBox4.Location = New System.Drawing.Point(565, 134)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(139, 117)
        Me.GroupBox4.TabIndex = 87
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Applica filtro data a"
        '
        'opdv
        '
        Me.opdv.AutoSize = True
        Me.opdv.Location = New System.Drawing.Point(6, 70)
        Me.opdv.Name = "opdv"
        Me.opdv.Size = New System.Drawing.Size(107, 17)
        Me.opdv.TabIndex = 253
        Me.opdv.Text = "Data versamento"
        Me.opdv.UseVisualStyleBackColor = True
        '
        'opdp
        '
        Me.opdp.AutoSize = True
        Me.opdp.Location = New System.Drawing.Point(6, 53)
        Me.opdp.Name = "opdp"
        Me.opdp.Size = New System.Drawing.Size(105, 17)
        Me.opdp.TabIndex = 252
        Me.opdp.Text = "Data pagamento"
        Me.opdp.UseVisualStyleBackColor = True
        '
        'opds
        '
        Me.opds.AutoSize = True
        Me.opds.Location = New System.Drawing.Point(6, 36)
        Me.opds.Name = "opds"
        Me.opds.Size = New System.Drawing.Size(98, 17)
        Me.opds.TabIndex = 251
        Me.opds.Text = "Data scadenza"
        Me.opds.UseVisualStyleBackColor = True
        '
        'opdd
        '
        Me.opdd.AutoSize = True
        Me.opdd.Checked = True
        Me.opdd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.opdd.Location = New System.Drawing.Point(6, 18)
        Me.opdd.Name = "opdd"
        Me.opdd.Size = New System.Drawing.Size(105, 17)
        Me.opdd.TabIndex = 250
        Me.opdd.Text = "Data documento"
        Me.opdd.UseVisualStyleBackColor = True
        '
        'chk_pagamentinetperiodo
        '
        Me.chk_pagamentinetperiodo.AutoSize = True
        Me.chk_pagamentinetperiodo.Location = New System.Drawing.Point(6, 88)
        Me.chk_pagamentinetperiodo.Name = "chk_pagamentinetperiodo"
        Me.chk_pagamentinetperiodo.Size = New System.Drawing.Size(131, 17)
        Me.chk_pagamentinetperiodo.TabIndex = 241
        Me.chk_pagamentinetperiodo.Text = "Pagamenti nel periodo"
        Me.chk_pagamentinetperiodo.UseVisualStyleBackColor = True
        '
        'chkescludiassegni
        '
        Me.chkescludiassegni.AutoSize = True
        Me.chkescludiassegni.Location = New System.Drawing.Point(409, 170)
        Me.chkescludiassegni.Name = "chkescludiassegni"
        Me.chkescludiassegni.Size = New System.Drawing.Size(99, 17)
        Me.chkescludiassegni.TabIndex = 242
        Me.chkescludiassegni.Text = "Escludi assegni"
        Me.chkescludiassegni.UseVisualStyleBackColor = True
        '
        'chk_registroivaedit
        '
        Me.chk_registroivaedit.AutoSize = True
        Me.chk_registroivaedit.Location = New System.Drawing.Point(7, 276)
        Me.chk_registroivaedit.Name = "chk_registroivaedit"
        Me.chk_registroivaedit.Size = New System.Drawing.Size(15, 14)
        Me.chk_registroivaedit.TabIndex = 243
        Me.chk_registroivaedit.UseVisualStyleBackColor = True
        '
        'Chkconnote
        '
        Me.Chkconnote.AutoSize = True
        Me.Chkconnote.Checked = True
        Me.Chkconnote.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chkconnote.Location = New System.Drawing.Point(806, 276)
        Me.Chkconnote.Name = "Chkconnote"
        Me.Chkconnote.Size = New System.Drawing.Size(69, 17)
        Me.Chkconnote.TabIndex = 246
        Me.Chkconnote.Text = "Con note"
        Me.Chkconnote.UseVisualStyleBackColor = True
        '
        'chksenzanote
        '
        Me.chksenzanote.AutoSize = True
        Me.chksenzanote.Checked = True
        Me.chksenzanote.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chksenzanote.Location = New System.Drawing.Point(806, 293)
        Me.chksenzanote.Name = "chksenzanote"
        Me.chksenzanote.Size = New System.Drawing.Size(80, 17)
        Me.chksenzanote.TabIndex = 247
        Me.chksenzanote.Text = "Senza note"
        Me.chksenzanote.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UtilityToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(958, 24)
        Me.MenuStrip1.TabIndex = 248
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'UtilityToolStripMenuItem
        '
        Me.UtilityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CheckAnomalieToolStripMenuItem, Me.EliminaPartiteAgentiToolStripMenuItem, Me.ImportRegistrazioniDaInvoiceGOToolStripMenuItem, Me.ListaEmailInviateToolStripMenuItem, Me.CheckSenzaBolletteToolStripMenuItem})
        Me.UtilityToolStripMenuItem.Name = "UtilityToolStripMenuItem"
        Me.UtilityToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.UtilityToolStripMenuItem.Text = "Utility"
        '
        'CheckAnomalieToolStripMenuItem
        '
        Me.CheckAnomalieToolStripMenuItem.Name = "CheckAnomalieToolStripMenuItem"
        Me.CheckAnomalieToolStripMenuItem.Size = New System.Drawing.Size(282, 22)
        Me.CheckAnomalieToolStripMenuItem.Text = "Check anomalie con documenti emessi"
        '
        'EliminaPartiteAgentiToolStripMenuItem
        '
        Me.EliminaPartiteAgentiToolStripMenuItem.Name = "EliminaPartiteAgentiToolStripMenuItem"
        Me.EliminaPartiteAgentiToolStripMenuItem.Size = New System.Drawing.Size(282, 22)
        Me.EliminaPartiteAgentiToolStripMenuItem.Text = "Elimina partite agenti"
        '
        'ImportRegistrazioniDaInvoiceGOToolStripMenuItem
        '
        Me.ImportRegistrazioniDaInvoiceGOToolStripMenuItem.Name = "ImportRegistrazioniDaInvoiceGOToolStripMenuItem"
        Me.ImportRegistrazioniDaInvoiceGOToolStripMenuItem.Size = New System.Drawing.Size(282, 22)
        Me.ImportRegistrazioniDaInvoiceGOToolStripMenuItem.Text = "Import registrazioni da Invoice&&GO"
        '
        'ListaEmailInviateToolStripMenuItem
        '
        Me.ListaEmailInviateToolStripMenuItem.Name = "ListaEmailInviateToolStripMenuItem"
        Me.ListaEmailInviateToolStripMenuItem.Size = New System.Drawing.Size(282, 22)
        Me.ListaEmailInviateToolStripMenuItem.Text = "Lista email inviate"
        '
        'ProtocolloFatture
        '
        Me.ProtocolloFatture.Location = New System.Drawing.Point(662, 367)
        Me.ProtocolloFatture.Name = "ProtocolloFatture"
        Me.ProtocolloFatture.Size = New System.Drawing.Size(43, 20)
        Me.ProtocolloFatture.TabIndex = 250
        Me.ProtocolloFatture.Tipo = 0
        '
        'tipoanagrafica
        '
        Me.tipoanagrafica.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tipoanagrafica.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tipoanagrafica.Location = New System.Drawing.Point(255, 62)
        Me.tipoanagrafica.Name = "tipoanagrafica"
        Me.tipoanagrafica.Size = New System.Drawing.Size(53, 20)
        Me.tipoanagrafica.TabIndex = 249
        Me.tipoanagrafica.Tipo = 0
        '
        'codiceiva
        '
        Me.codiceiva.Location = New System.Drawing.Point(661, 344)
        Me.codiceiva.Name = "codiceiva"
        Me.codiceiva.Size = New System.Drawing.Size(43, 20)
        Me.codiceiva.TabIndex = 244
        Me.codiceiva.Tipo = 0
        '
        'descrizionepagamento
        '
        Me.descrizionepagamento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.descrizionepagamento.Location = New System.Drawing.Point(706, 390)
        Me.descrizionepagamento.Name = "descrizionepagamento"
        Me.descrizionepagamento.Size = New System.Drawing.Size(165, 20)
        Me.descrizionepagamento.TabIndex = 238
        Me.descrizionepagamento.Tipo = 0
        '
        'codagente
        '
        Me.codagente.Location = New System.Drawing.Point(661, 324)
        Me.codagente.Name = "codagente"
        Me.codagente.Size = New System.Drawing.Size(43, 20)
        Me.codagente.TabIndex = 230
        Me.codagente.Tipo = 0
        '
        'idpagamento
        '
        Me.idpagamento.Location = New System.Drawing.Point(254, 377)
        Me.idpagamento.Name = "idpagamento"
        Me.idpagamento.Size = New System.Drawing.Size(43, 20)
        Me.idpagamento.TabIndex = 11
        Me.idpagamento.Tipo = 0
        '
        'allaintestazione
        '
        Me.allaintestazione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.allaintestazione.Location = New System.Drawing.Point(787, 83)
        Me.allaintestazione.Name = "allaintestazione"
        Me.allaintestazione.Size = New System.Drawing.Size(71, 20)
        Me.allaintestazione.TabIndex = 224
        Me.allaintestazione.Tipo = 0
        '
        'dallaintestazione
        '
        Me.dallaintestazione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dallaintestazione.Location = New System.Drawing.Point(787, 62)
        Me.dallaintestazione.Name = "dallaintestazione"
        Me.dallaintestazione.Size = New System.Drawing.Size(71, 20)
        Me.dallaintestazione.TabIndex = 222
        Me.dallaintestazione.Tipo = 0
        '
        'Dataincassofiltro
        '
        Me.Dataincassofiltro.Location = New System.Drawing.Point(703, 300)
        Me.Dataincassofiltro.Name = "Dataincassofiltro"
        Me.Dataincassofiltro.Size = New System.Drawing.Size(97, 20)
        Me.Dataincassofiltro.TabIndex = 90
        Me.Dataincassofiltro.Tipo = 1
        '
        'Importofiltro
        '
        Me.Importofiltro.Location = New System.Drawing.Point(703, 276)
        Me.Importofiltro.Name = "Importofiltro"
        Me.Importofiltro.Size = New System.Drawing.Size(97, 20)
        Me.Importofiltro.TabIndex = 88
        Me.Importofiltro.Tipo = 2
        '
        'TipoDocumento
        '
        Me.TipoDocumento.Location = New System.Drawing.Point(254, 260)
        Me.TipoDocumento.Name = "TipoDocumento"
        Me.TipoDocumento.Size = New System.Drawing.Size(292, 20)
        Me.TipoDocumento.TabIndex = 6
        Me.TipoDocumento.Tipo = 0
        '
        'alladata
        '
        Me.alladata.Location = New System.Drawing.Point(256, 165)
        Me.alladata.Name = "alladata"
        Me.alladata.Size = New System.Drawing.Size(109, 20)
        Me.alladata.TabIndex = 2
        Me.alladata.Tipo = 1
        '
        'codiceescludi
        '
        Me.codiceescludi.Location = New System.Drawing.Point(255, 287)
        Me.codiceescludi.Name = "codiceescludi"
        Me.codiceescludi.Size = New System.Drawing.Size(98, 20)
        Me.codiceescludi.TabIndex = 7
        Me.codiceescludi.Tipo = 0
        '
        'note
        '
        Me.note.Location = New System.Drawing.Point(255, 357)
        Me.note.Name = "note"
        Me.note.Size = New System.Drawing.Size(291, 20)
        Me.note.TabIndex = 10
        Me.note.Tipo = 0
        '
        'citta
        '
        Me.citta.Location = New System.Drawing.Point(256, 333)
        Me.citta.Name = "citta"
        Me.citta.Size = New System.Drawing.Size(289, 20)
        Me.citta.TabIndex = 9
        Me.citta.Tipo = 0
        '
        'cassa
        '
        Me.cassa.Location = New System.Drawing.Point(256, 309)
        Me.cassa.Name = "cassa"
        Me.cassa.Size = New System.Drawing.Size(97, 20)
        Me.cassa.TabIndex = 8
        Me.cassa.Tipo = 0
        '
        'numdoc
        '
        Me.numdoc.Location = New System.Drawing.Point(253, 236)
        Me.numdoc.Name = "numdoc"
        Me.numdoc.Size = New System.Drawing.Size(53, 20)
        Me.numdoc.TabIndex = 5
        Me.numdoc.Tipo = 0
        '
        'codcli
        '
        Me.codcli.Location = New System.Drawing.Point(256, 38)
        Me.codcli.Name = "codcli"
        Me.codcli.Size = New System.Drawing.Size(53, 20)
        Me.codcli.TabIndex = 0
        Me.codcli.Tipo = 0
        '
        'dalladata
        '
        Me.dalladata.Location = New System.Drawing.Point(255, 139)
        Me.dalladata.Name = "dalladata"
        Me.dalladata.Size = New System.Drawing.Size(109, 20)
        Me.dalladata.TabIndex = 1
        Me.dalladata.Tipo = 1
        '
        'DESCRIZFORNIT
        '
        Me.DESCRIZFORNIT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DESCRIZFORNIT.Location = New System.Drawing.Point(316, 38)
        Me.DESCRIZFORNIT.Multiline = True
        Me.DESCRIZFORNIT.Name = "DESCRIZFORNIT"
        Me.DESCRIZFORNIT.Size = New System.Drawing.Size(357, 82)
        Me.DESCRIZFORNIT.TabIndex = 25
        Me.DESCRIZFORNIT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.DESCRIZFORNIT.Tipo = 0
        '
        'UsaColoriInNoteUguali
        '
        Me.UsaColoriInNoteUguali.AutoSize = True
        Me.UsaColoriInNoteUguali.Location = New System.Drawing.Point(409, 209)
        Me.UsaColoriInNoteUguali.Name = "UsaColoriInNoteUguali"
        Me.UsaColoriInNoteUguali.Size = New System.Drawing.Size(139, 17)
        Me.UsaColoriInNoteUguali.TabIndex = 252
        Me.UsaColoriInNoteUguali.Text = "Usa colori in note uguali"
        Me.UsaColoriInNoteUguali.UseVisualStyleBackColor = True
        '
        'SenzaBollette
        '
        Me.SenzaBollette.AutoSize = True
        Me.SenzaBollette.Location = New System.Drawing.Point(806, 260)
        Me.SenzaBollette.Name = "SenzaBollette"
        Me.SenzaBollette.Size = New System.Drawing.Size(93, 17)
        Me.SenzaBollette.TabIndex = 253
        Me.SenzaBollette.Text = "Senza bollette"
        Me.SenzaBollette.UseVisualStyleBackColor = True
        '
        'CheckSenzaBolletteToolStripMenuItem
        '
        Me.CheckSenzaBolletteToolStripMenuItem.Name = "CheckSenzaBolletteToolStripMenuItem"
        Me.CheckSenzaBolletteToolStripMenuItem.Size = New System.Drawing.Size(282, 22)
        Me.CheckSenzaBolletteToolStripMenuItem.Text = "Check ""Senza bollette"""
        '
        'Frmpartitario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.ClientSize = New System.Drawing.Size(958, 543)
        Me.Controls.Add(Me.SenzaBollette)
        Me.Controls.Add(Me.UsaColoriInNoteUguali)
        Me.Controls.Add(Me.ProtocolloFatture)
        Me.Controls.Add(Label21)
        Me.Controls.Add(Me.tipoanagrafica)
        Me.Controls.Add(Me.chksenzanote)
        Me.Controls.Add(Me.Chkconnote)
        Me.Controls.Add(Me.codiceiva)
        Me.Controls.Add(Label20)
        Me.Controls.Add(Me.chk_registroivaedit)
        Me.Controls.Add(Me.chkescludiassegni)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Label19)
        Me.Controls.Add(Me.descrizionepagamento)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.chk_assegnidaversare)
        Me.Controls.Add(Me.chk_conassegni)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.agente_desc)
        Me.Controls.Add(Me.codagente)
        Me.Controls.Add(Label23)
        Me.Controls.Add(Me.modpag)
        Me.Controls.Add(Me.idpagamento)
        Me.Controls.Add(Label18)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.allaintestazione)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Me.dallaintestazione)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Dataincassofiltro)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Me.Importofiltro)
        Me.Controls.Add(Label17)
        Me.Controls.Add(Me.Connote)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TipoDocumento)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.PartiteChiuse)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.PartiteAperte)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.PartiteScadute)
        Me.Controls.Add(Me.alladata)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.codiceescludi)
        Me.Controls.Add(Label11)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.citta)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_Ok)
        Me.Controls.Add(Me.cassa)
        Me.Controls.Add(Me.numdoc)
        Me.Controls.Add(Me.codcli)
        Me.Controls.Add(Me.dalladata)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Label3)
        Me.Controls.Add(rereer)
        Me.Controls.Add(Me.DESCRIZFORNIT)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblCodice)
        Me.Controls.Add(Me.MenuStrip1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frmpartitario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Partitario"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
