Partial Class frmfatturamodulo
	Inherits System.Windows.Forms.Form

	'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
	'Può essere modificata in Progettazione Windows Form.  
	'Non modificarla nell'editor del codice.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim Label15 As System.Windows.Forms.Label
		Dim Label14 As System.Windows.Forms.Label
		Dim Label9 As System.Windows.Forms.Label
		Dim Label8 As System.Windows.Forms.Label
		Dim Label5 As System.Windows.Forms.Label
		Dim Label7 As System.Windows.Forms.Label
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmfatturamodulo))
		Me.Imposta1 = New System.Windows.Forms.Label()
		Me.iva1 = New System.Windows.Forms.Label()
		Me.totaleimponibile1 = New System.Windows.Forms.Label()
		Me.codiva1 = New System.Windows.Forms.Label()
		Me.prezzot1 = New System.Windows.Forms.Label()
		Me.prezzo1 = New System.Windows.Forms.Label()
		Me.Quantita1 = New System.Windows.Forms.Label()
		Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.CodCliente = New System.Windows.Forms.Label()
		Me.Partitaiva = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Fatturanumero = New System.Windows.Forms.Label()
		Me.tipodocumento = New System.Windows.Forms.Label()
		Me.clientedenominazione = New System.Windows.Forms.Label()
		Me.Fatturadata = New System.Windows.Forms.Label()
		Me.PicLogo = New System.Windows.Forms.PictureBox()
		Me.Note = New System.Windows.Forms.Label()
		Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
		Me.totaleimponibile = New System.Windows.Forms.Label()
		Me.totalefattura = New System.Windows.Forms.Label()
		Me.descrizione1 = New System.Windows.Forms.Label()
		Me.Um1 = New System.Windows.Forms.Label()
		Me.fraseriscossione = New System.Windows.Forms.Label()
		Me.coordinate = New System.Windows.Forms.Label()
		Me.codiva2 = New System.Windows.Forms.Label()
		Me.prezzot2 = New System.Windows.Forms.Label()
		Me.prezzo2 = New System.Windows.Forms.Label()
		Me.Quantita2 = New System.Windows.Forms.Label()
		Me.Descrizione2 = New System.Windows.Forms.Label()
		Me.um2 = New System.Windows.Forms.Label()
		Me.codiva3 = New System.Windows.Forms.Label()
		Me.prezzot3 = New System.Windows.Forms.Label()
		Me.prezzo3 = New System.Windows.Forms.Label()
		Me.Quantita3 = New System.Windows.Forms.Label()
		Me.Descrizione3 = New System.Windows.Forms.Label()
		Me.um3 = New System.Windows.Forms.Label()
		Me.codiva4 = New System.Windows.Forms.Label()
		Me.prezzot4 = New System.Windows.Forms.Label()
		Me.prezzo4 = New System.Windows.Forms.Label()
		Me.Quantita4 = New System.Windows.Forms.Label()
		Me.Descrizione4 = New System.Windows.Forms.Label()
		Me.um4 = New System.Windows.Forms.Label()
		Me.codiva5 = New System.Windows.Forms.Label()
		Me.prezzot5 = New System.Windows.Forms.Label()
		Me.prezzo5 = New System.Windows.Forms.Label()
		Me.Quantita5 = New System.Windows.Forms.Label()
		Me.Descrizione5 = New System.Windows.Forms.Label()
		Me.um5 = New System.Windows.Forms.Label()
		Me.codiva6 = New System.Windows.Forms.Label()
		Me.prezzot6 = New System.Windows.Forms.Label()
		Me.prezzo6 = New System.Windows.Forms.Label()
		Me.Quantita6 = New System.Windows.Forms.Label()
		Me.Descrizione6 = New System.Windows.Forms.Label()
		Me.um6 = New System.Windows.Forms.Label()
		Me.codiva7 = New System.Windows.Forms.Label()
		Me.prezzot7 = New System.Windows.Forms.Label()
		Me.prezzo7 = New System.Windows.Forms.Label()
		Me.Quantita7 = New System.Windows.Forms.Label()
		Me.Descrizione7 = New System.Windows.Forms.Label()
		Me.um7 = New System.Windows.Forms.Label()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.Label16 = New System.Windows.Forms.Label()
		Me.Label17 = New System.Windows.Forms.Label()
		Me.Label18 = New System.Windows.Forms.Label()
		Me.Label19 = New System.Windows.Forms.Label()
		Me.Label20 = New System.Windows.Forms.Label()
		Me.Label21 = New System.Windows.Forms.Label()
		Me.Label22 = New System.Windows.Forms.Label()
		Me.Label24 = New System.Windows.Forms.Label()
		Me.Label25 = New System.Windows.Forms.Label()
		Me.Label26 = New System.Windows.Forms.Label()
		Me.imposta2 = New System.Windows.Forms.Label()
		Me.Iva2 = New System.Windows.Forms.Label()
		Me.totaleimponibile2 = New System.Windows.Forms.Label()
		Me.Label30 = New System.Windows.Forms.Label()
		Me.Label23 = New System.Windows.Forms.Label()
		Me.Label31 = New System.Windows.Forms.Label()
		Me.Label27 = New System.Windows.Forms.Label()
		Me.Label28 = New System.Windows.Forms.Label()
		Me.Label29 = New System.Windows.Forms.Label()
		Me.Label32 = New System.Windows.Forms.Label()
		Me.piepagina = New System.Windows.Forms.Label()
		Me.codiva8 = New System.Windows.Forms.Label()
		Me.prezzot8 = New System.Windows.Forms.Label()
		Me.pre = New System.Windows.Forms.Label()
		Me.quantita8 = New System.Windows.Forms.Label()
		Me.descrizione8 = New System.Windows.Forms.Label()
		Me.um8 = New System.Windows.Forms.Label()
		Me.codiva9 = New System.Windows.Forms.Label()
		Me.prezzot9 = New System.Windows.Forms.Label()
		Me.prezzo9 = New System.Windows.Forms.Label()
		Me.quantita9 = New System.Windows.Forms.Label()
		Me.descrizione9 = New System.Windows.Forms.Label()
		Me.u = New System.Windows.Forms.Label()
		Me.codiva10 = New System.Windows.Forms.Label()
		Me.prezzot10 = New System.Windows.Forms.Label()
		Me.prezzo10 = New System.Windows.Forms.Label()
		Me.quantita10 = New System.Windows.Forms.Label()
		Me.descrizione10 = New System.Windows.Forms.Label()
		Me.um10 = New System.Windows.Forms.Label()
		Me.codiva11 = New System.Windows.Forms.Label()
		Me.prezzot11 = New System.Windows.Forms.Label()
		Me.prezzo11 = New System.Windows.Forms.Label()
		Me.Label54 = New System.Windows.Forms.Label()
		Me.descrizione11 = New System.Windows.Forms.Label()
		Me.um11 = New System.Windows.Forms.Label()
		Me.codiva12 = New System.Windows.Forms.Label()
		Me.prezzot12 = New System.Windows.Forms.Label()
		Me.prezzo12 = New System.Windows.Forms.Label()
		Me.Label60 = New System.Windows.Forms.Label()
		Me.descrizione12 = New System.Windows.Forms.Label()
		Me.um12 = New System.Windows.Forms.Label()
		Me.codiva13 = New System.Windows.Forms.Label()
		Me.prezzot13 = New System.Windows.Forms.Label()
		Me.prezzo13 = New System.Windows.Forms.Label()
		Me.Label66 = New System.Windows.Forms.Label()
		Me.descrizione13 = New System.Windows.Forms.Label()
		Me.um13 = New System.Windows.Forms.Label()
		Me.codiva14 = New System.Windows.Forms.Label()
		Me.prezzot14 = New System.Windows.Forms.Label()
		Me.prezzo14 = New System.Windows.Forms.Label()
		Me.Label72 = New System.Windows.Forms.Label()
		Me.descrizione14 = New System.Windows.Forms.Label()
		Me.um14 = New System.Windows.Forms.Label()
		Me.codiva15 = New System.Windows.Forms.Label()
		Me.prezzot15 = New System.Windows.Forms.Label()
		Me.prezzo15 = New System.Windows.Forms.Label()
		Me.Label78 = New System.Windows.Forms.Label()
		Me.descrizione15 = New System.Windows.Forms.Label()
		Me.um15 = New System.Windows.Forms.Label()
		Me.Label81 = New System.Windows.Forms.Label()
		Me.Label82 = New System.Windows.Forms.Label()
		Me.Label83 = New System.Windows.Forms.Label()
		Me.Label84 = New System.Windows.Forms.Label()
		Me.Label85 = New System.Windows.Forms.Label()
		Me.Label86 = New System.Windows.Forms.Label()
		Me.Label87 = New System.Windows.Forms.Label()
		Me.Label88 = New System.Windows.Forms.Label()
		Me.Label89 = New System.Windows.Forms.Label()
		Me.Label90 = New System.Windows.Forms.Label()
		Me.Label91 = New System.Windows.Forms.Label()
		Me.Label92 = New System.Windows.Forms.Label()
		Me.Label93 = New System.Windows.Forms.Label()
		Me.Label94 = New System.Windows.Forms.Label()
		Me.Label95 = New System.Windows.Forms.Label()
		Me.Label96 = New System.Windows.Forms.Label()
		Me.Label97 = New System.Windows.Forms.Label()
		Me.Label98 = New System.Windows.Forms.Label()
		Me.Griglia = New System.Windows.Forms.DataGridView()
		Label15 = New System.Windows.Forms.Label()
		Label14 = New System.Windows.Forms.Label()
		Label9 = New System.Windows.Forms.Label()
		Label8 = New System.Windows.Forms.Label()
		Label5 = New System.Windows.Forms.Label()
		Label7 = New System.Windows.Forms.Label()
		CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Label15
		'
		Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label15.Location = New System.Drawing.Point(755, 411)
		Label15.Name = "Label15"
		Label15.Size = New System.Drawing.Size(32, 20)
		Label15.TabIndex = 342
		Label15.Text = "Iva"
		Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label14
		'
		Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label14.Location = New System.Drawing.Point(653, 411)
		Label14.Name = "Label14"
		Label14.Size = New System.Drawing.Size(102, 20)
		Label14.TabIndex = 341
		Label14.Text = "Imponibile"
		Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label9
		'
		Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label9.Location = New System.Drawing.Point(552, 411)
		Label9.Name = "Label9"
		Label9.Size = New System.Drawing.Size(101, 20)
		Label9.TabIndex = 340
		Label9.Text = "Prezzo"
		Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label8
		'
		Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label8.Location = New System.Drawing.Point(442, 411)
		Label8.Name = "Label8"
		Label8.Size = New System.Drawing.Size(109, 20)
		Label8.TabIndex = 339
		Label8.Text = "Quantità"
		Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label5
		'
		Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label5.Location = New System.Drawing.Point(13, 411)
		Label5.Name = "Label5"
		Label5.Size = New System.Drawing.Size(389, 20)
		Label5.TabIndex = 322
		Label5.Text = "Descrizione"
		Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label7
		'
		Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label7.Location = New System.Drawing.Point(402, 411)
		Label7.Name = "Label7"
		Label7.Size = New System.Drawing.Size(40, 20)
		Label7.TabIndex = 321
		Label7.Text = "UM"
		Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Imposta1
		'
		Me.Imposta1.BackColor = System.Drawing.Color.White
		Me.Imposta1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Imposta1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Imposta1.Location = New System.Drawing.Point(551, 939)
		Me.Imposta1.Name = "Imposta1"
		Me.Imposta1.Size = New System.Drawing.Size(96, 20)
		Me.Imposta1.TabIndex = 349
		Me.Imposta1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'iva1
		'
		Me.iva1.BackColor = System.Drawing.Color.White
		Me.iva1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.iva1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.iva1.Location = New System.Drawing.Point(488, 939)
		Me.iva1.Name = "iva1"
		Me.iva1.Size = New System.Drawing.Size(57, 20)
		Me.iva1.TabIndex = 348
		Me.iva1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'totaleimponibile1
		'
		Me.totaleimponibile1.BackColor = System.Drawing.Color.White
		Me.totaleimponibile1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.totaleimponibile1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.totaleimponibile1.Location = New System.Drawing.Point(351, 939)
		Me.totaleimponibile1.Name = "totaleimponibile1"
		Me.totaleimponibile1.Size = New System.Drawing.Size(134, 20)
		Me.totaleimponibile1.TabIndex = 347
		Me.totaleimponibile1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'codiva1
		'
		Me.codiva1.BackColor = System.Drawing.Color.White
		Me.codiva1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva1.Location = New System.Drawing.Point(755, 431)
		Me.codiva1.Name = "codiva1"
		Me.codiva1.Size = New System.Drawing.Size(32, 24)
		Me.codiva1.TabIndex = 346
		Me.codiva1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot1
		'
		Me.prezzot1.BackColor = System.Drawing.Color.White
		Me.prezzot1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot1.Location = New System.Drawing.Point(653, 431)
		Me.prezzot1.Name = "prezzot1"
		Me.prezzot1.Size = New System.Drawing.Size(102, 24)
		Me.prezzot1.TabIndex = 345
		Me.prezzot1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'prezzo1
		'
		Me.prezzo1.BackColor = System.Drawing.Color.White
		Me.prezzo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzo1.Location = New System.Drawing.Point(552, 431)
		Me.prezzo1.Name = "prezzo1"
		Me.prezzo1.Size = New System.Drawing.Size(101, 24)
		Me.prezzo1.TabIndex = 344
		Me.prezzo1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Quantita1
		'
		Me.Quantita1.BackColor = System.Drawing.Color.White
		Me.Quantita1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Quantita1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Quantita1.Location = New System.Drawing.Point(442, 431)
		Me.Quantita1.Name = "Quantita1"
		Me.Quantita1.Size = New System.Drawing.Size(109, 24)
		Me.Quantita1.TabIndex = 343
		Me.Quantita1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.White
		Me.Label4.Location = New System.Drawing.Point(514, 374)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(159, 13)
		Me.Label4.TabIndex = 338
		Me.Label4.Text = "Partita iva e codice fiscale"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.Color.White
		Me.Label6.Location = New System.Drawing.Point(405, 375)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(81, 12)
		Me.Label6.TabIndex = 337
		Me.Label6.Text = "Cod. cliente"
		Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'CodCliente
		'
		Me.CodCliente.BackColor = System.Drawing.Color.White
		Me.CodCliente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.CodCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.CodCliente.Location = New System.Drawing.Point(402, 371)
		Me.CodCliente.Name = "CodCliente"
		Me.CodCliente.Size = New System.Drawing.Size(112, 40)
		Me.CodCliente.TabIndex = 336
		Me.CodCliente.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'Partitaiva
		'
		Me.Partitaiva.BackColor = System.Drawing.Color.White
		Me.Partitaiva.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Partitaiva.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Partitaiva.Location = New System.Drawing.Point(513, 371)
		Me.Partitaiva.Name = "Partitaiva"
		Me.Partitaiva.Size = New System.Drawing.Size(274, 40)
		Me.Partitaiva.TabIndex = 335
		Me.Partitaiva.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.White
		Me.Label3.Location = New System.Drawing.Point(408, 204)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(50, 26)
		Me.Label3.TabIndex = 334
		Me.Label3.Text = "Cliente"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.White
		Me.Label2.Location = New System.Drawing.Point(268, 210)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(30, 13)
		Me.Label2.TabIndex = 333
		Me.Label2.Text = "Data"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.White
		Me.Label1.Location = New System.Drawing.Point(159, 211)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(18, 13)
		Me.Label1.TabIndex = 332
		Me.Label1.Text = "N."
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Fatturanumero
		'
		Me.Fatturanumero.BackColor = System.Drawing.Color.White
		Me.Fatturanumero.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Fatturanumero.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Fatturanumero.Location = New System.Drawing.Point(156, 207)
		Me.Fatturanumero.Name = "Fatturanumero"
		Me.Fatturanumero.Size = New System.Drawing.Size(112, 40)
		Me.Fatturanumero.TabIndex = 325
		Me.Fatturanumero.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'tipodocumento
		'
		Me.tipodocumento.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.tipodocumento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.tipodocumento.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tipodocumento.Location = New System.Drawing.Point(13, 207)
		Me.tipodocumento.Name = "tipodocumento"
		Me.tipodocumento.Size = New System.Drawing.Size(144, 40)
		Me.tipodocumento.TabIndex = 324
		Me.tipodocumento.Text = "Fattura"
		Me.tipodocumento.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'clientedenominazione
		'
		Me.clientedenominazione.BackColor = System.Drawing.Color.White
		Me.clientedenominazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.clientedenominazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.clientedenominazione.Location = New System.Drawing.Point(402, 207)
		Me.clientedenominazione.Name = "clientedenominazione"
		Me.clientedenominazione.Size = New System.Drawing.Size(385, 164)
		Me.clientedenominazione.TabIndex = 323
		Me.clientedenominazione.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Fatturadata
		'
		Me.Fatturadata.BackColor = System.Drawing.Color.White
		Me.Fatturadata.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Fatturadata.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Fatturadata.Location = New System.Drawing.Point(267, 207)
		Me.Fatturadata.Name = "Fatturadata"
		Me.Fatturadata.Size = New System.Drawing.Size(135, 40)
		Me.Fatturadata.TabIndex = 320
		Me.Fatturadata.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		'
		'PicLogo
		'
		Me.PicLogo.Location = New System.Drawing.Point(10, 6)
		Me.PicLogo.Name = "PicLogo"
		Me.PicLogo.Size = New System.Drawing.Size(777, 189)
		Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PicLogo.TabIndex = 331
		Me.PicLogo.TabStop = False
		'
		'Note
		'
		Me.Note.BackColor = System.Drawing.Color.White
		Me.Note.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Note.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Note.Location = New System.Drawing.Point(13, 248)
		Me.Note.Name = "Note"
		Me.Note.Size = New System.Drawing.Size(389, 163)
		Me.Note.TabIndex = 330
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
		'totaleimponibile
		'
		Me.totaleimponibile.BackColor = System.Drawing.Color.White
		Me.totaleimponibile.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.totaleimponibile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.totaleimponibile.Location = New System.Drawing.Point(653, 872)
		Me.totaleimponibile.Name = "totaleimponibile"
		Me.totaleimponibile.Size = New System.Drawing.Size(135, 39)
		Me.totaleimponibile.TabIndex = 329
		Me.totaleimponibile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'totalefattura
		'
		Me.totalefattura.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.totalefattura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.totalefattura.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.totalefattura.Location = New System.Drawing.Point(653, 939)
		Me.totalefattura.Name = "totalefattura"
		Me.totalefattura.Size = New System.Drawing.Size(135, 44)
		Me.totalefattura.TabIndex = 328
		Me.totalefattura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'descrizione1
		'
		Me.descrizione1.BackColor = System.Drawing.Color.White
		Me.descrizione1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.descrizione1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.descrizione1.Location = New System.Drawing.Point(13, 431)
		Me.descrizione1.Name = "descrizione1"
		Me.descrizione1.Size = New System.Drawing.Size(389, 24)
		Me.descrizione1.TabIndex = 327
		Me.descrizione1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Um1
		'
		Me.Um1.BackColor = System.Drawing.Color.White
		Me.Um1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Um1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Um1.Location = New System.Drawing.Point(402, 431)
		Me.Um1.Name = "Um1"
		Me.Um1.Size = New System.Drawing.Size(40, 24)
		Me.Um1.TabIndex = 326
		Me.Um1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'fraseriscossione
		'
		Me.fraseriscossione.BackColor = System.Drawing.Color.White
		Me.fraseriscossione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.fraseriscossione.Location = New System.Drawing.Point(271, 873)
		Me.fraseriscossione.Name = "fraseriscossione"
		Me.fraseriscossione.Size = New System.Drawing.Size(382, 39)
		Me.fraseriscossione.TabIndex = 350
		Me.fraseriscossione.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'coordinate
		'
		Me.coordinate.BackColor = System.Drawing.Color.White
		Me.coordinate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.coordinate.Location = New System.Drawing.Point(271, 985)
		Me.coordinate.Name = "coordinate"
		Me.coordinate.Size = New System.Drawing.Size(516, 41)
		Me.coordinate.TabIndex = 351
		Me.coordinate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'codiva2
		'
		Me.codiva2.BackColor = System.Drawing.Color.White
		Me.codiva2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva2.Location = New System.Drawing.Point(755, 455)
		Me.codiva2.Name = "codiva2"
		Me.codiva2.Size = New System.Drawing.Size(32, 24)
		Me.codiva2.TabIndex = 357
		Me.codiva2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot2
		'
		Me.prezzot2.BackColor = System.Drawing.Color.White
		Me.prezzot2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot2.Location = New System.Drawing.Point(653, 455)
		Me.prezzot2.Name = "prezzot2"
		Me.prezzot2.Size = New System.Drawing.Size(102, 24)
		Me.prezzot2.TabIndex = 356
		Me.prezzot2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'prezzo2
		'
		Me.prezzo2.BackColor = System.Drawing.Color.White
		Me.prezzo2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzo2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzo2.Location = New System.Drawing.Point(552, 455)
		Me.prezzo2.Name = "prezzo2"
		Me.prezzo2.Size = New System.Drawing.Size(101, 24)
		Me.prezzo2.TabIndex = 355
		Me.prezzo2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Quantita2
		'
		Me.Quantita2.BackColor = System.Drawing.Color.White
		Me.Quantita2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Quantita2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Quantita2.Location = New System.Drawing.Point(442, 455)
		Me.Quantita2.Name = "Quantita2"
		Me.Quantita2.Size = New System.Drawing.Size(109, 24)
		Me.Quantita2.TabIndex = 354
		Me.Quantita2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Descrizione2
		'
		Me.Descrizione2.BackColor = System.Drawing.Color.White
		Me.Descrizione2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Descrizione2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Descrizione2.Location = New System.Drawing.Point(13, 455)
		Me.Descrizione2.Name = "Descrizione2"
		Me.Descrizione2.Size = New System.Drawing.Size(389, 24)
		Me.Descrizione2.TabIndex = 353
		Me.Descrizione2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'um2
		'
		Me.um2.BackColor = System.Drawing.Color.White
		Me.um2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.um2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.um2.Location = New System.Drawing.Point(402, 455)
		Me.um2.Name = "um2"
		Me.um2.Size = New System.Drawing.Size(40, 24)
		Me.um2.TabIndex = 352
		Me.um2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'codiva3
		'
		Me.codiva3.BackColor = System.Drawing.Color.White
		Me.codiva3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva3.Location = New System.Drawing.Point(755, 479)
		Me.codiva3.Name = "codiva3"
		Me.codiva3.Size = New System.Drawing.Size(32, 24)
		Me.codiva3.TabIndex = 363
		Me.codiva3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot3
		'
		Me.prezzot3.BackColor = System.Drawing.Color.White
		Me.prezzot3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot3.Location = New System.Drawing.Point(653, 479)
		Me.prezzot3.Name = "prezzot3"
		Me.prezzot3.Size = New System.Drawing.Size(102, 24)
		Me.prezzot3.TabIndex = 362
		Me.prezzot3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'prezzo3
		'
		Me.prezzo3.BackColor = System.Drawing.Color.White
		Me.prezzo3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzo3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzo3.Location = New System.Drawing.Point(552, 479)
		Me.prezzo3.Name = "prezzo3"
		Me.prezzo3.Size = New System.Drawing.Size(101, 24)
		Me.prezzo3.TabIndex = 361
		Me.prezzo3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Quantita3
		'
		Me.Quantita3.BackColor = System.Drawing.Color.White
		Me.Quantita3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Quantita3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Quantita3.Location = New System.Drawing.Point(442, 479)
		Me.Quantita3.Name = "Quantita3"
		Me.Quantita3.Size = New System.Drawing.Size(109, 24)
		Me.Quantita3.TabIndex = 360
		Me.Quantita3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Descrizione3
		'
		Me.Descrizione3.BackColor = System.Drawing.Color.White
		Me.Descrizione3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Descrizione3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Descrizione3.Location = New System.Drawing.Point(13, 479)
		Me.Descrizione3.Name = "Descrizione3"
		Me.Descrizione3.Size = New System.Drawing.Size(389, 24)
		Me.Descrizione3.TabIndex = 359
		Me.Descrizione3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'um3
		'
		Me.um3.BackColor = System.Drawing.Color.White
		Me.um3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.um3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.um3.Location = New System.Drawing.Point(402, 479)
		Me.um3.Name = "um3"
		Me.um3.Size = New System.Drawing.Size(40, 24)
		Me.um3.TabIndex = 358
		Me.um3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'codiva4
		'
		Me.codiva4.BackColor = System.Drawing.Color.White
		Me.codiva4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva4.Location = New System.Drawing.Point(755, 503)
		Me.codiva4.Name = "codiva4"
		Me.codiva4.Size = New System.Drawing.Size(32, 24)
		Me.codiva4.TabIndex = 369
		Me.codiva4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot4
		'
		Me.prezzot4.BackColor = System.Drawing.Color.White
		Me.prezzot4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot4.Location = New System.Drawing.Point(653, 503)
		Me.prezzot4.Name = "prezzot4"
		Me.prezzot4.Size = New System.Drawing.Size(102, 24)
		Me.prezzot4.TabIndex = 368
		Me.prezzot4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'prezzo4
		'
		Me.prezzo4.BackColor = System.Drawing.Color.White
		Me.prezzo4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzo4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzo4.Location = New System.Drawing.Point(552, 503)
		Me.prezzo4.Name = "prezzo4"
		Me.prezzo4.Size = New System.Drawing.Size(101, 24)
		Me.prezzo4.TabIndex = 367
		Me.prezzo4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Quantita4
		'
		Me.Quantita4.BackColor = System.Drawing.Color.White
		Me.Quantita4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Quantita4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Quantita4.Location = New System.Drawing.Point(442, 503)
		Me.Quantita4.Name = "Quantita4"
		Me.Quantita4.Size = New System.Drawing.Size(109, 24)
		Me.Quantita4.TabIndex = 366
		Me.Quantita4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Descrizione4
		'
		Me.Descrizione4.BackColor = System.Drawing.Color.White
		Me.Descrizione4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Descrizione4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Descrizione4.Location = New System.Drawing.Point(13, 503)
		Me.Descrizione4.Name = "Descrizione4"
		Me.Descrizione4.Size = New System.Drawing.Size(389, 24)
		Me.Descrizione4.TabIndex = 365
		Me.Descrizione4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'um4
		'
		Me.um4.BackColor = System.Drawing.Color.White
		Me.um4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.um4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.um4.Location = New System.Drawing.Point(402, 503)
		Me.um4.Name = "um4"
		Me.um4.Size = New System.Drawing.Size(40, 24)
		Me.um4.TabIndex = 364
		Me.um4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'codiva5
		'
		Me.codiva5.BackColor = System.Drawing.Color.White
		Me.codiva5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva5.Location = New System.Drawing.Point(755, 527)
		Me.codiva5.Name = "codiva5"
		Me.codiva5.Size = New System.Drawing.Size(32, 24)
		Me.codiva5.TabIndex = 375
		Me.codiva5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot5
		'
		Me.prezzot5.BackColor = System.Drawing.Color.White
		Me.prezzot5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot5.Location = New System.Drawing.Point(653, 527)
		Me.prezzot5.Name = "prezzot5"
		Me.prezzot5.Size = New System.Drawing.Size(102, 24)
		Me.prezzot5.TabIndex = 374
		Me.prezzot5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'prezzo5
		'
		Me.prezzo5.BackColor = System.Drawing.Color.White
		Me.prezzo5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzo5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzo5.Location = New System.Drawing.Point(552, 527)
		Me.prezzo5.Name = "prezzo5"
		Me.prezzo5.Size = New System.Drawing.Size(101, 24)
		Me.prezzo5.TabIndex = 373
		Me.prezzo5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Quantita5
		'
		Me.Quantita5.BackColor = System.Drawing.Color.White
		Me.Quantita5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Quantita5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Quantita5.Location = New System.Drawing.Point(442, 527)
		Me.Quantita5.Name = "Quantita5"
		Me.Quantita5.Size = New System.Drawing.Size(109, 24)
		Me.Quantita5.TabIndex = 372
		Me.Quantita5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Descrizione5
		'
		Me.Descrizione5.BackColor = System.Drawing.Color.White
		Me.Descrizione5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Descrizione5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Descrizione5.Location = New System.Drawing.Point(13, 527)
		Me.Descrizione5.Name = "Descrizione5"
		Me.Descrizione5.Size = New System.Drawing.Size(389, 24)
		Me.Descrizione5.TabIndex = 371
		Me.Descrizione5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'um5
		'
		Me.um5.BackColor = System.Drawing.Color.White
		Me.um5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.um5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.um5.Location = New System.Drawing.Point(402, 527)
		Me.um5.Name = "um5"
		Me.um5.Size = New System.Drawing.Size(40, 24)
		Me.um5.TabIndex = 370
		Me.um5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'codiva6
		'
		Me.codiva6.BackColor = System.Drawing.Color.White
		Me.codiva6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva6.Location = New System.Drawing.Point(755, 551)
		Me.codiva6.Name = "codiva6"
		Me.codiva6.Size = New System.Drawing.Size(32, 24)
		Me.codiva6.TabIndex = 381
		Me.codiva6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot6
		'
		Me.prezzot6.BackColor = System.Drawing.Color.White
		Me.prezzot6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot6.Location = New System.Drawing.Point(653, 551)
		Me.prezzot6.Name = "prezzot6"
		Me.prezzot6.Size = New System.Drawing.Size(102, 24)
		Me.prezzot6.TabIndex = 380
		Me.prezzot6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'prezzo6
		'
		Me.prezzo6.BackColor = System.Drawing.Color.White
		Me.prezzo6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzo6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzo6.Location = New System.Drawing.Point(552, 551)
		Me.prezzo6.Name = "prezzo6"
		Me.prezzo6.Size = New System.Drawing.Size(101, 24)
		Me.prezzo6.TabIndex = 379
		Me.prezzo6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Quantita6
		'
		Me.Quantita6.BackColor = System.Drawing.Color.White
		Me.Quantita6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Quantita6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Quantita6.Location = New System.Drawing.Point(442, 551)
		Me.Quantita6.Name = "Quantita6"
		Me.Quantita6.Size = New System.Drawing.Size(109, 24)
		Me.Quantita6.TabIndex = 378
		Me.Quantita6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Descrizione6
		'
		Me.Descrizione6.BackColor = System.Drawing.Color.White
		Me.Descrizione6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Descrizione6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Descrizione6.Location = New System.Drawing.Point(13, 551)
		Me.Descrizione6.Name = "Descrizione6"
		Me.Descrizione6.Size = New System.Drawing.Size(389, 24)
		Me.Descrizione6.TabIndex = 377
		Me.Descrizione6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'um6
		'
		Me.um6.BackColor = System.Drawing.Color.White
		Me.um6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.um6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.um6.Location = New System.Drawing.Point(402, 551)
		Me.um6.Name = "um6"
		Me.um6.Size = New System.Drawing.Size(40, 24)
		Me.um6.TabIndex = 376
		Me.um6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'codiva7
		'
		Me.codiva7.BackColor = System.Drawing.Color.White
		Me.codiva7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva7.Location = New System.Drawing.Point(755, 575)
		Me.codiva7.Name = "codiva7"
		Me.codiva7.Size = New System.Drawing.Size(32, 24)
		Me.codiva7.TabIndex = 387
		Me.codiva7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot7
		'
		Me.prezzot7.BackColor = System.Drawing.Color.White
		Me.prezzot7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot7.Location = New System.Drawing.Point(653, 575)
		Me.prezzot7.Name = "prezzot7"
		Me.prezzot7.Size = New System.Drawing.Size(102, 24)
		Me.prezzot7.TabIndex = 386
		Me.prezzot7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'prezzo7
		'
		Me.prezzo7.BackColor = System.Drawing.Color.White
		Me.prezzo7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzo7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzo7.Location = New System.Drawing.Point(552, 575)
		Me.prezzo7.Name = "prezzo7"
		Me.prezzo7.Size = New System.Drawing.Size(101, 24)
		Me.prezzo7.TabIndex = 385
		Me.prezzo7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Quantita7
		'
		Me.Quantita7.BackColor = System.Drawing.Color.White
		Me.Quantita7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Quantita7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Quantita7.Location = New System.Drawing.Point(442, 575)
		Me.Quantita7.Name = "Quantita7"
		Me.Quantita7.Size = New System.Drawing.Size(109, 24)
		Me.Quantita7.TabIndex = 384
		Me.Quantita7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Descrizione7
		'
		Me.Descrizione7.BackColor = System.Drawing.Color.White
		Me.Descrizione7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Descrizione7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Descrizione7.Location = New System.Drawing.Point(13, 575)
		Me.Descrizione7.Name = "Descrizione7"
		Me.Descrizione7.Size = New System.Drawing.Size(389, 24)
		Me.Descrizione7.TabIndex = 383
		Me.Descrizione7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'um7
		'
		Me.um7.BackColor = System.Drawing.Color.White
		Me.um7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.um7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.um7.Location = New System.Drawing.Point(402, 575)
		Me.um7.Name = "um7"
		Me.um7.Size = New System.Drawing.Size(40, 24)
		Me.um7.TabIndex = 382
		Me.um7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.Color.White
		Me.Label10.Location = New System.Drawing.Point(650, 872)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(128, 10)
		Me.Label10.TabIndex = 388
		Me.Label10.Text = "Totale imponibile"
		Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.Color.White
		Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label11.Location = New System.Drawing.Point(12, 872)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(250, 20)
		Me.Label11.TabIndex = 389
		Me.Label11.Text = "Vs. carico bombole non cauzionate"
		Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.Color.White
		Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label12.Location = New System.Drawing.Point(13, 892)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(58, 57)
		Me.Label12.TabIndex = 390
		Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.Color.White
		Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label13.Location = New System.Drawing.Point(77, 892)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(58, 57)
		Me.Label13.TabIndex = 391
		Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label16
		'
		Me.Label16.BackColor = System.Drawing.Color.White
		Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label16.Location = New System.Drawing.Point(141, 892)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(58, 57)
		Me.Label16.TabIndex = 392
		Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label17
		'
		Me.Label17.BackColor = System.Drawing.Color.White
		Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label17.Location = New System.Drawing.Point(205, 892)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(58, 57)
		Me.Label17.TabIndex = 393
		Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label18
		'
		Me.Label18.BackColor = System.Drawing.Color.White
		Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label18.Location = New System.Drawing.Point(205, 969)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(58, 57)
		Me.Label18.TabIndex = 398
		Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label19
		'
		Me.Label19.BackColor = System.Drawing.Color.White
		Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label19.Location = New System.Drawing.Point(141, 969)
		Me.Label19.Name = "Label19"
		Me.Label19.Size = New System.Drawing.Size(58, 57)
		Me.Label19.TabIndex = 397
		Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label20
		'
		Me.Label20.BackColor = System.Drawing.Color.White
		Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label20.Location = New System.Drawing.Point(77, 969)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(58, 57)
		Me.Label20.TabIndex = 396
		Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label21
		'
		Me.Label21.BackColor = System.Drawing.Color.White
		Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label21.Location = New System.Drawing.Point(13, 969)
		Me.Label21.Name = "Label21"
		Me.Label21.Size = New System.Drawing.Size(58, 57)
		Me.Label21.TabIndex = 395
		Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label22
		'
		Me.Label22.BackColor = System.Drawing.Color.White
		Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label22.Location = New System.Drawing.Point(13, 949)
		Me.Label22.Name = "Label22"
		Me.Label22.Size = New System.Drawing.Size(250, 20)
		Me.Label22.TabIndex = 394
		Me.Label22.Text = "Vs. carico bombole cauzionate"
		Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label24
		'
		Me.Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label24.Location = New System.Drawing.Point(552, 919)
		Me.Label24.Name = "Label24"
		Me.Label24.Size = New System.Drawing.Size(96, 20)
		Me.Label24.TabIndex = 401
		Me.Label24.Text = "imposta"
		Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label25
		'
		Me.Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label25.Location = New System.Drawing.Point(489, 919)
		Me.Label25.Name = "Label25"
		Me.Label25.Size = New System.Drawing.Size(57, 20)
		Me.Label25.TabIndex = 400
		Me.Label25.Text = "Iva %"
		Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label26
		'
		Me.Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label26.Location = New System.Drawing.Point(352, 919)
		Me.Label26.Name = "Label26"
		Me.Label26.Size = New System.Drawing.Size(134, 20)
		Me.Label26.TabIndex = 399
		Me.Label26.Text = "Imponibile"
		Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'imposta2
		'
		Me.imposta2.BackColor = System.Drawing.Color.White
		Me.imposta2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.imposta2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.imposta2.Location = New System.Drawing.Point(552, 963)
		Me.imposta2.Name = "imposta2"
		Me.imposta2.Size = New System.Drawing.Size(96, 20)
		Me.imposta2.TabIndex = 405
		Me.imposta2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Iva2
		'
		Me.Iva2.BackColor = System.Drawing.Color.White
		Me.Iva2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Iva2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Iva2.Location = New System.Drawing.Point(489, 963)
		Me.Iva2.Name = "Iva2"
		Me.Iva2.Size = New System.Drawing.Size(57, 20)
		Me.Iva2.TabIndex = 404
		Me.Iva2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'totaleimponibile2
		'
		Me.totaleimponibile2.BackColor = System.Drawing.Color.White
		Me.totaleimponibile2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.totaleimponibile2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.totaleimponibile2.Location = New System.Drawing.Point(352, 963)
		Me.totaleimponibile2.Name = "totaleimponibile2"
		Me.totaleimponibile2.Size = New System.Drawing.Size(134, 20)
		Me.totaleimponibile2.TabIndex = 403
		Me.totaleimponibile2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label30
		'
		Me.Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label30.Location = New System.Drawing.Point(653, 919)
		Me.Label30.Name = "Label30"
		Me.Label30.Size = New System.Drawing.Size(135, 20)
		Me.Label30.TabIndex = 406
		Me.Label30.Text = "Totale fattura"
		Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label23
		'
		Me.Label23.BackColor = System.Drawing.Color.White
		Me.Label23.Location = New System.Drawing.Point(269, 876)
		Me.Label23.Name = "Label23"
		Me.Label23.Size = New System.Drawing.Size(128, 10)
		Me.Label23.TabIndex = 407
		Me.Label23.Text = "Annotazioni"
		Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label31
		'
		Me.Label31.BackColor = System.Drawing.Color.White
		Me.Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label31.Location = New System.Drawing.Point(271, 912)
		Me.Label31.Name = "Label31"
		Me.Label31.Size = New System.Drawing.Size(75, 71)
		Me.Label31.TabIndex = 408
		Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label27
		'
		Me.Label27.BackColor = System.Drawing.Color.White
		Me.Label27.Location = New System.Drawing.Point(27, 899)
		Me.Label27.Name = "Label27"
		Me.Label27.Size = New System.Drawing.Size(46, 10)
		Me.Label27.TabIndex = 409
		Me.Label27.Text = "Kg. 10"
		Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label28
		'
		Me.Label28.BackColor = System.Drawing.Color.White
		Me.Label28.Location = New System.Drawing.Point(85, 901)
		Me.Label28.Name = "Label28"
		Me.Label28.Size = New System.Drawing.Size(46, 10)
		Me.Label28.TabIndex = 410
		Me.Label28.Text = "Kg. 15"
		Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label29
		'
		Me.Label29.BackColor = System.Drawing.Color.White
		Me.Label29.Location = New System.Drawing.Point(152, 894)
		Me.Label29.Name = "Label29"
		Me.Label29.Size = New System.Drawing.Size(46, 25)
		Me.Label29.TabIndex = 411
		Me.Label29.Text = "Kg. 25"
		Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label32
		'
		Me.Label32.BackColor = System.Drawing.Color.White
		Me.Label32.Location = New System.Drawing.Point(215, 901)
		Me.Label32.Name = "Label32"
		Me.Label32.Size = New System.Drawing.Size(46, 10)
		Me.Label32.TabIndex = 412
		Me.Label32.Text = "Kg. 15"
		Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'piepagina
		'
		Me.piepagina.BackColor = System.Drawing.Color.White
		Me.piepagina.Location = New System.Drawing.Point(13, 1037)
		Me.piepagina.Name = "piepagina"
		Me.piepagina.Size = New System.Drawing.Size(774, 65)
		Me.piepagina.TabIndex = 413
		Me.piepagina.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'codiva8
		'
		Me.codiva8.BackColor = System.Drawing.Color.White
		Me.codiva8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva8.Location = New System.Drawing.Point(755, 599)
		Me.codiva8.Name = "codiva8"
		Me.codiva8.Size = New System.Drawing.Size(32, 24)
		Me.codiva8.TabIndex = 419
		Me.codiva8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot8
		'
		Me.prezzot8.BackColor = System.Drawing.Color.White
		Me.prezzot8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot8.Location = New System.Drawing.Point(653, 599)
		Me.prezzot8.Name = "prezzot8"
		Me.prezzot8.Size = New System.Drawing.Size(102, 24)
		Me.prezzot8.TabIndex = 418
		Me.prezzot8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'pre
		'
		Me.pre.BackColor = System.Drawing.Color.White
		Me.pre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.pre.Location = New System.Drawing.Point(552, 599)
		Me.pre.Name = "pre"
		Me.pre.Size = New System.Drawing.Size(101, 24)
		Me.pre.TabIndex = 417
		Me.pre.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'quantita8
		'
		Me.quantita8.BackColor = System.Drawing.Color.White
		Me.quantita8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.quantita8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.quantita8.Location = New System.Drawing.Point(442, 599)
		Me.quantita8.Name = "quantita8"
		Me.quantita8.Size = New System.Drawing.Size(109, 24)
		Me.quantita8.TabIndex = 416
		Me.quantita8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'descrizione8
		'
		Me.descrizione8.BackColor = System.Drawing.Color.White
		Me.descrizione8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.descrizione8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.descrizione8.Location = New System.Drawing.Point(13, 599)
		Me.descrizione8.Name = "descrizione8"
		Me.descrizione8.Size = New System.Drawing.Size(389, 24)
		Me.descrizione8.TabIndex = 415
		Me.descrizione8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'um8
		'
		Me.um8.BackColor = System.Drawing.Color.White
		Me.um8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.um8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.um8.Location = New System.Drawing.Point(402, 599)
		Me.um8.Name = "um8"
		Me.um8.Size = New System.Drawing.Size(40, 24)
		Me.um8.TabIndex = 414
		Me.um8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'codiva9
		'
		Me.codiva9.BackColor = System.Drawing.Color.White
		Me.codiva9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva9.Location = New System.Drawing.Point(755, 623)
		Me.codiva9.Name = "codiva9"
		Me.codiva9.Size = New System.Drawing.Size(32, 24)
		Me.codiva9.TabIndex = 425
		Me.codiva9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot9
		'
		Me.prezzot9.BackColor = System.Drawing.Color.White
		Me.prezzot9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot9.Location = New System.Drawing.Point(653, 623)
		Me.prezzot9.Name = "prezzot9"
		Me.prezzot9.Size = New System.Drawing.Size(102, 24)
		Me.prezzot9.TabIndex = 424
		Me.prezzot9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'prezzo9
		'
		Me.prezzo9.BackColor = System.Drawing.Color.White
		Me.prezzo9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzo9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzo9.Location = New System.Drawing.Point(552, 623)
		Me.prezzo9.Name = "prezzo9"
		Me.prezzo9.Size = New System.Drawing.Size(101, 24)
		Me.prezzo9.TabIndex = 423
		Me.prezzo9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'quantita9
		'
		Me.quantita9.BackColor = System.Drawing.Color.White
		Me.quantita9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.quantita9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.quantita9.Location = New System.Drawing.Point(442, 623)
		Me.quantita9.Name = "quantita9"
		Me.quantita9.Size = New System.Drawing.Size(109, 24)
		Me.quantita9.TabIndex = 422
		Me.quantita9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'descrizione9
		'
		Me.descrizione9.BackColor = System.Drawing.Color.White
		Me.descrizione9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.descrizione9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.descrizione9.Location = New System.Drawing.Point(13, 623)
		Me.descrizione9.Name = "descrizione9"
		Me.descrizione9.Size = New System.Drawing.Size(389, 24)
		Me.descrizione9.TabIndex = 421
		Me.descrizione9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'u
		'
		Me.u.BackColor = System.Drawing.Color.White
		Me.u.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.u.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.u.Location = New System.Drawing.Point(402, 623)
		Me.u.Name = "u"
		Me.u.Size = New System.Drawing.Size(40, 24)
		Me.u.TabIndex = 420
		Me.u.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'codiva10
		'
		Me.codiva10.BackColor = System.Drawing.Color.White
		Me.codiva10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva10.Location = New System.Drawing.Point(755, 647)
		Me.codiva10.Name = "codiva10"
		Me.codiva10.Size = New System.Drawing.Size(32, 24)
		Me.codiva10.TabIndex = 431
		Me.codiva10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot10
		'
		Me.prezzot10.BackColor = System.Drawing.Color.White
		Me.prezzot10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot10.Location = New System.Drawing.Point(653, 647)
		Me.prezzot10.Name = "prezzot10"
		Me.prezzot10.Size = New System.Drawing.Size(102, 24)
		Me.prezzot10.TabIndex = 430
		Me.prezzot10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'prezzo10
		'
		Me.prezzo10.BackColor = System.Drawing.Color.White
		Me.prezzo10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzo10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzo10.Location = New System.Drawing.Point(552, 647)
		Me.prezzo10.Name = "prezzo10"
		Me.prezzo10.Size = New System.Drawing.Size(101, 24)
		Me.prezzo10.TabIndex = 429
		Me.prezzo10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'quantita10
		'
		Me.quantita10.BackColor = System.Drawing.Color.White
		Me.quantita10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.quantita10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.quantita10.Location = New System.Drawing.Point(442, 647)
		Me.quantita10.Name = "quantita10"
		Me.quantita10.Size = New System.Drawing.Size(109, 24)
		Me.quantita10.TabIndex = 428
		Me.quantita10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'descrizione10
		'
		Me.descrizione10.BackColor = System.Drawing.Color.White
		Me.descrizione10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.descrizione10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.descrizione10.Location = New System.Drawing.Point(13, 647)
		Me.descrizione10.Name = "descrizione10"
		Me.descrizione10.Size = New System.Drawing.Size(389, 24)
		Me.descrizione10.TabIndex = 427
		Me.descrizione10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'um10
		'
		Me.um10.BackColor = System.Drawing.Color.White
		Me.um10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.um10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.um10.Location = New System.Drawing.Point(402, 647)
		Me.um10.Name = "um10"
		Me.um10.Size = New System.Drawing.Size(40, 24)
		Me.um10.TabIndex = 426
		Me.um10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'codiva11
		'
		Me.codiva11.BackColor = System.Drawing.Color.White
		Me.codiva11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva11.Location = New System.Drawing.Point(755, 671)
		Me.codiva11.Name = "codiva11"
		Me.codiva11.Size = New System.Drawing.Size(32, 24)
		Me.codiva11.TabIndex = 437
		Me.codiva11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot11
		'
		Me.prezzot11.BackColor = System.Drawing.Color.White
		Me.prezzot11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot11.Location = New System.Drawing.Point(653, 671)
		Me.prezzot11.Name = "prezzot11"
		Me.prezzot11.Size = New System.Drawing.Size(102, 24)
		Me.prezzot11.TabIndex = 436
		Me.prezzot11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'prezzo11
		'
		Me.prezzo11.BackColor = System.Drawing.Color.White
		Me.prezzo11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzo11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzo11.Location = New System.Drawing.Point(552, 671)
		Me.prezzo11.Name = "prezzo11"
		Me.prezzo11.Size = New System.Drawing.Size(101, 24)
		Me.prezzo11.TabIndex = 435
		Me.prezzo11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label54
		'
		Me.Label54.BackColor = System.Drawing.Color.White
		Me.Label54.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label54.Location = New System.Drawing.Point(442, 671)
		Me.Label54.Name = "Label54"
		Me.Label54.Size = New System.Drawing.Size(109, 24)
		Me.Label54.TabIndex = 434
		Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'descrizione11
		'
		Me.descrizione11.BackColor = System.Drawing.Color.White
		Me.descrizione11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.descrizione11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.descrizione11.Location = New System.Drawing.Point(13, 671)
		Me.descrizione11.Name = "descrizione11"
		Me.descrizione11.Size = New System.Drawing.Size(389, 24)
		Me.descrizione11.TabIndex = 433
		Me.descrizione11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'um11
		'
		Me.um11.BackColor = System.Drawing.Color.White
		Me.um11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.um11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.um11.Location = New System.Drawing.Point(402, 671)
		Me.um11.Name = "um11"
		Me.um11.Size = New System.Drawing.Size(40, 24)
		Me.um11.TabIndex = 432
		Me.um11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'codiva12
		'
		Me.codiva12.BackColor = System.Drawing.Color.White
		Me.codiva12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva12.Location = New System.Drawing.Point(755, 695)
		Me.codiva12.Name = "codiva12"
		Me.codiva12.Size = New System.Drawing.Size(32, 24)
		Me.codiva12.TabIndex = 443
		Me.codiva12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot12
		'
		Me.prezzot12.BackColor = System.Drawing.Color.White
		Me.prezzot12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot12.Location = New System.Drawing.Point(653, 695)
		Me.prezzot12.Name = "prezzot12"
		Me.prezzot12.Size = New System.Drawing.Size(102, 24)
		Me.prezzot12.TabIndex = 442
		Me.prezzot12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'prezzo12
		'
		Me.prezzo12.BackColor = System.Drawing.Color.White
		Me.prezzo12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzo12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzo12.Location = New System.Drawing.Point(552, 695)
		Me.prezzo12.Name = "prezzo12"
		Me.prezzo12.Size = New System.Drawing.Size(101, 24)
		Me.prezzo12.TabIndex = 441
		Me.prezzo12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label60
		'
		Me.Label60.BackColor = System.Drawing.Color.White
		Me.Label60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label60.Location = New System.Drawing.Point(442, 695)
		Me.Label60.Name = "Label60"
		Me.Label60.Size = New System.Drawing.Size(109, 24)
		Me.Label60.TabIndex = 440
		Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'descrizione12
		'
		Me.descrizione12.BackColor = System.Drawing.Color.White
		Me.descrizione12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.descrizione12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.descrizione12.Location = New System.Drawing.Point(13, 695)
		Me.descrizione12.Name = "descrizione12"
		Me.descrizione12.Size = New System.Drawing.Size(389, 24)
		Me.descrizione12.TabIndex = 439
		Me.descrizione12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'um12
		'
		Me.um12.BackColor = System.Drawing.Color.White
		Me.um12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.um12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.um12.Location = New System.Drawing.Point(402, 695)
		Me.um12.Name = "um12"
		Me.um12.Size = New System.Drawing.Size(40, 24)
		Me.um12.TabIndex = 438
		Me.um12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'codiva13
		'
		Me.codiva13.BackColor = System.Drawing.Color.White
		Me.codiva13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva13.Location = New System.Drawing.Point(755, 719)
		Me.codiva13.Name = "codiva13"
		Me.codiva13.Size = New System.Drawing.Size(32, 24)
		Me.codiva13.TabIndex = 449
		Me.codiva13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot13
		'
		Me.prezzot13.BackColor = System.Drawing.Color.White
		Me.prezzot13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot13.Location = New System.Drawing.Point(653, 719)
		Me.prezzot13.Name = "prezzot13"
		Me.prezzot13.Size = New System.Drawing.Size(102, 24)
		Me.prezzot13.TabIndex = 448
		Me.prezzot13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'prezzo13
		'
		Me.prezzo13.BackColor = System.Drawing.Color.White
		Me.prezzo13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzo13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzo13.Location = New System.Drawing.Point(552, 719)
		Me.prezzo13.Name = "prezzo13"
		Me.prezzo13.Size = New System.Drawing.Size(101, 24)
		Me.prezzo13.TabIndex = 447
		Me.prezzo13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label66
		'
		Me.Label66.BackColor = System.Drawing.Color.White
		Me.Label66.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label66.Location = New System.Drawing.Point(442, 719)
		Me.Label66.Name = "Label66"
		Me.Label66.Size = New System.Drawing.Size(109, 24)
		Me.Label66.TabIndex = 446
		Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'descrizione13
		'
		Me.descrizione13.BackColor = System.Drawing.Color.White
		Me.descrizione13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.descrizione13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.descrizione13.Location = New System.Drawing.Point(13, 719)
		Me.descrizione13.Name = "descrizione13"
		Me.descrizione13.Size = New System.Drawing.Size(389, 24)
		Me.descrizione13.TabIndex = 445
		Me.descrizione13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'um13
		'
		Me.um13.BackColor = System.Drawing.Color.White
		Me.um13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.um13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.um13.Location = New System.Drawing.Point(402, 719)
		Me.um13.Name = "um13"
		Me.um13.Size = New System.Drawing.Size(40, 24)
		Me.um13.TabIndex = 444
		Me.um13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'codiva14
		'
		Me.codiva14.BackColor = System.Drawing.Color.White
		Me.codiva14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva14.Location = New System.Drawing.Point(755, 743)
		Me.codiva14.Name = "codiva14"
		Me.codiva14.Size = New System.Drawing.Size(32, 24)
		Me.codiva14.TabIndex = 455
		Me.codiva14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot14
		'
		Me.prezzot14.BackColor = System.Drawing.Color.White
		Me.prezzot14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot14.Location = New System.Drawing.Point(653, 743)
		Me.prezzot14.Name = "prezzot14"
		Me.prezzot14.Size = New System.Drawing.Size(102, 24)
		Me.prezzot14.TabIndex = 454
		Me.prezzot14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'prezzo14
		'
		Me.prezzo14.BackColor = System.Drawing.Color.White
		Me.prezzo14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzo14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzo14.Location = New System.Drawing.Point(552, 743)
		Me.prezzo14.Name = "prezzo14"
		Me.prezzo14.Size = New System.Drawing.Size(101, 24)
		Me.prezzo14.TabIndex = 453
		Me.prezzo14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label72
		'
		Me.Label72.BackColor = System.Drawing.Color.White
		Me.Label72.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label72.Location = New System.Drawing.Point(442, 743)
		Me.Label72.Name = "Label72"
		Me.Label72.Size = New System.Drawing.Size(109, 24)
		Me.Label72.TabIndex = 452
		Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'descrizione14
		'
		Me.descrizione14.BackColor = System.Drawing.Color.White
		Me.descrizione14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.descrizione14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.descrizione14.Location = New System.Drawing.Point(13, 743)
		Me.descrizione14.Name = "descrizione14"
		Me.descrizione14.Size = New System.Drawing.Size(389, 24)
		Me.descrizione14.TabIndex = 451
		Me.descrizione14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'um14
		'
		Me.um14.BackColor = System.Drawing.Color.White
		Me.um14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.um14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.um14.Location = New System.Drawing.Point(402, 743)
		Me.um14.Name = "um14"
		Me.um14.Size = New System.Drawing.Size(40, 24)
		Me.um14.TabIndex = 450
		Me.um14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'codiva15
		'
		Me.codiva15.BackColor = System.Drawing.Color.White
		Me.codiva15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.codiva15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.codiva15.Location = New System.Drawing.Point(755, 767)
		Me.codiva15.Name = "codiva15"
		Me.codiva15.Size = New System.Drawing.Size(32, 24)
		Me.codiva15.TabIndex = 461
		Me.codiva15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'prezzot15
		'
		Me.prezzot15.BackColor = System.Drawing.Color.White
		Me.prezzot15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzot15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzot15.Location = New System.Drawing.Point(653, 767)
		Me.prezzot15.Name = "prezzot15"
		Me.prezzot15.Size = New System.Drawing.Size(102, 24)
		Me.prezzot15.TabIndex = 460
		Me.prezzot15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'prezzo15
		'
		Me.prezzo15.BackColor = System.Drawing.Color.White
		Me.prezzo15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.prezzo15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.prezzo15.Location = New System.Drawing.Point(552, 767)
		Me.prezzo15.Name = "prezzo15"
		Me.prezzo15.Size = New System.Drawing.Size(101, 24)
		Me.prezzo15.TabIndex = 459
		Me.prezzo15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label78
		'
		Me.Label78.BackColor = System.Drawing.Color.White
		Me.Label78.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label78.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label78.Location = New System.Drawing.Point(442, 767)
		Me.Label78.Name = "Label78"
		Me.Label78.Size = New System.Drawing.Size(109, 24)
		Me.Label78.TabIndex = 458
		Me.Label78.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'descrizione15
		'
		Me.descrizione15.BackColor = System.Drawing.Color.White
		Me.descrizione15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.descrizione15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.descrizione15.Location = New System.Drawing.Point(13, 767)
		Me.descrizione15.Name = "descrizione15"
		Me.descrizione15.Size = New System.Drawing.Size(389, 24)
		Me.descrizione15.TabIndex = 457
		Me.descrizione15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'um15
		'
		Me.um15.BackColor = System.Drawing.Color.White
		Me.um15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.um15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.um15.Location = New System.Drawing.Point(402, 767)
		Me.um15.Name = "um15"
		Me.um15.Size = New System.Drawing.Size(40, 24)
		Me.um15.TabIndex = 456
		Me.um15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label81
		'
		Me.Label81.BackColor = System.Drawing.Color.White
		Me.Label81.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label81.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label81.Location = New System.Drawing.Point(754, 791)
		Me.Label81.Name = "Label81"
		Me.Label81.Size = New System.Drawing.Size(32, 24)
		Me.Label81.TabIndex = 467
		Me.Label81.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label82
		'
		Me.Label82.BackColor = System.Drawing.Color.White
		Me.Label82.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label82.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label82.Location = New System.Drawing.Point(652, 791)
		Me.Label82.Name = "Label82"
		Me.Label82.Size = New System.Drawing.Size(102, 24)
		Me.Label82.TabIndex = 466
		Me.Label82.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label83
		'
		Me.Label83.BackColor = System.Drawing.Color.White
		Me.Label83.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label83.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label83.Location = New System.Drawing.Point(551, 791)
		Me.Label83.Name = "Label83"
		Me.Label83.Size = New System.Drawing.Size(101, 24)
		Me.Label83.TabIndex = 465
		Me.Label83.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label84
		'
		Me.Label84.BackColor = System.Drawing.Color.White
		Me.Label84.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label84.Location = New System.Drawing.Point(441, 791)
		Me.Label84.Name = "Label84"
		Me.Label84.Size = New System.Drawing.Size(109, 24)
		Me.Label84.TabIndex = 464
		Me.Label84.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label85
		'
		Me.Label85.BackColor = System.Drawing.Color.White
		Me.Label85.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label85.Location = New System.Drawing.Point(12, 791)
		Me.Label85.Name = "Label85"
		Me.Label85.Size = New System.Drawing.Size(389, 24)
		Me.Label85.TabIndex = 463
		Me.Label85.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label86
		'
		Me.Label86.BackColor = System.Drawing.Color.White
		Me.Label86.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label86.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label86.Location = New System.Drawing.Point(401, 791)
		Me.Label86.Name = "Label86"
		Me.Label86.Size = New System.Drawing.Size(40, 24)
		Me.Label86.TabIndex = 462
		Me.Label86.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label87
		'
		Me.Label87.BackColor = System.Drawing.Color.White
		Me.Label87.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label87.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label87.Location = New System.Drawing.Point(754, 815)
		Me.Label87.Name = "Label87"
		Me.Label87.Size = New System.Drawing.Size(32, 24)
		Me.Label87.TabIndex = 473
		Me.Label87.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label88
		'
		Me.Label88.BackColor = System.Drawing.Color.White
		Me.Label88.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label88.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label88.Location = New System.Drawing.Point(652, 815)
		Me.Label88.Name = "Label88"
		Me.Label88.Size = New System.Drawing.Size(102, 24)
		Me.Label88.TabIndex = 472
		Me.Label88.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label89
		'
		Me.Label89.BackColor = System.Drawing.Color.White
		Me.Label89.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label89.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label89.Location = New System.Drawing.Point(551, 815)
		Me.Label89.Name = "Label89"
		Me.Label89.Size = New System.Drawing.Size(101, 24)
		Me.Label89.TabIndex = 471
		Me.Label89.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label90
		'
		Me.Label90.BackColor = System.Drawing.Color.White
		Me.Label90.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label90.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label90.Location = New System.Drawing.Point(441, 815)
		Me.Label90.Name = "Label90"
		Me.Label90.Size = New System.Drawing.Size(109, 24)
		Me.Label90.TabIndex = 470
		Me.Label90.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label91
		'
		Me.Label91.BackColor = System.Drawing.Color.White
		Me.Label91.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label91.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label91.Location = New System.Drawing.Point(12, 815)
		Me.Label91.Name = "Label91"
		Me.Label91.Size = New System.Drawing.Size(389, 24)
		Me.Label91.TabIndex = 469
		Me.Label91.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label92
		'
		Me.Label92.BackColor = System.Drawing.Color.White
		Me.Label92.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label92.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label92.Location = New System.Drawing.Point(401, 815)
		Me.Label92.Name = "Label92"
		Me.Label92.Size = New System.Drawing.Size(40, 24)
		Me.Label92.TabIndex = 468
		Me.Label92.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label93
		'
		Me.Label93.BackColor = System.Drawing.Color.White
		Me.Label93.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label93.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label93.Location = New System.Drawing.Point(754, 839)
		Me.Label93.Name = "Label93"
		Me.Label93.Size = New System.Drawing.Size(32, 24)
		Me.Label93.TabIndex = 479
		Me.Label93.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label94
		'
		Me.Label94.BackColor = System.Drawing.Color.White
		Me.Label94.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label94.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label94.Location = New System.Drawing.Point(652, 839)
		Me.Label94.Name = "Label94"
		Me.Label94.Size = New System.Drawing.Size(102, 24)
		Me.Label94.TabIndex = 478
		Me.Label94.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label95
		'
		Me.Label95.BackColor = System.Drawing.Color.White
		Me.Label95.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label95.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label95.Location = New System.Drawing.Point(551, 839)
		Me.Label95.Name = "Label95"
		Me.Label95.Size = New System.Drawing.Size(101, 24)
		Me.Label95.TabIndex = 477
		Me.Label95.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label96
		'
		Me.Label96.BackColor = System.Drawing.Color.White
		Me.Label96.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label96.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label96.Location = New System.Drawing.Point(441, 839)
		Me.Label96.Name = "Label96"
		Me.Label96.Size = New System.Drawing.Size(109, 24)
		Me.Label96.TabIndex = 476
		Me.Label96.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Label97
		'
		Me.Label97.BackColor = System.Drawing.Color.White
		Me.Label97.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label97.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label97.Location = New System.Drawing.Point(12, 839)
		Me.Label97.Name = "Label97"
		Me.Label97.Size = New System.Drawing.Size(389, 24)
		Me.Label97.TabIndex = 475
		Me.Label97.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'Label98
		'
		Me.Label98.BackColor = System.Drawing.Color.White
		Me.Label98.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label98.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label98.Location = New System.Drawing.Point(401, 839)
		Me.Label98.Name = "Label98"
		Me.Label98.Size = New System.Drawing.Size(40, 24)
		Me.Label98.TabIndex = 474
		Me.Label98.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Griglia
		'
		Me.Griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.Griglia.Location = New System.Drawing.Point(517, 334)
		Me.Griglia.Name = "Griglia"
		Me.Griglia.Size = New System.Drawing.Size(156, 53)
		Me.Griglia.TabIndex = 480
		'
		'frmfatturamodulo
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.AutoScroll = True
		Me.ClientSize = New System.Drawing.Size(812, 742)
		Me.Controls.Add(Me.Griglia)
		Me.Controls.Add(Me.Label93)
		Me.Controls.Add(Me.Label94)
		Me.Controls.Add(Me.Label95)
		Me.Controls.Add(Me.Label96)
		Me.Controls.Add(Me.Label97)
		Me.Controls.Add(Me.Label98)
		Me.Controls.Add(Me.Label87)
		Me.Controls.Add(Me.Label88)
		Me.Controls.Add(Me.Label89)
		Me.Controls.Add(Me.Label90)
		Me.Controls.Add(Me.Label91)
		Me.Controls.Add(Me.Label92)
		Me.Controls.Add(Me.Label81)
		Me.Controls.Add(Me.Label82)
		Me.Controls.Add(Me.Label83)
		Me.Controls.Add(Me.Label84)
		Me.Controls.Add(Me.Label85)
		Me.Controls.Add(Me.Label86)
		Me.Controls.Add(Me.codiva15)
		Me.Controls.Add(Me.prezzot15)
		Me.Controls.Add(Me.prezzo15)
		Me.Controls.Add(Me.Label78)
		Me.Controls.Add(Me.descrizione15)
		Me.Controls.Add(Me.um15)
		Me.Controls.Add(Me.codiva14)
		Me.Controls.Add(Me.prezzot14)
		Me.Controls.Add(Me.prezzo14)
		Me.Controls.Add(Me.Label72)
		Me.Controls.Add(Me.descrizione14)
		Me.Controls.Add(Me.um14)
		Me.Controls.Add(Me.codiva13)
		Me.Controls.Add(Me.prezzot13)
		Me.Controls.Add(Me.prezzo13)
		Me.Controls.Add(Me.Label66)
		Me.Controls.Add(Me.descrizione13)
		Me.Controls.Add(Me.um13)
		Me.Controls.Add(Me.codiva12)
		Me.Controls.Add(Me.prezzot12)
		Me.Controls.Add(Me.prezzo12)
		Me.Controls.Add(Me.Label60)
		Me.Controls.Add(Me.descrizione12)
		Me.Controls.Add(Me.um12)
		Me.Controls.Add(Me.codiva11)
		Me.Controls.Add(Me.prezzot11)
		Me.Controls.Add(Me.prezzo11)
		Me.Controls.Add(Me.Label54)
		Me.Controls.Add(Me.descrizione11)
		Me.Controls.Add(Me.um11)
		Me.Controls.Add(Me.codiva10)
		Me.Controls.Add(Me.prezzot10)
		Me.Controls.Add(Me.prezzo10)
		Me.Controls.Add(Me.quantita10)
		Me.Controls.Add(Me.descrizione10)
		Me.Controls.Add(Me.um10)
		Me.Controls.Add(Me.codiva9)
		Me.Controls.Add(Me.prezzot9)
		Me.Controls.Add(Me.prezzo9)
		Me.Controls.Add(Me.quantita9)
		Me.Controls.Add(Me.descrizione9)
		Me.Controls.Add(Me.u)
		Me.Controls.Add(Me.codiva8)
		Me.Controls.Add(Me.prezzot8)
		Me.Controls.Add(Me.pre)
		Me.Controls.Add(Me.quantita8)
		Me.Controls.Add(Me.descrizione8)
		Me.Controls.Add(Me.um8)
		Me.Controls.Add(Me.piepagina)
		Me.Controls.Add(Me.Label32)
		Me.Controls.Add(Me.Label29)
		Me.Controls.Add(Me.Label28)
		Me.Controls.Add(Me.Label27)
		Me.Controls.Add(Me.Label31)
		Me.Controls.Add(Me.Label23)
		Me.Controls.Add(Me.Label30)
		Me.Controls.Add(Me.imposta2)
		Me.Controls.Add(Me.Iva2)
		Me.Controls.Add(Me.totaleimponibile2)
		Me.Controls.Add(Me.Label24)
		Me.Controls.Add(Me.Label25)
		Me.Controls.Add(Me.Label26)
		Me.Controls.Add(Me.Label18)
		Me.Controls.Add(Me.Label19)
		Me.Controls.Add(Me.Label20)
		Me.Controls.Add(Me.Label21)
		Me.Controls.Add(Me.Label22)
		Me.Controls.Add(Me.Label17)
		Me.Controls.Add(Me.Label16)
		Me.Controls.Add(Me.Label13)
		Me.Controls.Add(Me.Label12)
		Me.Controls.Add(Me.Label11)
		Me.Controls.Add(Me.Label10)
		Me.Controls.Add(Me.codiva7)
		Me.Controls.Add(Me.prezzot7)
		Me.Controls.Add(Me.prezzo7)
		Me.Controls.Add(Me.Quantita7)
		Me.Controls.Add(Me.Descrizione7)
		Me.Controls.Add(Me.um7)
		Me.Controls.Add(Me.codiva6)
		Me.Controls.Add(Me.prezzot6)
		Me.Controls.Add(Me.prezzo6)
		Me.Controls.Add(Me.Quantita6)
		Me.Controls.Add(Me.Descrizione6)
		Me.Controls.Add(Me.um6)
		Me.Controls.Add(Me.codiva5)
		Me.Controls.Add(Me.prezzot5)
		Me.Controls.Add(Me.prezzo5)
		Me.Controls.Add(Me.Quantita5)
		Me.Controls.Add(Me.Descrizione5)
		Me.Controls.Add(Me.um5)
		Me.Controls.Add(Me.codiva4)
		Me.Controls.Add(Me.prezzot4)
		Me.Controls.Add(Me.prezzo4)
		Me.Controls.Add(Me.Quantita4)
		Me.Controls.Add(Me.Descrizione4)
		Me.Controls.Add(Me.um4)
		Me.Controls.Add(Me.codiva3)
		Me.Controls.Add(Me.prezzot3)
		Me.Controls.Add(Me.prezzo3)
		Me.Controls.Add(Me.Quantita3)
		Me.Controls.Add(Me.Descrizione3)
		Me.Controls.Add(Me.um3)
		Me.Controls.Add(Me.codiva2)
		Me.Controls.Add(Me.prezzot2)
		Me.Controls.Add(Me.prezzo2)
		Me.Controls.Add(Me.Quantita2)
		Me.Controls.Add(Me.Descrizione2)
		Me.Controls.Add(Me.um2)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.coordinate)
		Me.Controls.Add(Me.fraseriscossione)
		Me.Controls.Add(Me.Imposta1)
		Me.Controls.Add(Me.iva1)
		Me.Controls.Add(Me.totaleimponibile1)
		Me.Controls.Add(Me.codiva1)
		Me.Controls.Add(Me.prezzot1)
		Me.Controls.Add(Me.prezzo1)
		Me.Controls.Add(Me.Quantita1)
		Me.Controls.Add(Label15)
		Me.Controls.Add(Label14)
		Me.Controls.Add(Label9)
		Me.Controls.Add(Label8)
		Me.Controls.Add(Me.CodCliente)
		Me.Controls.Add(Me.Partitaiva)
		Me.Controls.Add(Me.Fatturanumero)
		Me.Controls.Add(Me.tipodocumento)
		Me.Controls.Add(Me.clientedenominazione)
		Me.Controls.Add(Label5)
		Me.Controls.Add(Label7)
		Me.Controls.Add(Me.Fatturadata)
		Me.Controls.Add(Me.PicLogo)
		Me.Controls.Add(Me.Note)
		Me.Controls.Add(Me.totaleimponibile)
		Me.Controls.Add(Me.totalefattura)
		Me.Controls.Add(Me.descrizione1)
		Me.Controls.Add(Me.Um1)
		Me.Name = "frmfatturamodulo"
		Me.Text = "Schema fattura"
		CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
End Class
