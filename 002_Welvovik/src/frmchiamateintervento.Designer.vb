<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmchiamateintervento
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
    'Può essere modificata in Progettazione Windows Form.  Non modificarla all'interno dell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label22 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label31 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmchiamateintervento))
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.BtnChiudi = New System.Windows.Forms.Button()
        Me.btnEliminaCliente = New System.Windows.Forms.Button()
        Me.Salvabutt = New System.Windows.Forms.Button()
        Me.idtipointervento = New System.Windows.Forms.ComboBox()
        Me.apparecchi = New System.Windows.Forms.CheckedListBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.articolo = New System.Windows.Forms.Label()
        Me.idriga = New System.Windows.Forms.Label()
        Me.idarticolo = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.id_temp = New Welvovik.TestoG()
        Me.Sconto2 = New Welvovik.TestoG()
        Me.sconto1 = New Welvovik.TestoG()
        Me.prezzou = New Welvovik.TestoG()
        Me.quantità = New Welvovik.TestoG()
        Me.codice = New Welvovik.TestoG()
        Me.datachiamata = New Welvovik.TestoG()
        Me.idchiamata = New Welvovik.TestoG()
        Me.data = New Welvovik.TestoG()
        Me.id = New Welvovik.TestoG()
        Me.idtecnico = New Welvovik.TestoG()
        Me.tecnico_d = New Welvovik.TestoG()
        Me.noteintervento = New Welvovik.TestoG()
        Me.idcliente = New Welvovik.TestoG()
        Me.cliente_d = New Welvovik.TestoG()
        Me.Button2 = New System.Windows.Forms.Button()
        Label22 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label31 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label22
        '
        Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label22.Location = New System.Drawing.Point(140, 36)
        Label22.Name = "lblCodice"
        Label22.Size = New System.Drawing.Size(129, 20)
        Label22.TabIndex = 201
        Label22.Text = "Codice cliente"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(141, 168)
        Label2.Name = "Label3"
        Label2.Size = New System.Drawing.Size(128, 20)
        Label2.TabIndex = 205
        Label2.Text = "Apparecchi"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(141, 256)
        Label9.Name = "cccccc"
        Label9.Size = New System.Drawing.Size(128, 20)
        Label9.TabIndex = 213
        Label9.Text = "Note intervento"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(138, 326)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(129, 20)
        Label11.TabIndex = 225
        Label11.Text = "Tecnico"
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(139, 9)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(128, 20)
        Label12.TabIndex = 232
        Label12.Text = "Data intervento"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(141, 145)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(128, 20)
        Label1.TabIndex = 241
        Label1.Text = "Tipo intervento"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(140, 363)
        Label4.Name = "Label2"
        Label4.Size = New System.Drawing.Size(549, 20)
        Label4.TabIndex = 225
        Label4.Text = "Chiamata"
        Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(141, 395)
        Label6.Name = "Label4"
        Label6.Size = New System.Drawing.Size(128, 20)
        Label6.TabIndex = 243
        Label6.Text = "Id chiamata"
        '
        'Label31
        '
        Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label31.Location = New System.Drawing.Point(334, 395)
        Label31.Name = "Label6"
        Label31.Size = New System.Drawing.Size(86, 20)
        Label31.TabIndex = 245
        Label31.Text = "data chiamata"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(612, 486)
        Label5.Name = "Label31"
        Label5.Size = New System.Drawing.Size(51, 20)
        Label5.TabIndex = 255
        Label5.Text = "Sconti"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(392, 484)
        Label13.Name = "Label5"
        Label13.Size = New System.Drawing.Size(91, 20)
        Label13.TabIndex = 253
        Label13.Text = "Prezzo"
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(141, 480)
        Label14.Name = "Label13"
        Label14.Size = New System.Drawing.Size(122, 20)
        Label14.TabIndex = 252
        Label14.Text = "Quantità"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(141, 455)
        Label7.Name = "Label14"
        Label7.Size = New System.Drawing.Size(122, 20)
        Label7.TabIndex = 250
        Label7.Text = "Articolo"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(140, 422)
        Label8.Name = "Label7"
        Label8.Size = New System.Drawing.Size(549, 20)
        Label8.TabIndex = 257
        Label8.Text = "Materiale"
        Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label3.Location = New System.Drawing.Point(715, 24)
        Label3.Name = "Label8"
        Label3.Size = New System.Drawing.Size(213, 118)
        Label3.TabIndex = 267
        Label3.Text = "Scheda intervento"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'idtipointervento
        '
        Me.idtipointervento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.idtipointervento.FormattingEnabled = True
        Me.idtipointervento.Location = New System.Drawing.Point(275, 146)
        Me.idtipointervento.Name = "idtipointervento"
        Me.idtipointervento.Size = New System.Drawing.Size(427, 21)
        Me.idtipointervento.TabIndex = 2
        '
        'apparecchi
        '
        Me.apparecchi.FormattingEnabled = True
        Me.apparecchi.Location = New System.Drawing.Point(274, 168)
        Me.apparecchi.Name = "apparecchi"
        Me.apparecchi.Size = New System.Drawing.Size(358, 79)
        Me.apparecchi.TabIndex = 3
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
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.griglia.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.griglia.BackgroundColor = System.Drawing.Color.Moccasin
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.griglia.DefaultCellStyle = DataGridViewCellStyle15
        Me.griglia.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.griglia.Location = New System.Drawing.Point(141, 507)
        Me.griglia.Name = "griglia"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.griglia.RowHeadersVisible = False
        Me.griglia.Size = New System.Drawing.Size(725, 112)
        Me.griglia.TabIndex = 254
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(791, 454)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(75, 48)
        Me.btn_ok.TabIndex = 12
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
        Me.idriga.Location = New System.Drawing.Point(873, 536)
        Me.idriga.Name = "idriga"
        Me.idriga.Size = New System.Drawing.Size(46, 23)
        Me.idriga.TabIndex = 263
        '
        'idarticolo
        '
        Me.idarticolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.idarticolo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idarticolo.Location = New System.Drawing.Point(873, 570)
        Me.idarticolo.Name = "idarticolo"
        Me.idarticolo.Size = New System.Drawing.Size(46, 23)
        Me.idarticolo.TabIndex = 264
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(545, 394)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 25)
        Me.Button1.TabIndex = 266
        Me.Button1.Text = "Chiamata"
        Me.Button1.UseVisualStyleBackColor = True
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
        Me.Sconto2.TabIndex = 11
        Me.Sconto2.Tipo = 0
        '
        'sconto1
        '
        Me.sconto1.BackColor = System.Drawing.Color.White
        Me.sconto1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.sconto1.Location = New System.Drawing.Point(669, 487)
        Me.sconto1.Name = "sconto1"
        Me.sconto1.Size = New System.Drawing.Size(33, 20)
        Me.sconto1.TabIndex = 10
        Me.sconto1.Tipo = 0
        '
        'prezzou
        '
        Me.prezzou.BackColor = System.Drawing.Color.White
        Me.prezzou.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prezzou.Location = New System.Drawing.Point(489, 484)
        Me.prezzou.Name = "prezzou"
        Me.prezzou.Size = New System.Drawing.Size(117, 20)
        Me.prezzou.TabIndex = 9
        Me.prezzou.Tipo = 0
        '
        'quantità
        '
        Me.quantità.BackColor = System.Drawing.Color.White
        Me.quantità.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.quantità.Location = New System.Drawing.Point(273, 482)
        Me.quantità.Name = "quantità"
        Me.quantità.Size = New System.Drawing.Size(117, 20)
        Me.quantità.TabIndex = 8
        Me.quantità.Tipo = 0
        '
        'codice
        '
        Me.codice.BackColor = System.Drawing.Color.White
        Me.codice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codice.Location = New System.Drawing.Point(269, 455)
        Me.codice.Name = "codice"
        Me.codice.Size = New System.Drawing.Size(117, 20)
        Me.codice.TabIndex = 7
        Me.codice.Tipo = 0
        '
        'datachiamata
        '
        Me.datachiamata.BackColor = System.Drawing.Color.Turquoise
        Me.datachiamata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.datachiamata.Location = New System.Drawing.Point(426, 395)
        Me.datachiamata.Name = "datachiamata"
        Me.datachiamata.Size = New System.Drawing.Size(113, 20)
        Me.datachiamata.TabIndex = 244
        Me.datachiamata.Tipo = 0
        '
        'idchiamata
        '
        Me.idchiamata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idchiamata.Location = New System.Drawing.Point(275, 395)
        Me.idchiamata.Name = "idchiamata"
        Me.idchiamata.Size = New System.Drawing.Size(53, 20)
        Me.idchiamata.TabIndex = 6
        Me.idchiamata.Tipo = 0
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
        'idtecnico
        '
        Me.idtecnico.BackColor = System.Drawing.Color.White
        Me.idtecnico.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idtecnico.Location = New System.Drawing.Point(273, 326)
        Me.idtecnico.Name = "idtecnico"
        Me.idtecnico.Size = New System.Drawing.Size(53, 20)
        Me.idtecnico.TabIndex = 5
        Me.idtecnico.Tipo = 0
        '
        'tecnico_d
        '
        Me.tecnico_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tecnico_d.Location = New System.Drawing.Point(331, 326)
        Me.tecnico_d.Multiline = True
        Me.tecnico_d.Name = "tecnico_d"
        Me.tecnico_d.Size = New System.Drawing.Size(357, 20)
        Me.tecnico_d.TabIndex = 226
        Me.tecnico_d.Tipo = 0
        '
        'noteintervento
        '
        Me.noteintervento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.noteintervento.Location = New System.Drawing.Point(275, 256)
        Me.noteintervento.MaxLength = 255
        Me.noteintervento.Multiline = True
        Me.noteintervento.Name = "noteintervento"
        Me.noteintervento.Size = New System.Drawing.Size(353, 63)
        Me.noteintervento.TabIndex = 4
        Me.noteintervento.Tipo = 0
        '
        'idcliente
        '
        Me.idcliente.BackColor = System.Drawing.Color.White
        Me.idcliente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idcliente.Location = New System.Drawing.Point(275, 36)
        Me.idcliente.Name = "idcliente"
        Me.idcliente.Size = New System.Drawing.Size(53, 20)
        Me.idcliente.TabIndex = 1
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
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(872, 507)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(47, 22)
        Me.Button2.TabIndex = 13
        Me.Button2.Text = "-"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frmchiamateintervento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnChiudi
        Me.ClientSize = New System.Drawing.Size(940, 601)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.id_temp)
        Me.Controls.Add(Me.idarticolo)
        Me.Controls.Add(Me.idriga)
        Me.Controls.Add(Me.Sconto2)
        Me.Controls.Add(Me.sconto1)
        Me.Controls.Add(Me.prezzou)
        Me.Controls.Add(Me.quantità)
        Me.Controls.Add(Me.codice)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Label14)
        Me.Controls.Add(Me.articolo)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.apparecchi)
        Me.Controls.Add(Label31)
        Me.Controls.Add(Me.datachiamata)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.idchiamata)
        Me.Controls.Add(Me.idtipointervento)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.id)
        Me.Controls.Add(Me.BtnChiudi)
        Me.Controls.Add(Me.btnEliminaCliente)
        Me.Controls.Add(Me.Salvabutt)
        Me.Controls.Add(Me.idtecnico)
        Me.Controls.Add(Me.tecnico_d)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Label11)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Me.noteintervento)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.idcliente)
        Me.Controls.Add(Me.cliente_d)
        Me.Controls.Add(Label22)
        Me.Name = "frmchiamateintervento"
        Me.Text = "Scheda intervento"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents idcliente As TestoG
    Friend WithEvents cliente_d As TestoG
    Friend WithEvents noteintervento As TestoG
    Friend WithEvents idtecnico As TestoG
    Friend WithEvents tecnico_d As TestoG
    Friend WithEvents BtnChiudi As System.Windows.Forms.Button
    Friend WithEvents btnEliminaCliente As System.Windows.Forms.Button
    Friend WithEvents Salvabutt As System.Windows.Forms.Button
    Friend WithEvents id As TestoG
    Friend WithEvents data As TestoG
    Friend WithEvents idtipointervento As System.Windows.Forms.ComboBox
    Friend WithEvents idchiamata As TestoG
    Friend WithEvents datachiamata As TestoG
    Friend WithEvents apparecchi As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents articolo As System.Windows.Forms.Label
    Friend WithEvents codice As TestoG
    Friend WithEvents quantità As TestoG
    Friend WithEvents prezzou As TestoG
    Friend WithEvents sconto1 As TestoG
    Friend WithEvents Sconto2 As TestoG
    Friend WithEvents idriga As System.Windows.Forms.Label
    Friend WithEvents idarticolo As System.Windows.Forms.Label
    Friend WithEvents id_temp As TestoG
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
