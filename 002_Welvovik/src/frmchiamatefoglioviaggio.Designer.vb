<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmchiamatefoglioviaggio
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim lblCodice As System.Windows.Forms.Label
        Dim cccccc As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label31 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label15 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmchiamatefoglioviaggio))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.BtnChiudi = New System.Windows.Forms.Button()
        Me.btnEliminaCliente = New System.Windows.Forms.Button()
        Me.Salvabutt = New System.Windows.Forms.Button()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.articolo = New System.Windows.Forms.Label()
        Me.idriga = New System.Windows.Forms.Label()
        Me.idarticolo = New System.Windows.Forms.Label()
        Me.id_temp = New Welvovik.TestoG()
        Me.Sconto2 = New Welvovik.TestoG()
        Me.sconto1 = New Welvovik.TestoG()
        Me.prezzou = New Welvovik.TestoG()
        Me.quantità = New Welvovik.TestoG()
        Me.codice = New Welvovik.TestoG()
        Me.data = New Welvovik.TestoG()
        Me.id = New Welvovik.TestoG()
        Me.idautomezzo = New Welvovik.TestoG()
        Me.automezzo_d = New Welvovik.TestoG()
        Me.note = New Welvovik.TestoG()
        Me.idcliente = New Welvovik.TestoG()
        Me.cliente_d = New Welvovik.TestoG()
        Me.Numero = New Welvovik.TestoG()
        Me.clitripartenza = New Welvovik.TestoG()
        Me.clitririentro = New Welvovik.TestoG()
        Me.kmrientro = New Welvovik.TestoG()
        Me.kmpartenza = New Welvovik.TestoG()
        Me.Iddipendente = New Welvovik.TestoG()
        Me.dipendente = New Welvovik.TestoG()
        Me.Button1 = New System.Windows.Forms.Button()
        lblCodice = New System.Windows.Forms.Label()
        cccccc = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label31 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label15 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCodice
        '
        lblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice.Location = New System.Drawing.Point(140, 36)
        lblCodice.Name = "lblCodice"
        lblCodice.Size = New System.Drawing.Size(129, 20)
        lblCodice.TabIndex = 201
        lblCodice.Text = "Codice cliente"
        '
        'cccccc
        '
        cccccc.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        cccccc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        cccccc.Location = New System.Drawing.Point(141, 289)
        cccccc.Name = "cccccc"
        cccccc.Size = New System.Drawing.Size(128, 20)
        cccccc.TabIndex = 213
        cccccc.Text = "Note"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(141, 225)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(129, 20)
        Label11.TabIndex = 225
        Label11.Text = "Automezzo"
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(139, 9)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(128, 20)
        Label12.TabIndex = 232
        Label12.Text = "Data"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(139, 195)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(549, 20)
        Label2.TabIndex = 225
        Label2.Text = "Dettagli"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label31.Location = New System.Drawing.Point(612, 486)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(51, 20)
        Label31.TabIndex = 255
        Label31.Text = "Sconti"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(392, 484)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(91, 20)
        Label5.TabIndex = 253
        Label5.Text = "Prezzo"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(141, 480)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(122, 20)
        Label13.TabIndex = 252
        Label13.Text = "Quantità"
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(141, 455)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(122, 20)
        Label14.TabIndex = 250
        Label14.Text = "Articolo"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(140, 422)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(549, 20)
        Label7.TabIndex = 257
        Label7.Text = "Materiale"
        Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label8.Location = New System.Drawing.Point(715, 24)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(213, 118)
        Label8.TabIndex = 267
        Label8.Text = "Foglio viaggio"
        Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(382, 9)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(69, 20)
        Label9.TabIndex = 269
        Label9.Text = "Numero"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(141, 144)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(129, 20)
        Label1.TabIndex = 271
        Label1.Text = "Contalitri partenza"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(382, 146)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(129, 20)
        Label10.TabIndex = 273
        Label10.Text = "Contalitri rientro"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(382, 170)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(129, 20)
        Label3.TabIndex = 277
        Label3.Text = "Km. rientro"
        '
        'Label15
        '
        Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label15.Location = New System.Drawing.Point(141, 168)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(129, 20)
        Label15.TabIndex = 275
        Label15.Text = "Km. partenza"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(141, 248)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(129, 20)
        Label16.TabIndex = 279
        Label16.Text = "Dipendente"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(334, 36)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 203
        Me.Button3.Text = "Anagrafica"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'BtnChiudi
        '
        Me.BtnChiudi.AutoSize = True
        Me.BtnChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnChiudi.Image = CType(resources.GetObject("BtnChiudi.Image"), System.Drawing.Image)
        Me.BtnChiudi.Location = New System.Drawing.Point(12, 130)
        Me.BtnChiudi.Name = "BtnChiudi"
        Me.BtnChiudi.Size = New System.Drawing.Size(122, 90)
        Me.BtnChiudi.TabIndex = 229
        Me.BtnChiudi.UseVisualStyleBackColor = True
        '
        'btnEliminaCliente
        '
        Me.btnEliminaCliente.Location = New System.Drawing.Point(12, 59)
        Me.btnEliminaCliente.Name = "btnEliminaCliente"
        Me.btnEliminaCliente.Size = New System.Drawing.Size(122, 43)
        Me.btnEliminaCliente.TabIndex = 228
        Me.btnEliminaCliente.Text = "Elimina scheda"
        Me.btnEliminaCliente.UseVisualStyleBackColor = True
        '
        'Salvabutt
        '
        Me.Salvabutt.Location = New System.Drawing.Point(12, 9)
        Me.Salvabutt.Name = "Salvabutt"
        Me.Salvabutt.Size = New System.Drawing.Size(122, 47)
        Me.Salvabutt.TabIndex = 227
        Me.Salvabutt.Text = "Salva"
        Me.Salvabutt.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(706, 487)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(13, 13)
        Me.Label32.TabIndex = 256
        Me.Label32.Text = "+"
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.AllowUserToOrderColumns = True
        Me.griglia.AllowUserToResizeRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.griglia.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.griglia.BackgroundColor = System.Drawing.Color.Moccasin
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.griglia.DefaultCellStyle = DataGridViewCellStyle6
        Me.griglia.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.griglia.Location = New System.Drawing.Point(141, 507)
        Me.griglia.Name = "griglia"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.griglia.RowHeadersVisible = False
        Me.griglia.Size = New System.Drawing.Size(725, 112)
        Me.griglia.TabIndex = 254
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(791, 454)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(75, 48)
        Me.btn_ok.TabIndex = 15
        Me.btn_ok.Text = "Ok"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'articolo
        '
        Me.articolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.articolo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.articolo.Location = New System.Drawing.Point(392, 454)
        Me.articolo.Name = "articolo"
        Me.articolo.Size = New System.Drawing.Size(393, 23)
        Me.articolo.TabIndex = 251
        '
        'idriga
        '
        Me.idriga.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.idriga.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idriga.Location = New System.Drawing.Point(873, 534)
        Me.idriga.Name = "idriga"
        Me.idriga.Size = New System.Drawing.Size(46, 23)
        Me.idriga.TabIndex = 263
        '
        'idarticolo
        '
        Me.idarticolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.idarticolo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idarticolo.Location = New System.Drawing.Point(873, 568)
        Me.idarticolo.Name = "idarticolo"
        Me.idarticolo.Size = New System.Drawing.Size(46, 23)
        Me.idarticolo.TabIndex = 264
        '
        'id_temp
        '
        Me.id_temp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.id_temp.Location = New System.Drawing.Point(533, 36)
        Me.id_temp.Multiline = True
        Me.id_temp.Name = "id_temp"
        Me.id_temp.Size = New System.Drawing.Size(45, 20)
        Me.id_temp.TabIndex = 265
        Me.id_temp.Tipo = 0
        '
        'Sconto2
        '
        Me.Sconto2.BackColor = System.Drawing.Color.White
        Me.Sconto2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Sconto2.Location = New System.Drawing.Point(725, 487)
        Me.Sconto2.Name = "Sconto2"
        Me.Sconto2.Size = New System.Drawing.Size(33, 20)
        Me.Sconto2.TabIndex = 14
        Me.Sconto2.Tipo = 0
        '
        'sconto1
        '
        Me.sconto1.BackColor = System.Drawing.Color.White
        Me.sconto1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.sconto1.Location = New System.Drawing.Point(669, 487)
        Me.sconto1.Name = "sconto1"
        Me.sconto1.Size = New System.Drawing.Size(33, 20)
        Me.sconto1.TabIndex = 13
        Me.sconto1.Tipo = 0
        '
        'prezzou
        '
        Me.prezzou.BackColor = System.Drawing.Color.White
        Me.prezzou.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prezzou.Location = New System.Drawing.Point(489, 484)
        Me.prezzou.Name = "prezzou"
        Me.prezzou.Size = New System.Drawing.Size(117, 20)
        Me.prezzou.TabIndex = 12
        Me.prezzou.Tipo = 0
        '
        'quantità
        '
        Me.quantità.BackColor = System.Drawing.Color.White
        Me.quantità.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.quantità.Location = New System.Drawing.Point(273, 482)
        Me.quantità.Name = "quantità"
        Me.quantità.Size = New System.Drawing.Size(117, 20)
        Me.quantità.TabIndex = 11
        Me.quantità.Tipo = 0
        '
        'codice
        '
        Me.codice.BackColor = System.Drawing.Color.White
        Me.codice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codice.Location = New System.Drawing.Point(269, 455)
        Me.codice.Name = "codice"
        Me.codice.Size = New System.Drawing.Size(117, 20)
        Me.codice.TabIndex = 10
        Me.codice.Tipo = 0
        '
        'data
        '
        Me.data.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.data.Location = New System.Drawing.Point(273, 9)
        Me.data.Name = "data"
        Me.data.Size = New System.Drawing.Size(103, 20)
        Me.data.TabIndex = 0
        Me.data.Tipo = 1
        '
        'id
        '
        Me.id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.id.Location = New System.Drawing.Point(584, 38)
        Me.id.Multiline = True
        Me.id.Name = "id"
        Me.id.Size = New System.Drawing.Size(45, 20)
        Me.id.TabIndex = 230
        Me.id.Tipo = 0
        '
        'idautomezzo
        '
        Me.idautomezzo.BackColor = System.Drawing.Color.White
        Me.idautomezzo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idautomezzo.Location = New System.Drawing.Point(276, 225)
        Me.idautomezzo.Name = "idautomezzo"
        Me.idautomezzo.Size = New System.Drawing.Size(53, 20)
        Me.idautomezzo.TabIndex = 7
        Me.idautomezzo.Tipo = 0
        '
        'automezzo_d
        '
        Me.automezzo_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.automezzo_d.Location = New System.Drawing.Point(334, 225)
        Me.automezzo_d.Multiline = True
        Me.automezzo_d.Name = "automezzo_d"
        Me.automezzo_d.Size = New System.Drawing.Size(357, 20)
        Me.automezzo_d.TabIndex = 226
        Me.automezzo_d.Tipo = 0
        '
        'note
        '
        Me.note.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.note.Location = New System.Drawing.Point(275, 289)
        Me.note.MaxLength = 255
        Me.note.Multiline = True
        Me.note.Name = "note"
        Me.note.Size = New System.Drawing.Size(353, 63)
        Me.note.TabIndex = 9
        Me.note.Tipo = 0
        '
        'idcliente
        '
        Me.idcliente.BackColor = System.Drawing.Color.White
        Me.idcliente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idcliente.Location = New System.Drawing.Point(275, 36)
        Me.idcliente.Name = "idcliente"
        Me.idcliente.Size = New System.Drawing.Size(53, 20)
        Me.idcliente.TabIndex = 2
        Me.idcliente.Tipo = 0
        '
        'cliente_d
        '
        Me.cliente_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cliente_d.Location = New System.Drawing.Point(275, 62)
        Me.cliente_d.Multiline = True
        Me.cliente_d.Name = "cliente_d"
        Me.cliente_d.Size = New System.Drawing.Size(357, 80)
        Me.cliente_d.TabIndex = 202
        Me.cliente_d.TabStop = False
        Me.cliente_d.Tipo = 0
        '
        'Numero
        '
        Me.Numero.BackColor = System.Drawing.Color.White
        Me.Numero.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Numero.Location = New System.Drawing.Point(457, 9)
        Me.Numero.Name = "Numero"
        Me.Numero.Size = New System.Drawing.Size(100, 20)
        Me.Numero.TabIndex = 1
        Me.Numero.Tipo = 0
        '
        'clitripartenza
        '
        Me.clitripartenza.BackColor = System.Drawing.Color.White
        Me.clitripartenza.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.clitripartenza.Location = New System.Drawing.Point(276, 144)
        Me.clitripartenza.Name = "clitripartenza"
        Me.clitripartenza.Size = New System.Drawing.Size(100, 20)
        Me.clitripartenza.TabIndex = 3
        Me.clitripartenza.Tipo = 0
        '
        'clitririentro
        '
        Me.clitririentro.BackColor = System.Drawing.Color.White
        Me.clitririentro.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.clitririentro.Location = New System.Drawing.Point(517, 146)
        Me.clitririentro.Name = "clitririentro"
        Me.clitririentro.Size = New System.Drawing.Size(100, 20)
        Me.clitririentro.TabIndex = 4
        Me.clitririentro.Tipo = 0
        '
        'kmrientro
        '
        Me.kmrientro.BackColor = System.Drawing.Color.White
        Me.kmrientro.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.kmrientro.Location = New System.Drawing.Point(517, 170)
        Me.kmrientro.Name = "kmrientro"
        Me.kmrientro.Size = New System.Drawing.Size(100, 20)
        Me.kmrientro.TabIndex = 6
        Me.kmrientro.Tipo = 0
        '
        'kmpartenza
        '
        Me.kmpartenza.BackColor = System.Drawing.Color.White
        Me.kmpartenza.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.kmpartenza.Location = New System.Drawing.Point(276, 168)
        Me.kmpartenza.Name = "kmpartenza"
        Me.kmpartenza.Size = New System.Drawing.Size(100, 20)
        Me.kmpartenza.TabIndex = 5
        Me.kmpartenza.Tipo = 0
        '
        'Iddipendente
        '
        Me.Iddipendente.BackColor = System.Drawing.Color.White
        Me.Iddipendente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Iddipendente.Location = New System.Drawing.Point(276, 248)
        Me.Iddipendente.Name = "Iddipendente"
        Me.Iddipendente.Size = New System.Drawing.Size(53, 20)
        Me.Iddipendente.TabIndex = 8
        Me.Iddipendente.Tipo = 0
        '
        'dipendente
        '
        Me.dipendente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dipendente.Location = New System.Drawing.Point(334, 248)
        Me.dipendente.Multiline = True
        Me.dipendente.Name = "dipendente"
        Me.dipendente.Size = New System.Drawing.Size(357, 20)
        Me.dipendente.TabIndex = 280
        Me.dipendente.Tipo = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(872, 507)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(47, 22)
        Me.Button1.TabIndex = 281
        Me.Button1.Text = "-"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmchiamatefoglioviaggio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnChiudi
        Me.ClientSize = New System.Drawing.Size(940, 601)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Iddipendente)
        Me.Controls.Add(Me.dipendente)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Me.kmrientro)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.kmpartenza)
        Me.Controls.Add(Label15)
        Me.Controls.Add(Me.clitririentro)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Me.clitripartenza)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.Numero)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.id_temp)
        Me.Controls.Add(Me.idarticolo)
        Me.Controls.Add(Me.idriga)
        Me.Controls.Add(Me.Sconto2)
        Me.Controls.Add(Me.sconto1)
        Me.Controls.Add(Me.prezzou)
        Me.Controls.Add(Me.quantità)
        Me.Controls.Add(Me.codice)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Label31)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Me.articolo)
        Me.Controls.Add(Label14)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.id)
        Me.Controls.Add(Me.BtnChiudi)
        Me.Controls.Add(Me.btnEliminaCliente)
        Me.Controls.Add(Me.Salvabutt)
        Me.Controls.Add(Me.idautomezzo)
        Me.Controls.Add(Me.automezzo_d)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label11)
        Me.Controls.Add(cccccc)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.idcliente)
        Me.Controls.Add(Me.cliente_d)
        Me.Controls.Add(lblCodice)
        Me.Name = "frmfoglioviaggio"
        Me.Text = "Scheda intervento"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents idcliente As Welvovik.TestoG
    Friend WithEvents cliente_d As Welvovik.TestoG
    Friend WithEvents note As Welvovik.TestoG
    Friend WithEvents idautomezzo As Welvovik.TestoG
    Friend WithEvents automezzo_d As Welvovik.TestoG
    Friend WithEvents BtnChiudi As System.Windows.Forms.Button
    Friend WithEvents btnEliminaCliente As System.Windows.Forms.Button
    Friend WithEvents Salvabutt As System.Windows.Forms.Button
    Friend WithEvents id As Welvovik.TestoG
    Friend WithEvents data As Welvovik.TestoG
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents articolo As System.Windows.Forms.Label
    Friend WithEvents codice As Welvovik.TestoG
    Friend WithEvents quantità As Welvovik.TestoG
    Friend WithEvents prezzou As Welvovik.TestoG
    Friend WithEvents sconto1 As Welvovik.TestoG
    Friend WithEvents Sconto2 As Welvovik.TestoG
    Friend WithEvents idriga As System.Windows.Forms.Label
    Friend WithEvents idarticolo As System.Windows.Forms.Label
    Friend WithEvents id_temp As Welvovik.TestoG
    Friend WithEvents Numero As Welvovik.TestoG
    Friend WithEvents clitripartenza As Welvovik.TestoG
    Friend WithEvents clitririentro As Welvovik.TestoG
    Friend WithEvents kmrientro As Welvovik.TestoG
    Friend WithEvents kmpartenza As Welvovik.TestoG
    Friend WithEvents Iddipendente As Welvovik.TestoG
    Friend WithEvents dipendente As Welvovik.TestoG
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
