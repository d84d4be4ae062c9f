Partial Class FrmArticoloScaricoUscita
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Label1 As System.Windows.Forms.Label
        Dim Label24 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Me.id = New System.Windows.Forms.Label()
        Me.DescrizioneMovimento = New System.Windows.Forms.Label()
        Me.ragioneCli = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.tipodocumento = New Welvovik.TestoG()
        Me.numerodoc = New Welvovik.TestoG()
        Me.datadoc = New Welvovik.TestoG()
        Me.btn_scarico = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.btn_schedaCliente = New System.Windows.Forms.Button()
        Me.btn_annulla = New System.Windows.Forms.Button()
        Me.mscomm1 = New System.IO.Ports.SerialPort(Me.components)
        Me.IdNumberFattura = New System.Windows.Forms.Label()
        Me.chk_scaricasenzastorico = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.bda = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.PrintDocumentF11 = New System.Drawing.Printing.PrintDocument()
        Me.noperazione = New System.Windows.Forms.Label()
        Me.Lab_numeroestratto = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Vettore = New Welvovik.TestoG()
        Me.numerospedizione = New Welvovik.TestoG()
        Me.idanagrafica = New Welvovik.TestoG()
        Me.Note = New Welvovik.TestoG()
        Me.ora = New Welvovik.TestoG()
        Me.data = New Welvovik.TestoG()
        Me.codmovimento = New Welvovik.TestoG()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.fendavio = New System.Windows.Forms.GroupBox()
        Me.chkritiroreso = New System.Windows.Forms.CheckBox()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Label1 = New System.Windows.Forms.Label()
        Label24 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.fendavio.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 9)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(34, 20)
        Label1.TabIndex = 173
        Label1.Text = "ID"
        '
        'Label24
        '
        Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label24.Location = New System.Drawing.Point(14, 43)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(138, 20)
        Label24.TabIndex = 196
        Label24.Text = "Cod. movimento"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(14, 73)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(138, 20)
        Label2.TabIndex = 199
        Label2.Text = "Data"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(271, 76)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(54, 20)
        Label3.TabIndex = 201
        Label3.Text = "Ora"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(14, 104)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(136, 20)
        Label5.TabIndex = 205
        Label5.Text = "Note"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(14, 133)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(138, 20)
        Label6.TabIndex = 207
        Label6.Text = "Cod. anagrafica"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(8, 63)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(83, 20)
        Label7.TabIndex = 209
        Label7.Text = "Num. doc."
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(8, 32)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(83, 20)
        Label8.TabIndex = 207
        Label8.Text = "Data doc."
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(8, 91)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(83, 20)
        Label4.TabIndex = 211
        Label4.Text = "Tipo doc."
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(14, 218)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(138, 20)
        Label9.TabIndex = 216
        Label9.Text = "Numero spedizione"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(14, 193)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(138, 20)
        Label10.TabIndex = 218
        Label10.Text = "Vettore"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(435, 218)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(41, 20)
        Label11.TabIndex = 223
        Label11.Text = "BDA"
        '
        'id
        '
        Me.id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.id.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.id.Location = New System.Drawing.Point(52, 10)
        Me.id.Name = "id"
        Me.id.Size = New System.Drawing.Size(100, 23)
        Me.id.TabIndex = 172
        Me.id.Text = " "
        '
        'DescrizioneMovimento
        '
        Me.DescrizioneMovimento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescrizioneMovimento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DescrizioneMovimento.Location = New System.Drawing.Point(262, 43)
        Me.DescrizioneMovimento.Name = "DescrizioneMovimento"
        Me.DescrizioneMovimento.Size = New System.Drawing.Size(303, 20)
        Me.DescrizioneMovimento.TabIndex = 197
        Me.DescrizioneMovimento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ragioneCli
        '
        Me.ragioneCli.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ragioneCli.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ragioneCli.Location = New System.Drawing.Point(262, 133)
        Me.ragioneCli.Name = "ragioneCli"
        Me.ragioneCli.Size = New System.Drawing.Size(303, 20)
        Me.ragioneCli.TabIndex = 208
        Me.ragioneCli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Label4)
        Me.GroupBox1.Controls.Add(Me.tipodocumento)
        Me.GroupBox1.Controls.Add(Label7)
        Me.GroupBox1.Controls.Add(Me.numerodoc)
        Me.GroupBox1.Controls.Add(Label8)
        Me.GroupBox1.Controls.Add(Me.datadoc)
        Me.GroupBox1.Location = New System.Drawing.Point(580, 43)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(220, 122)
        Me.GroupBox1.TabIndex = 209
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dati documento"
        '
        'tipodocumento
        '
        Me.tipodocumento.BackColor = System.Drawing.Color.White
        Me.tipodocumento.Location = New System.Drawing.Point(97, 91)
        Me.tipodocumento.Name = "tipodocumento"
        Me.tipodocumento.Size = New System.Drawing.Size(100, 20)
        Me.tipodocumento.TabIndex = 210
        Me.tipodocumento.TabStop = False
        Me.tipodocumento.Tipo = 0
        '
        'numerodoc
        '
        Me.numerodoc.BackColor = System.Drawing.Color.White
        Me.numerodoc.Location = New System.Drawing.Point(97, 63)
        Me.numerodoc.Name = "numerodoc"
        Me.numerodoc.Size = New System.Drawing.Size(100, 20)
        Me.numerodoc.TabIndex = 208
        Me.numerodoc.TabStop = False
        Me.numerodoc.Tipo = 0
        '
        'datadoc
        '
        Me.datadoc.BackColor = System.Drawing.Color.White
        Me.datadoc.Location = New System.Drawing.Point(97, 32)
        Me.datadoc.Name = "datadoc"
        Me.datadoc.Size = New System.Drawing.Size(100, 20)
        Me.datadoc.TabIndex = 206
        Me.datadoc.TabStop = False
        Me.datadoc.Tipo = 1
        '
        'btn_scarico
        '
        Me.btn_scarico.Location = New System.Drawing.Point(12, 278)
        Me.btn_scarico.Name = "btn_scarico"
        Me.btn_scarico.Size = New System.Drawing.Size(117, 49)
        Me.btn_scarico.TabIndex = 6
        Me.btn_scarico.TabStop = False
        Me.btn_scarico.Text = "Scarico (F9)"
        Me.btn_scarico.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(2, 337)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(1034, 10)
        Me.ProgressBar1.TabIndex = 211
        '
        'SerialPort1
        '
        '
        'btn_schedaCliente
        '
        Me.btn_schedaCliente.Location = New System.Drawing.Point(262, 156)
        Me.btn_schedaCliente.Name = "btn_schedaCliente"
        Me.btn_schedaCliente.Size = New System.Drawing.Size(133, 23)
        Me.btn_schedaCliente.TabIndex = 211
        Me.btn_schedaCliente.TabStop = False
        Me.btn_schedaCliente.Text = "Scheda anagrafica"
        Me.btn_schedaCliente.UseVisualStyleBackColor = True
        '
        'btn_annulla
        '
        Me.btn_annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_annulla.Location = New System.Drawing.Point(137, 278)
        Me.btn_annulla.Name = "btn_annulla"
        Me.btn_annulla.Size = New System.Drawing.Size(117, 49)
        Me.btn_annulla.TabIndex = 7
        Me.btn_annulla.TabStop = False
        Me.btn_annulla.Text = "Annulla"
        Me.btn_annulla.UseVisualStyleBackColor = True
        '
        'IdNumberFattura
        '
        Me.IdNumberFattura.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IdNumberFattura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IdNumberFattura.Location = New System.Drawing.Point(735, 13)
        Me.IdNumberFattura.Name = "IdNumberFattura"
        Me.IdNumberFattura.Size = New System.Drawing.Size(58, 20)
        Me.IdNumberFattura.TabIndex = 212
        '
        'chk_scaricasenzastorico
        '
        Me.chk_scaricasenzastorico.AutoSize = True
        Me.chk_scaricasenzastorico.Location = New System.Drawing.Point(14, 162)
        Me.chk_scaricasenzastorico.Name = "chk_scaricasenzastorico"
        Me.chk_scaricasenzastorico.Size = New System.Drawing.Size(127, 17)
        Me.chk_scaricasenzastorico.TabIndex = 213
        Me.chk_scaricasenzastorico.Text = "Scarica senza storico"
        Me.chk_scaricasenzastorico.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(359, 278)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(117, 49)
        Me.Button1.TabIndex = 8
        Me.Button1.TabStop = False
        Me.Button1.Text = "Invio email"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(6, 218)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(117, 24)
        Me.Button2.TabIndex = 219
        Me.Button2.TabStop = False
        Me.Button2.Text = "Eitchetta anagrafica"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(6, 248)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(117, 30)
        Me.Button3.TabIndex = 220
        Me.Button3.TabStop = False
        Me.Button3.Text = "Riepilogo articoli"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(6, 50)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(129, 25)
        Me.Button4.TabIndex = 221
        Me.Button4.TabStop = False
        Me.Button4.Text = "Export GLS"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'bda
        '
        Me.bda.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bda.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.bda.Location = New System.Drawing.Point(482, 218)
        Me.bda.Name = "bda"
        Me.bda.Size = New System.Drawing.Size(83, 20)
        Me.bda.TabIndex = 224
        Me.bda.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(6, 81)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(129, 25)
        Me.Button5.TabIndex = 225
        Me.Button5.TabStop = False
        Me.Button5.Text = "Export BRT"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'PrintDocumentF11
        '
        '
        'noperazione
        '
        Me.noperazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.noperazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.noperazione.Location = New System.Drawing.Point(158, 10)
        Me.noperazione.Name = "noperazione"
        Me.noperazione.Size = New System.Drawing.Size(58, 20)
        Me.noperazione.TabIndex = 226
        '
        'Lab_numeroestratto
        '
        Me.Lab_numeroestratto.AutoSize = True
        Me.Lab_numeroestratto.Location = New System.Drawing.Point(235, 16)
        Me.Lab_numeroestratto.Name = "Lab_numeroestratto"
        Me.Lab_numeroestratto.Size = New System.Drawing.Size(0, 13)
        Me.Lab_numeroestratto.TabIndex = 227
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(6, 112)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(129, 25)
        Me.Button6.TabIndex = 228
        Me.Button6.TabStop = False
        Me.Button6.Text = "Export SDA (Crono)"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(6, 143)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(129, 25)
        Me.Button7.TabIndex = 229
        Me.Button7.TabStop = False
        Me.Button7.Text = "Export SOGETRAS"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(141, 50)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(33, 25)
        Me.Button8.TabIndex = 230
        Me.Button8.TabStop = False
        Me.Button8.Text = "-"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(141, 81)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(33, 25)
        Me.Button9.TabIndex = 231
        Me.Button9.TabStop = False
        Me.Button9.Text = "-"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(141, 112)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(33, 25)
        Me.Button10.TabIndex = 232
        Me.Button10.TabStop = False
        Me.Button10.Text = "-"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(141, 143)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(33, 25)
        Me.Button11.TabIndex = 233
        Me.Button11.TabStop = False
        Me.Button11.Text = "-"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(180, 143)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(33, 25)
        Me.Button12.TabIndex = 237
        Me.Button12.TabStop = False
        Me.Button12.Text = "-T"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(180, 112)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(33, 25)
        Me.Button13.TabIndex = 236
        Me.Button13.TabStop = False
        Me.Button13.Text = "-T"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(180, 81)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(33, 25)
        Me.Button14.TabIndex = 235
        Me.Button14.TabStop = False
        Me.Button14.Text = "-T"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(180, 50)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(33, 25)
        Me.Button15.TabIndex = 234
        Me.Button15.TabStop = False
        Me.Button15.Text = "- T"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(6, 19)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(129, 25)
        Me.Button16.TabIndex = 238
        Me.Button16.TabStop = False
        Me.Button16.Text = "Export Poste"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Vettore
        '
        Me.Vettore.BackColor = System.Drawing.Color.White
        Me.Vettore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Vettore.Location = New System.Drawing.Point(158, 193)
        Me.Vettore.Name = "Vettore"
        Me.Vettore.Size = New System.Drawing.Size(271, 20)
        Me.Vettore.TabIndex = 4
        Me.Vettore.TabStop = False
        Me.Vettore.Tipo = 0
        '
        'numerospedizione
        '
        Me.numerospedizione.BackColor = System.Drawing.Color.White
        Me.numerospedizione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.numerospedizione.Location = New System.Drawing.Point(158, 218)
        Me.numerospedizione.Name = "numerospedizione"
        Me.numerospedizione.Size = New System.Drawing.Size(271, 20)
        Me.numerospedizione.TabIndex = 5
        Me.numerospedizione.TabStop = False
        Me.numerospedizione.Tipo = 0
        '
        'idanagrafica
        '
        Me.idanagrafica.BackColor = System.Drawing.Color.White
        Me.idanagrafica.Location = New System.Drawing.Point(156, 134)
        Me.idanagrafica.Name = "idanagrafica"
        Me.idanagrafica.Size = New System.Drawing.Size(100, 20)
        Me.idanagrafica.TabIndex = 3
        Me.idanagrafica.TabStop = False
        Me.idanagrafica.Tipo = 0
        '
        'Note
        '
        Me.Note.BackColor = System.Drawing.Color.White
        Me.Note.Location = New System.Drawing.Point(156, 104)
        Me.Note.Name = "Note"
        Me.Note.Size = New System.Drawing.Size(409, 20)
        Me.Note.TabIndex = 2
        Me.Note.TabStop = False
        Me.Note.Tipo = 0
        '
        'ora
        '
        Me.ora.BackColor = System.Drawing.Color.White
        Me.ora.Location = New System.Drawing.Point(331, 76)
        Me.ora.Name = "ora"
        Me.ora.Size = New System.Drawing.Size(64, 20)
        Me.ora.TabIndex = 200
        Me.ora.TabStop = False
        Me.ora.Tipo = 0
        '
        'data
        '
        Me.data.BackColor = System.Drawing.Color.White
        Me.data.Location = New System.Drawing.Point(156, 74)
        Me.data.Name = "data"
        Me.data.Size = New System.Drawing.Size(100, 20)
        Me.data.TabIndex = 1
        Me.data.TabStop = False
        Me.data.Tipo = 1
        '
        'codmovimento
        '
        Me.codmovimento.BackColor = System.Drawing.Color.White
        Me.codmovimento.Location = New System.Drawing.Point(156, 44)
        Me.codmovimento.Name = "codmovimento"
        Me.codmovimento.Size = New System.Drawing.Size(100, 20)
        Me.codmovimento.TabIndex = 0
        Me.codmovimento.TabStop = False
        Me.codmovimento.Tipo = 0
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(180, 19)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(33, 25)
        Me.Button17.TabIndex = 240
        Me.Button17.TabStop = False
        Me.Button17.Text = "- T"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(141, 19)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(33, 25)
        Me.Button18.TabIndex = 239
        Me.Button18.TabStop = False
        Me.Button18.Text = "-"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'fendavio
        '
        Me.fendavio.Controls.Add(Me.chkritiroreso)
        Me.fendavio.Controls.Add(Me.Button19)
        Me.fendavio.Controls.Add(Me.Button20)
        Me.fendavio.Controls.Add(Me.Button21)
        Me.fendavio.Controls.Add(Me.Button16)
        Me.fendavio.Controls.Add(Me.Button12)
        Me.fendavio.Controls.Add(Me.Button17)
        Me.fendavio.Controls.Add(Me.Button13)
        Me.fendavio.Controls.Add(Me.Button4)
        Me.fendavio.Controls.Add(Me.Button3)
        Me.fendavio.Controls.Add(Me.Button11)
        Me.fendavio.Controls.Add(Me.Button2)
        Me.fendavio.Controls.Add(Me.Button18)
        Me.fendavio.Controls.Add(Me.Button10)
        Me.fendavio.Controls.Add(Me.Button5)
        Me.fendavio.Controls.Add(Me.Button7)
        Me.fendavio.Controls.Add(Me.Button8)
        Me.fendavio.Controls.Add(Me.Button6)
        Me.fendavio.Controls.Add(Me.Button9)
        Me.fendavio.Controls.Add(Me.Button15)
        Me.fendavio.Controls.Add(Me.Button14)
        Me.fendavio.Location = New System.Drawing.Point(818, 10)
        Me.fendavio.Name = "fendavio"
        Me.fendavio.Size = New System.Drawing.Size(217, 291)
        Me.fendavio.TabIndex = 241
        Me.fendavio.TabStop = False
        Me.fendavio.Visible = False
        '
        'chkritiroreso
        '
        Me.chkritiroreso.AutoSize = True
        Me.chkritiroreso.Location = New System.Drawing.Point(6, 201)
        Me.chkritiroreso.Name = "chkritiroreso"
        Me.chkritiroreso.Size = New System.Drawing.Size(136, 17)
        Me.chkritiroreso.TabIndex = 244
        Me.chkritiroreso.Text = "Ritiro reso/Guasto GLS"
        Me.chkritiroreso.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(180, 174)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(33, 25)
        Me.Button19.TabIndex = 243
        Me.Button19.TabStop = False
        Me.Button19.Text = "-T"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(141, 174)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(33, 25)
        Me.Button20.TabIndex = 242
        Me.Button20.TabStop = False
        Me.Button20.Text = "-"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(6, 174)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(129, 25)
        Me.Button21.TabIndex = 241
        Me.Button21.TabStop = False
        Me.Button21.Text = "Export NEXIVE"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'FrmArticoloScaricoUscita
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_annulla
        Me.ClientSize = New System.Drawing.Size(1041, 351)
        Me.Controls.Add(Me.fendavio)
        Me.Controls.Add(Me.Lab_numeroestratto)
        Me.Controls.Add(Me.noperazione)
        Me.Controls.Add(Me.bda)
        Me.Controls.Add(Label11)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Me.Vettore)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Me.numerospedizione)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chk_scaricasenzastorico)
        Me.Controls.Add(Me.IdNumberFattura)
        Me.Controls.Add(Me.btn_annulla)
        Me.Controls.Add(Me.btn_schedaCliente)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.idanagrafica)
        Me.Controls.Add(Me.btn_scarico)
        Me.Controls.Add(Me.ragioneCli)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.Note)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.ora)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Label24)
        Me.Controls.Add(Me.codmovimento)
        Me.Controls.Add(Me.DescrizioneMovimento)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.id)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmArticoloScaricoUscita"
        Me.ShowInTaskbar = False
        Me.Text = "FrmScaricoDati"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.fendavio.ResumeLayout(False)
        Me.fendavio.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents id As System.Windows.Forms.Label
    Friend WithEvents codmovimento As TestoG
    Friend WithEvents DescrizioneMovimento As System.Windows.Forms.Label
    Friend WithEvents data As TestoG
    Friend WithEvents ora As TestoG
End Class
