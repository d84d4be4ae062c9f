<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmpartitarioModRiga
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Label1 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.modpag = New System.Windows.Forms.Label()
        Me.ProgFattureRicevute = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.id = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.iddocumento = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.elencoaccount = New System.Windows.Forms.DataGridView()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.totale = New Welvovik.TestoG()
        Me.PROTOCOLLOFATTURE = New Welvovik.TestoG()
        Me.scadenza = New Welvovik.TestoG()
        Me.Tipo = New Welvovik.TestoG()
        Me.cig = New Welvovik.TestoG()
        Me.Note = New Welvovik.TestoG()
        Me.totaledoc = New Welvovik.TestoG()
        Me.codpagamento = New Welvovik.TestoG()
        Me.data = New Welvovik.TestoG()
        Me.numdoc = New Welvovik.TestoG()
        Me.tipodocUMENTO = New Welvovik.TestoG()
        Me.codcliente = New Welvovik.TestoG()
        Me.cliente_d = New Welvovik.TestoG()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.nomefileXML = New Welvovik.TestoG()
        Me.XML = New Welvovik.TestoG()
        Label1 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        CType(Me.elencoaccount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(121, 277)
        Label1.Name = "Label9"
        Label1.Size = New System.Drawing.Size(129, 20)
        Label1.TabIndex = 218
        Label1.Text = "Mod. di pagamento"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(121, 121)
        Label8.Name = "Label5"
        Label8.Size = New System.Drawing.Size(129, 20)
        Label8.TabIndex = 217
        Label8.Text = "Data documento"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(121, 149)
        Label3.Name = "Label2"
        Label3.Size = New System.Drawing.Size(129, 20)
        Label3.TabIndex = 215
        Label3.Text = "Numero documento"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(355, 149)
        Label4.Name = "Label11"
        Label4.Size = New System.Drawing.Size(127, 20)
        Label4.TabIndex = 214
        Label4.Text = "Tipo documento"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(117, 9)
        Label5.Name = "lblCodice"
        Label5.Size = New System.Drawing.Size(129, 20)
        Label5.TabIndex = 212
        Label5.Text = "Codice anagrafica"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(121, 174)
        Label6.Name = "Label1"
        Label6.Size = New System.Drawing.Size(129, 20)
        Label6.TabIndex = 224
        Label6.Text = "Importo totale documento"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(121, 199)
        Label7.Name = "Label3"
        Label7.Size = New System.Drawing.Size(127, 20)
        Label7.TabIndex = 226
        Label7.Text = "Note"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(121, 225)
        Label9.Name = "Label13"
        Label9.Size = New System.Drawing.Size(127, 20)
        Label9.TabIndex = 240
        Label9.Text = "Cig"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(117, 37)
        Label10.Name = "Label14"
        Label10.Size = New System.Drawing.Size(78, 20)
        Label10.TabIndex = 243
        Label10.Text = "Tipo (C/F/A)"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(353, 123)
        Label11.Name = "Label4"
        Label11.Size = New System.Drawing.Size(129, 20)
        Label11.TabIndex = 249
        Label11.Text = "Data scadenza"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(121, 249)
        Label2.Name = "Label6"
        Label2.Size = New System.Drawing.Size(127, 20)
        Label2.TabIndex = 252
        Label2.Text = "Protocollo"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(355, 174)
        Label13.Name = "Label7"
        Label13.Size = New System.Drawing.Size(129, 20)
        Label13.TabIndex = 254
        Label13.Text = "Importo rata"
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(123, 304)
        Label14.Name = "Label8"
        Label14.Size = New System.Drawing.Size(127, 20)
        Label14.TabIndex = 330
        Label14.Text = "Nome file XML"
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(123, 327)
        Label12.Name = "Label10"
        Label12.Size = New System.Drawing.Size(127, 20)
        Label12.TabIndex = 332
        Label12.Text = "XML Fattura elettronica"
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(12, 292)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(99, 39)
        Me.btn_chiudi.TabIndex = 14
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(311, 9)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 220
        Me.Button3.Text = "Anagrafica"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'modpag
        '
        Me.modpag.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.modpag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.modpag.Location = New System.Drawing.Point(305, 277)
        Me.modpag.Name = "modpag"
        Me.modpag.Size = New System.Drawing.Size(336, 20)
        Me.modpag.TabIndex = 219
        Me.modpag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgFattureRicevute
        '
        Me.ProgFattureRicevute.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ProgFattureRicevute.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ProgFattureRicevute.Location = New System.Drawing.Point(512, 6)
        Me.ProgFattureRicevute.Name = "ProgFattureRicevute"
        Me.ProgFattureRicevute.Size = New System.Drawing.Size(97, 20)
        Me.ProgFattureRicevute.TabIndex = 241
        Me.ProgFattureRicevute.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'id
        '
        Me.id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.id.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.id.Location = New System.Drawing.Point(435, 6)
        Me.id.Name = "id"
        Me.id.Size = New System.Drawing.Size(71, 20)
        Me.id.TabIndex = 244
        Me.id.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 198)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(99, 39)
        Me.Button1.TabIndex = 245
        Me.Button1.Text = "Corpo documento"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'iddocumento
        '
        Me.iddocumento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.iddocumento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.iddocumento.Location = New System.Drawing.Point(615, 5)
        Me.iddocumento.Name = "iddocumento"
        Me.iddocumento.Size = New System.Drawing.Size(77, 20)
        Me.iddocumento.TabIndex = 246
        Me.iddocumento.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(12, 9)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(99, 39)
        Me.Button2.TabIndex = 247
        Me.Button2.Text = "Salva modifiche"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button4.Location = New System.Drawing.Point(12, 149)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(99, 39)
        Me.Button4.TabIndex = 250
        Me.Button4.Text = "Contabilità"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'elencoaccount
        '
        Me.elencoaccount.AllowDrop = True
        Me.elencoaccount.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.LightCyan
        Me.elencoaccount.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.elencoaccount.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.elencoaccount.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.elencoaccount.DefaultCellStyle = DataGridViewCellStyle11
        Me.elencoaccount.Location = New System.Drawing.Point(713, 6)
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
        Me.elencoaccount.Size = New System.Drawing.Size(228, 213)
        Me.elencoaccount.TabIndex = 325
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(12, 243)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(99, 39)
        Me.Button5.TabIndex = 326
        Me.Button5.Text = "Corpo documento da storico"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(12, 52)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(99, 39)
        Me.Button6.TabIndex = 327
        Me.Button6.Text = "Fattura elettronica"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'totale
        '
        Me.totale.Location = New System.Drawing.Point(490, 174)
        Me.totale.Name = "totale"
        Me.totale.Size = New System.Drawing.Size(93, 20)
        Me.totale.TabIndex = 253
        Me.totale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totale.Tipo = 2
        '
        'PROTOCOLLOFATTURE
        '
        Me.PROTOCOLLOFATTURE.Location = New System.Drawing.Point(254, 249)
        Me.PROTOCOLLOFATTURE.Name = "PROTOCOLLOFATTURE"
        Me.PROTOCOLLOFATTURE.Size = New System.Drawing.Size(95, 20)
        Me.PROTOCOLLOFATTURE.TabIndex = 251
        Me.PROTOCOLLOFATTURE.Tipo = 0
        '
        'scadenza
        '
        Me.scadenza.Location = New System.Drawing.Point(488, 123)
        Me.scadenza.Name = "scadenza"
        Me.scadenza.Size = New System.Drawing.Size(93, 20)
        Me.scadenza.TabIndex = 248
        Me.scadenza.Tipo = 1
        '
        'Tipo
        '
        Me.Tipo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Tipo.Location = New System.Drawing.Point(201, 36)
        Me.Tipo.Name = "Tipo"
        Me.Tipo.Size = New System.Drawing.Size(45, 20)
        Me.Tipo.TabIndex = 242
        Me.Tipo.Tipo = 0
        '
        'cig
        '
        Me.cig.Location = New System.Drawing.Point(254, 225)
        Me.cig.MaxLength = 255
        Me.cig.Name = "cig"
        Me.cig.Size = New System.Drawing.Size(387, 20)
        Me.cig.TabIndex = 6
        Me.cig.Tipo = 0
        '
        'Note
        '
        Me.Note.Location = New System.Drawing.Point(254, 199)
        Me.Note.MaxLength = 255
        Me.Note.Name = "Note"
        Me.Note.Size = New System.Drawing.Size(387, 20)
        Me.Note.TabIndex = 5
        Me.Note.Tipo = 0
        '
        'totaledoc
        '
        Me.totaledoc.Location = New System.Drawing.Point(256, 174)
        Me.totaledoc.Name = "totaledoc"
        Me.totaledoc.Size = New System.Drawing.Size(93, 20)
        Me.totaledoc.TabIndex = 4
        Me.totaledoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totaledoc.Tipo = 2
        '
        'codpagamento
        '
        Me.codpagamento.Location = New System.Drawing.Point(256, 277)
        Me.codpagamento.Name = "codpagamento"
        Me.codpagamento.Size = New System.Drawing.Size(43, 20)
        Me.codpagamento.TabIndex = 7
        Me.codpagamento.Tipo = 0
        '
        'data
        '
        Me.data.Location = New System.Drawing.Point(256, 121)
        Me.data.Name = "data"
        Me.data.Size = New System.Drawing.Size(93, 20)
        Me.data.TabIndex = 1
        Me.data.Tipo = 1
        '
        'numdoc
        '
        Me.numdoc.Location = New System.Drawing.Point(254, 149)
        Me.numdoc.Name = "numdoc"
        Me.numdoc.Size = New System.Drawing.Size(95, 20)
        Me.numdoc.TabIndex = 2
        Me.numdoc.Tipo = 0
        '
        'tipodocUMENTO
        '
        Me.tipodocUMENTO.Location = New System.Drawing.Point(488, 149)
        Me.tipodocUMENTO.Name = "tipodocUMENTO"
        Me.tipodocUMENTO.Size = New System.Drawing.Size(155, 20)
        Me.tipodocUMENTO.TabIndex = 3
        Me.tipodocUMENTO.Tipo = 0
        '
        'codcliente
        '
        Me.codcliente.BackColor = System.Drawing.Color.White
        Me.codcliente.Location = New System.Drawing.Point(252, 9)
        Me.codcliente.Name = "codcliente"
        Me.codcliente.Size = New System.Drawing.Size(53, 20)
        Me.codcliente.TabIndex = 0
        Me.codcliente.Tipo = 0
        '
        'cliente_d
        '
        Me.cliente_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cliente_d.Location = New System.Drawing.Point(252, 35)
        Me.cliente_d.Multiline = True
        Me.cliente_d.Name = "cliente_d"
        Me.cliente_d.Size = New System.Drawing.Size(357, 80)
        Me.cliente_d.TabIndex = 213
        Me.cliente_d.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cliente_d.Tipo = 0
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(12, 97)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(99, 39)
        Me.Button7.TabIndex = 328
        Me.Button7.Text = "Invio Fattura elettronica"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'nomefileXML
        '
        Me.nomefileXML.Location = New System.Drawing.Point(256, 304)
        Me.nomefileXML.Name = "nomefileXML"
        Me.nomefileXML.Size = New System.Drawing.Size(387, 20)
        Me.nomefileXML.TabIndex = 329
        Me.nomefileXML.Tipo = 0
        '
        'XML
        '
        Me.XML.Location = New System.Drawing.Point(256, 327)
        Me.XML.Multiline = True
        Me.XML.Name = "XML"
        Me.XML.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.XML.Size = New System.Drawing.Size(387, 101)
        Me.XML.TabIndex = 333
        Me.XML.Tipo = 0
        '
        'frmpartitarioModRiga
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(953, 512)
        Me.Controls.Add(Me.XML)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Me.nomefileXML)
        Me.Controls.Add(Label14)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.elencoaccount)
        Me.Controls.Add(Me.totale)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Me.PROTOCOLLOFATTURE)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.scadenza)
        Me.Controls.Add(Label11)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.iddocumento)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.id)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Me.Tipo)
        Me.Controls.Add(Me.ProgFattureRicevute)
        Me.Controls.Add(Me.cig)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Me.Note)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.totaledoc)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.modpag)
        Me.Controls.Add(Me.codpagamento)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.numdoc)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.tipodocUMENTO)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.codcliente)
        Me.Controls.Add(Me.cliente_d)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Name = "frmpartitarioModRiga"
        Me.Text = "Modifica scadenza"
        CType(Me.elencoaccount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents modpag As System.Windows.Forms.Label
    Friend WithEvents codpagamento As Welvovik.TestoG
    Friend WithEvents data As Welvovik.TestoG
    Friend WithEvents numdoc As Welvovik.TestoG
    Friend WithEvents tipodocUMENTO As Welvovik.TestoG
    Friend WithEvents codcliente As Welvovik.TestoG
    Friend WithEvents cliente_d As Welvovik.TestoG
    Friend WithEvents totaledoc As Welvovik.TestoG
    Friend WithEvents Note As Welvovik.TestoG
    Friend WithEvents cig As Welvovik.TestoG
    Friend WithEvents ProgFattureRicevute As System.Windows.Forms.Label
    Friend WithEvents Tipo As Welvovik.TestoG
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents id As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents iddocumento As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents scadenza As Welvovik.TestoG
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents PROTOCOLLOFATTURE As Welvovik.TestoG
    Friend WithEvents totale As Welvovik.TestoG
    Friend WithEvents elencoaccount As System.Windows.Forms.DataGridView
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents nomefileXML As TestoG
    Friend WithEvents XML As TestoG
End Class
