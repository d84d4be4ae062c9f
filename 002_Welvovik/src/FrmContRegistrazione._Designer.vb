Partial Class FrmContRegistrazione
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label5 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.causale = New Welvovik.TestoG()
        Me.id = New System.Windows.Forms.Label()
        Me.btnSalva = New System.Windows.Forms.Button()
        Me.btn_salva = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Btn_chiudi = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.saldo = New Welvovik.TestoG()
        Me.saldoavere = New Welvovik.TestoG()
        Me.saldodare = New Welvovik.TestoG()
        Me.totaleincasso = New Welvovik.TestoG()
        Me.registro = New Welvovik.TestoG()
        Me.Datadocumento = New Welvovik.TestoG()
        Me.NumeroDocumento = New Welvovik.TestoG()
        Me.idcausale = New Welvovik.TestoG()
        Me.DataRegistrazione = New Welvovik.TestoG()
        Me.idfatturazione = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_note = New System.Windows.Forms.Label()
        Me.lbl_descrizione = New System.Windows.Forms.Label()
        Me.lbl_sottoconto = New System.Windows.Forms.Label()
        Me.lbl_codice = New System.Windows.Forms.Label()
        Me.lbl_avere = New System.Windows.Forms.Label()
        Me.lbl_dare = New System.Windows.Forms.Label()
        Me.lbl_ci = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Ivainregistrazione = New Welvovik.TestoG()
        Me.elencoaccount = New System.Windows.Forms.DataGridView()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.note = New Welvovik.TestoG()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.CentroDescrizione = New Welvovik.TestoG()
        Me.CentroCodice = New Welvovik.TestoG()
        Me.IdCentro = New System.Windows.Forms.Label()
        Me.secondaria = New System.Windows.Forms.CheckBox()
        Me.giallo = New System.Windows.Forms.CheckBox()
        Label5 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.elencoaccount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(111, 21)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(125, 20)
        Label5.TabIndex = 259
        Label5.Text = "Data"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(111, 50)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(125, 20)
        Label3.TabIndex = 261
        Label3.Text = "Causale"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(111, 75)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(125, 20)
        Label1.TabIndex = 266
        Label1.Text = "Data doc."
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(341, 77)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(125, 20)
        Label2.TabIndex = 264
        Label2.Text = "Num.doc."
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(111, 101)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(125, 20)
        Label4.TabIndex = 268
        Label4.Text = "Note"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(571, 77)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(125, 20)
        Label6.TabIndex = 273
        Label6.Text = "Registro (A/V)"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(3, 373)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(102, 20)
        Label7.TabIndex = 288
        Label7.Text = "Saldo dare"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(3, 429)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(102, 20)
        Label8.TabIndex = 291
        Label8.Text = "Saldo avere"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(3, 486)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(102, 20)
        Label9.TabIndex = 292
        Label9.Text = "Saldo"
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(652, 50)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(110, 20)
        Label12.TabIndex = 312
        Label12.Text = "Iva in registrazione"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(467, 21)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(61, 20)
        Label13.TabIndex = 319
        Label13.Text = "Centro"
        '
        'causale
        '
        Me.causale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.causale.Enabled = False
        Me.causale.Location = New System.Drawing.Point(341, 50)
        Me.causale.Name = "causale"
        Me.causale.Size = New System.Drawing.Size(305, 20)
        Me.causale.TabIndex = 262
        Me.causale.Tipo = Welvovik.TestoG.TC.NORMALETXT
        '
        'id
        '
        Me.id.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.id.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.id.Location = New System.Drawing.Point(341, 23)
        Me.id.Name = "id"
        Me.id.Size = New System.Drawing.Size(57, 20)
        Me.id.TabIndex = 271
        '
        'btnSalva
        '
        Me.btnSalva.Location = New System.Drawing.Point(3, 71)
        Me.btnSalva.Name = "btnSalva"
        Me.btnSalva.Size = New System.Drawing.Size(102, 24)
        Me.btnSalva.TabIndex = 8
        Me.btnSalva.Text = "Partitario"
        Me.btnSalva.UseVisualStyleBackColor = True
        '
        'btn_salva
        '
        Me.btn_salva.Location = New System.Drawing.Point(3, 17)
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(102, 51)
        Me.btn_salva.TabIndex = 7
        Me.btn_salva.Text = "Salva"
        Me.btn_salva.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(3, 258)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(102, 38)
        Me.Button3.TabIndex = 9
        Me.Button3.Text = "Elimina registrazione"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Btn_chiudi
        '
        Me.Btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_chiudi.Location = New System.Drawing.Point(3, 324)
        Me.Btn_chiudi.Name = "Btn_chiudi"
        Me.Btn_chiudi.Size = New System.Drawing.Size(102, 30)
        Me.Btn_chiudi.TabIndex = 10
        Me.Btn_chiudi.Text = "Chiudi"
        Me.Btn_chiudi.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Location = New System.Drawing.Point(3, 301)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(102, 20)
        Me.Label10.TabIndex = 299
        '
        'saldo
        '
        Me.saldo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.saldo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.saldo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saldo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.saldo.Location = New System.Drawing.Point(3, 509)
        Me.saldo.Name = "saldo"
        Me.saldo.ReadOnly = True
        Me.saldo.Size = New System.Drawing.Size(102, 20)
        Me.saldo.TabIndex = 290
        Me.saldo.Tipo = Welvovik.TestoG.TC.NUM
        '
        'saldoavere
        '
        Me.saldoavere.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.saldoavere.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.saldoavere.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saldoavere.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.saldoavere.Location = New System.Drawing.Point(3, 452)
        Me.saldoavere.Name = "saldoavere"
        Me.saldoavere.ReadOnly = True
        Me.saldoavere.Size = New System.Drawing.Size(102, 20)
        Me.saldoavere.TabIndex = 289
        Me.saldoavere.Tipo = Welvovik.TestoG.TC.NUM
        '
        'saldodare
        '
        Me.saldodare.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.saldodare.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.saldodare.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saldodare.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.saldodare.Location = New System.Drawing.Point(3, 396)
        Me.saldodare.Name = "saldodare"
        Me.saldodare.ReadOnly = True
        Me.saldodare.Size = New System.Drawing.Size(102, 20)
        Me.saldodare.TabIndex = 287
        Me.saldodare.Tipo = Welvovik.TestoG.TC.NUM
        '
        'totaleincasso
        '
        Me.totaleincasso.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.totaleincasso.Location = New System.Drawing.Point(771, 77)
        Me.totaleincasso.Name = "totaleincasso"
        Me.totaleincasso.Size = New System.Drawing.Size(93, 20)
        Me.totaleincasso.TabIndex = 274
        Me.totaleincasso.Tipo = Welvovik.TestoG.TC.NORMALETXT
        Me.totaleincasso.Visible = False
        '
        'registro
        '
        Me.registro.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.registro.Location = New System.Drawing.Point(702, 77)
        Me.registro.Name = "registro"
        Me.registro.Size = New System.Drawing.Size(44, 20)
        Me.registro.TabIndex = 4
        Me.registro.Tipo = Welvovik.TestoG.TC.NORMALETXT
        '
        'Datadocumento
        '
        Me.Datadocumento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Datadocumento.Location = New System.Drawing.Point(242, 75)
        Me.Datadocumento.Name = "Datadocumento"
        Me.Datadocumento.Size = New System.Drawing.Size(93, 20)
        Me.Datadocumento.TabIndex = 2
        Me.Datadocumento.Tipo = Welvovik.TestoG.TC.DATACAL
        '
        'NumeroDocumento
        '
        Me.NumeroDocumento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.NumeroDocumento.Location = New System.Drawing.Point(472, 77)
        Me.NumeroDocumento.Name = "NumeroDocumento"
        Me.NumeroDocumento.Size = New System.Drawing.Size(93, 20)
        Me.NumeroDocumento.TabIndex = 3
        Me.NumeroDocumento.Tipo = Welvovik.TestoG.TC.NORMALETXT
        '
        'idcausale
        '
        Me.idcausale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idcausale.Location = New System.Drawing.Point(242, 48)
        Me.idcausale.Name = "idcausale"
        Me.idcausale.Size = New System.Drawing.Size(93, 20)
        Me.idcausale.TabIndex = 1
        Me.idcausale.Tipo = Welvovik.TestoG.TC.NORMALETXT
        '
        'DataRegistrazione
        '
        Me.DataRegistrazione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.DataRegistrazione.Location = New System.Drawing.Point(242, 21)
        Me.DataRegistrazione.Name = "DataRegistrazione"
        Me.DataRegistrazione.Size = New System.Drawing.Size(93, 20)
        Me.DataRegistrazione.TabIndex = 0
        Me.DataRegistrazione.Tipo = Welvovik.TestoG.TC.DATACAL
        '
        'idfatturazione
        '
        Me.idfatturazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.idfatturazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idfatturazione.Location = New System.Drawing.Point(404, 22)
        Me.idfatturazione.Name = "idfatturazione"
        Me.idfatturazione.Size = New System.Drawing.Size(57, 20)
        Me.idfatturazione.TabIndex = 304
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Location = New System.Drawing.Point(3, 523)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(1283, 20)
        Me.Label11.TabIndex = 305
        Me.Label11.Text = "F3 = Quadratura registrazione - F4 = Anagrafica cliente/Fornitore  - F6 = Partita" & _
    "rio - F7 = Scorporo - F8 = Saldo"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 102.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 414.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 102.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 107.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 297.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_note, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_descrizione, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_sottoconto, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_codice, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_avere, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_dare, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_ci, 5, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(111, 161)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 381.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1163, 359)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'lbl_note
        '
        Me.lbl_note.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_note.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_note.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_note.Location = New System.Drawing.Point(869, 0)
        Me.lbl_note.Name = "lbl_note"
        Me.lbl_note.Size = New System.Drawing.Size(291, 19)
        Me.lbl_note.TabIndex = 5
        Me.lbl_note.Text = "Note"
        '
        'lbl_descrizione
        '
        Me.lbl_descrizione.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_descrizione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_descrizione.Location = New System.Drawing.Point(205, 0)
        Me.lbl_descrizione.Name = "lbl_descrizione"
        Me.lbl_descrizione.Size = New System.Drawing.Size(406, 20)
        Me.lbl_descrizione.TabIndex = 2
        Me.lbl_descrizione.Text = "Descrizione"
        Me.lbl_descrizione.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_sottoconto
        '
        Me.lbl_sottoconto.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_sottoconto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_sottoconto.Location = New System.Drawing.Point(103, 0)
        Me.lbl_sottoconto.Name = "lbl_sottoconto"
        Me.lbl_sottoconto.Size = New System.Drawing.Size(93, 20)
        Me.lbl_sottoconto.TabIndex = 1
        Me.lbl_sottoconto.Text = "Cli/For"
        Me.lbl_sottoconto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_codice
        '
        Me.lbl_codice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_codice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_codice.Location = New System.Drawing.Point(3, 0)
        Me.lbl_codice.Name = "lbl_codice"
        Me.lbl_codice.Size = New System.Drawing.Size(93, 20)
        Me.lbl_codice.TabIndex = 0
        Me.lbl_codice.Text = "Conto"
        Me.lbl_codice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_avere
        '
        Me.lbl_avere.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_avere.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_avere.Location = New System.Drawing.Point(721, 0)
        Me.lbl_avere.Name = "lbl_avere"
        Me.lbl_avere.Size = New System.Drawing.Size(93, 19)
        Me.lbl_avere.TabIndex = 6
        Me.lbl_avere.Text = "Avere"
        Me.lbl_avere.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_dare
        '
        Me.lbl_dare.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_dare.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dare.Location = New System.Drawing.Point(619, 0)
        Me.lbl_dare.Name = "lbl_dare"
        Me.lbl_dare.Size = New System.Drawing.Size(93, 20)
        Me.lbl_dare.TabIndex = 3
        Me.lbl_dare.Text = "Dare"
        Me.lbl_dare.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_ci
        '
        Me.lbl_ci.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_ci.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_ci.Location = New System.Drawing.Point(828, 0)
        Me.lbl_ci.Name = "lbl_ci"
        Me.lbl_ci.Size = New System.Drawing.Size(35, 19)
        Me.lbl_ci.TabIndex = 7
        Me.lbl_ci.Text = "CI"
        Me.lbl_ci.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 127)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(102, 50)
        Me.Button1.TabIndex = 306
        Me.Button1.Text = "Mastrino"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(3, 183)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(102, 28)
        Me.Button2.TabIndex = 307
        Me.Button2.Text = "Archivio Causali"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(3, 208)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(102, 28)
        Me.Button4.TabIndex = 308
        Me.Button4.Text = "Piano dei conti"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(3, 233)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(102, 28)
        Me.Button5.TabIndex = 309
        Me.Button5.Text = "Assegni"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(214, 50)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(22, 20)
        Me.Button6.TabIndex = 310
        Me.Button6.Text = "R"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Ivainregistrazione
        '
        Me.Ivainregistrazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Ivainregistrazione.Enabled = False
        Me.Ivainregistrazione.Location = New System.Drawing.Point(768, 48)
        Me.Ivainregistrazione.Name = "Ivainregistrazione"
        Me.Ivainregistrazione.Size = New System.Drawing.Size(96, 20)
        Me.Ivainregistrazione.TabIndex = 311
        Me.Ivainregistrazione.Tipo = Welvovik.TestoG.TC.NUM
        '
        'elencoaccount
        '
        Me.elencoaccount.AllowDrop = True
        Me.elencoaccount.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightCyan
        Me.elencoaccount.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.elencoaccount.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.elencoaccount.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.elencoaccount.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.elencoaccount.DefaultCellStyle = DataGridViewCellStyle3
        Me.elencoaccount.Location = New System.Drawing.Point(951, 12)
        Me.elencoaccount.MultiSelect = False
        Me.elencoaccount.Name = "elencoaccount"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.elencoaccount.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.elencoaccount.Size = New System.Drawing.Size(320, 121)
        Me.elencoaccount.TabIndex = 314
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(879, 110)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(66, 23)
        Me.Button7.TabIndex = 315
        Me.Button7.Text = "Invio email"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(214, 21)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(22, 20)
        Me.Button8.TabIndex = 316
        Me.Button8.Text = "+"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'note
        '
        Me.note.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.note.Location = New System.Drawing.Point(242, 101)
        Me.note.Multiline = True
        Me.note.Name = "note"
        Me.note.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.note.Size = New System.Drawing.Size(622, 54)
        Me.note.TabIndex = 5
        Me.note.Tipo = Welvovik.TestoG.TC.NORMALETXT
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(3, 98)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(102, 24)
        Me.Button9.TabIndex = 317
        Me.Button9.Text = "Leggi XML"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'CentroDescrizione
        '
        Me.CentroDescrizione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CentroDescrizione.Enabled = False
        Me.CentroDescrizione.Location = New System.Drawing.Point(633, 20)
        Me.CentroDescrizione.Name = "CentroDescrizione"
        Me.CentroDescrizione.Size = New System.Drawing.Size(312, 20)
        Me.CentroDescrizione.TabIndex = 320
        Me.CentroDescrizione.Tipo = Welvovik.TestoG.TC.NORMALETXT
        '
        'CentroCodice
        '
        Me.CentroCodice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CentroCodice.Location = New System.Drawing.Point(534, 21)
        Me.CentroCodice.Name = "CentroCodice"
        Me.CentroCodice.Size = New System.Drawing.Size(93, 20)
        Me.CentroCodice.TabIndex = 318
        Me.CentroCodice.Tipo = Welvovik.TestoG.TC.NORMALETXT
        '
        'IdCentro
        '
        Me.IdCentro.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.IdCentro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IdCentro.Location = New System.Drawing.Point(888, 21)
        Me.IdCentro.Name = "IdCentro"
        Me.IdCentro.Size = New System.Drawing.Size(57, 20)
        Me.IdCentro.TabIndex = 321
        Me.IdCentro.Visible = False
        '
        'secondaria
        '
        Me.secondaria.AutoSize = True
        Me.secondaria.Location = New System.Drawing.Point(870, 138)
        Me.secondaria.Name = "secondaria"
        Me.secondaria.Size = New System.Drawing.Size(80, 17)
        Me.secondaria.TabIndex = 322
        Me.secondaria.Text = "Secondaria"
        Me.secondaria.UseVisualStyleBackColor = True
        '
        'giallo
        '
        Me.giallo.AutoSize = True
        Me.giallo.Location = New System.Drawing.Point(956, 138)
        Me.giallo.Name = "giallo"
        Me.giallo.Size = New System.Drawing.Size(52, 17)
        Me.giallo.TabIndex = 323
        Me.giallo.Text = "Giallo"
        Me.giallo.UseVisualStyleBackColor = True
        '
        'FrmContRegistrazione
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.CancelButton = Me.Btn_chiudi
        Me.ClientSize = New System.Drawing.Size(1286, 539)
        Me.Controls.Add(Me.giallo)
        Me.Controls.Add(Me.secondaria)
        Me.Controls.Add(Me.IdCentro)
        Me.Controls.Add(Me.CentroDescrizione)
        Me.Controls.Add(Me.CentroCodice)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.elencoaccount)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Me.Ivainregistrazione)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.idfatturazione)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Btn_chiudi)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.btn_salva)
        Me.Controls.Add(Me.btnSalva)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.saldo)
        Me.Controls.Add(Me.saldoavere)
        Me.Controls.Add(Me.saldodare)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.totaleincasso)
        Me.Controls.Add(Me.registro)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.id)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.Datadocumento)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.NumeroDocumento)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.causale)
        Me.Controls.Add(Me.idcausale)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.DataRegistrazione)
        Me.Controls.Add(Label5)
        Me.KeyPreview = True
        Me.Name = "FrmContRegistrazione"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmContRegistrazione"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.elencoaccount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
