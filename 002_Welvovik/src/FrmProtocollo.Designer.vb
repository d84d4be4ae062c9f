<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProtocollo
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
        Me.components = New System.ComponentModel.Container()
        Dim Label1 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim Label19 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmProtocollo))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.idanagrafica_desc = New System.Windows.Forms.Label()
        Me.Id = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Uscita = New System.Windows.Forms.RadioButton()
        Me.Entrata = New System.Windows.Forms.RadioButton()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.dataregistrazione = New System.Windows.Forms.TextBox()
        Me.command7 = New System.Windows.Forms.Button()
        Me.btn_salva = New System.Windows.Forms.Button()
        Me.PrintDocumentEtichetta = New System.Drawing.Printing.PrintDocument()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PrintDocumentLetteraProtocollo = New System.Drawing.Printing.PrintDocument()
        Me.data = New Welvovik.TestoG()
        Me.Allegati = New Welvovik.TestoG()
        Me.tipocorrispondenza = New Welvovik.TestoG()
        Me.Email = New Welvovik.TestoG()
        Me.Soggetto = New Welvovik.TestoG()
        Me.IdAnagrafica = New Welvovik.TestoG()
        Me.Oggetto = New Welvovik.TestoG()
        Me.Progressivo = New Welvovik.TestoG()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.tipodocumento = New Welvovik.TestoG()
        Me.Datadocumento = New Welvovik.TestoG()
        Me.Numerodocumento = New Welvovik.TestoG()
        Me.progressivosecondario = New Welvovik.TestoG()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.elencoaccount = New System.Windows.Forms.DataGridView()
        Me.note = New System.Windows.Forms.TextBox()
        Label1 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Label19 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.elencoaccount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(115, 75)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(139, 20)
        Label1.TabIndex = 18
        Label1.Text = "Data sped/Ric."
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(115, 98)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(139, 20)
        Label3.TabIndex = 31
        Label3.Text = "Numero protocollo"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(115, 122)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(139, 20)
        Label4.TabIndex = 35
        Label4.Text = "Oggetto"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(115, 146)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(139, 20)
        Label11.TabIndex = 51
        Label11.Text = "Mittente/Destinatario"
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(117, 317)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(137, 20)
        Label12.TabIndex = 56
        Label12.Text = "Note"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(117, 294)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(137, 20)
        Label13.TabIndex = 58
        Label13.Text = "Email destinatario"
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(115, 248)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(139, 20)
        Label14.TabIndex = 67
        Label14.Text = "Tipo corrispondenza"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(117, 272)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(137, 20)
        Label16.TabIndex = 71
        Label16.Text = "Descrizione allegati"
        '
        'Label19
        '
        Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label19.Location = New System.Drawing.Point(293, 28)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(104, 20)
        Label19.TabIndex = 89
        Label19.Text = "Data registrazione"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(115, 225)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(139, 20)
        Label2.TabIndex = 161
        Label2.Text = "Tipo di documento"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(115, 202)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(139, 20)
        Label5.TabIndex = 163
        Label5.Text = "Data documento"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(364, 205)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(122, 20)
        Label6.TabIndex = 165
        Label6.Text = "Numero documento"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(358, 102)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(123, 20)
        Label7.TabIndex = 167
        Label7.Text = "Num. prot. secondario"
        '
        'idanagrafica_desc
        '
        Me.idanagrafica_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.idanagrafica_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idanagrafica_desc.Location = New System.Drawing.Point(310, 147)
        Me.idanagrafica_desc.Name = "idanagrafica_desc"
        Me.idanagrafica_desc.Size = New System.Drawing.Size(546, 55)
        Me.idanagrafica_desc.TabIndex = 66
        '
        'Id
        '
        Me.Id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Id.Location = New System.Drawing.Point(525, 28)
        Me.Id.Name = "Id"
        Me.Id.Size = New System.Drawing.Size(65, 20)
        Me.Id.TabIndex = 25
        Me.Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Uscita)
        Me.Panel1.Controls.Add(Me.Entrata)
        Me.Panel1.Location = New System.Drawing.Point(115, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(172, 39)
        Me.Panel1.TabIndex = 27
        '
        'Uscita
        '
        Me.Uscita.AutoSize = True
        Me.Uscita.Location = New System.Drawing.Point(84, 12)
        Me.Uscita.Name = "Uscita"
        Me.Uscita.Size = New System.Drawing.Size(55, 17)
        Me.Uscita.TabIndex = 28
        Me.Uscita.Text = "Uscita"
        Me.Uscita.UseVisualStyleBackColor = True
        '
        'Entrata
        '
        Me.Entrata.AutoSize = True
        Me.Entrata.Checked = True
        Me.Entrata.Location = New System.Drawing.Point(9, 12)
        Me.Entrata.Name = "Entrata"
        Me.Entrata.Size = New System.Drawing.Size(59, 17)
        Me.Entrata.TabIndex = 27
        Me.Entrata.TabStop = True
        Me.Entrata.Text = "Entrata"
        Me.Entrata.UseVisualStyleBackColor = True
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
        'PrintDocument1
        '
        '
        'dataregistrazione
        '
        Me.dataregistrazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dataregistrazione.Location = New System.Drawing.Point(403, 28)
        Me.dataregistrazione.Name = "dataregistrazione"
        Me.dataregistrazione.ReadOnly = True
        Me.dataregistrazione.Size = New System.Drawing.Size(107, 20)
        Me.dataregistrazione.TabIndex = 63
        Me.dataregistrazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'command7
        '
        Me.command7.Location = New System.Drawing.Point(232, 145)
        Me.command7.Name = "command7"
        Me.command7.Size = New System.Drawing.Size(22, 20)
        Me.command7.TabIndex = 65
        Me.command7.Text = "+"
        Me.command7.UseVisualStyleBackColor = True
        '
        'btn_salva
        '
        Me.btn_salva.Location = New System.Drawing.Point(3, 28)
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(106, 34)
        Me.btn_salva.TabIndex = 12
        Me.btn_salva.Text = "Salva"
        Me.btn_salva.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(3, 68)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(106, 34)
        Me.Button4.TabIndex = 13
        Me.Button4.Text = "Elimina"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(3, 108)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(106, 34)
        Me.btn_chiudi.TabIndex = 14
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PrintDocumentLetteraProtocollo
        '
        '
        'data
        '
        Me.data.Location = New System.Drawing.Point(260, 76)
        Me.data.Name = "data"
        Me.data.Size = New System.Drawing.Size(92, 20)
        Me.data.TabIndex = 0
        Me.data.Tipo = Welvovik.TestoG.Formato.Data
        '
        'Allegati
        '
        Me.Allegati.Location = New System.Drawing.Point(260, 273)
        Me.Allegati.Name = "Allegati"
        Me.Allegati.Size = New System.Drawing.Size(596, 20)
        Me.Allegati.TabIndex = 9
        Me.Allegati.Tipo = Welvovik.TestoG.Formato.Testo
        '
        'tipocorrispondenza
        '
        Me.tipocorrispondenza.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.tipocorrispondenza.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.tipocorrispondenza.Location = New System.Drawing.Point(260, 249)
        Me.tipocorrispondenza.Name = "tipocorrispondenza"
        Me.tipocorrispondenza.Size = New System.Drawing.Size(596, 20)
        Me.tipocorrispondenza.TabIndex = 8
        Me.tipocorrispondenza.Tipo = Welvovik.TestoG.Formato.Testo
        '
        'Email
        '
        Me.Email.Location = New System.Drawing.Point(260, 295)
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(596, 20)
        Me.Email.TabIndex = 10
        Me.Email.Tipo = Welvovik.TestoG.Formato.Testo
        '
        'Soggetto
        '
        Me.Soggetto.Location = New System.Drawing.Point(330, 147)
        Me.Soggetto.Name = "Soggetto"
        Me.Soggetto.Size = New System.Drawing.Size(526, 20)
        Me.Soggetto.TabIndex = 53
        Me.Soggetto.Tipo = Welvovik.TestoG.Formato.Testo
        '
        'IdAnagrafica
        '
        Me.IdAnagrafica.Location = New System.Drawing.Point(260, 147)
        Me.IdAnagrafica.Name = "IdAnagrafica"
        Me.IdAnagrafica.Size = New System.Drawing.Size(44, 20)
        Me.IdAnagrafica.TabIndex = 4
        Me.IdAnagrafica.Tipo = Welvovik.TestoG.Formato.Testo
        '
        'Oggetto
        '
        Me.Oggetto.Location = New System.Drawing.Point(260, 126)
        Me.Oggetto.Name = "Oggetto"
        Me.Oggetto.Size = New System.Drawing.Size(598, 20)
        Me.Oggetto.TabIndex = 3
        Me.Oggetto.Tipo = Welvovik.TestoG.Formato.Testo
        '
        'Progressivo
        '
        Me.Progressivo.BackColor = System.Drawing.Color.Beige
        Me.Progressivo.Location = New System.Drawing.Point(260, 102)
        Me.Progressivo.Name = "Progressivo"
        Me.Progressivo.ReadOnly = True
        Me.Progressivo.Size = New System.Drawing.Size(92, 20)
        Me.Progressivo.TabIndex = 1
        Me.Progressivo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Progressivo.Tipo = Welvovik.TestoG.Formato.Testo
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'tipodocumento
        '
        Me.tipodocumento.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.tipodocumento.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.tipodocumento.Location = New System.Drawing.Point(260, 226)
        Me.tipodocumento.Name = "tipodocumento"
        Me.tipodocumento.Size = New System.Drawing.Size(596, 20)
        Me.tipodocumento.TabIndex = 7
        Me.tipodocumento.Tipo = Welvovik.TestoG.Formato.Testo
        '
        'Datadocumento
        '
        Me.Datadocumento.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Datadocumento.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.Datadocumento.Location = New System.Drawing.Point(260, 205)
        Me.Datadocumento.Name = "Datadocumento"
        Me.Datadocumento.Size = New System.Drawing.Size(98, 20)
        Me.Datadocumento.TabIndex = 5
        Me.Datadocumento.Tipo = Welvovik.TestoG.Formato.Data
        '
        'Numerodocumento
        '
        Me.Numerodocumento.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Numerodocumento.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.Numerodocumento.Location = New System.Drawing.Point(492, 205)
        Me.Numerodocumento.Name = "Numerodocumento"
        Me.Numerodocumento.Size = New System.Drawing.Size(98, 20)
        Me.Numerodocumento.TabIndex = 6
        Me.Numerodocumento.Tipo = Welvovik.TestoG.Formato.Testo
        '
        'progressivosecondario
        '
        Me.progressivosecondario.Location = New System.Drawing.Point(487, 102)
        Me.progressivosecondario.Name = "progressivosecondario"
        Me.progressivosecondario.Size = New System.Drawing.Size(89, 20)
        Me.progressivosecondario.TabIndex = 2
        Me.progressivosecondario.Tipo = Welvovik.TestoG.Formato.Testo
        '
        'elencoaccount
        '
        Me.elencoaccount.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightCyan
        Me.elencoaccount.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.elencoaccount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.elencoaccount.Location = New System.Drawing.Point(700, 14)
        Me.elencoaccount.Name = "elencoaccount"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.elencoaccount.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.elencoaccount.Size = New System.Drawing.Size(384, 106)
        Me.elencoaccount.TabIndex = 315
        '
        'note
        '
        Me.note.Location = New System.Drawing.Point(260, 317)
        Me.note.Multiline = True
        Me.note.Name = "note"
        Me.note.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.note.Size = New System.Drawing.Size(596, 202)
        Me.note.TabIndex = 11
        '
        'FrmProtocollo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(1096, 531)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Me.elencoaccount)
        Me.Controls.Add(Me.progressivosecondario)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.Numerodocumento)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.Datadocumento)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.tipodocumento)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Label19)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.btn_salva)
        Me.Controls.Add(Me.Allegati)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Me.tipocorrispondenza)
        Me.Controls.Add(Label14)
        Me.Controls.Add(Me.idanagrafica_desc)
        Me.Controls.Add(Me.command7)
        Me.Controls.Add(Me.dataregistrazione)
        Me.Controls.Add(Me.Email)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Me.Soggetto)
        Me.Controls.Add(Me.IdAnagrafica)
        Me.Controls.Add(Label11)
        Me.Controls.Add(Me.Oggetto)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.Progressivo)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(Label1)
        Me.KeyPreview = True
        Me.Name = "FrmProtocollo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Protocollo"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.elencoaccount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Id As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Uscita As System.Windows.Forms.RadioButton
    Friend WithEvents Entrata As System.Windows.Forms.RadioButton
    Friend WithEvents Progressivo As Welvovik.TestoG
    Friend WithEvents Oggetto As Welvovik.TestoG
    Friend WithEvents PrintPreviewDialog1 As Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents IdAnagrafica As Welvovik.TestoG
    Friend WithEvents Soggetto As Welvovik.TestoG
    Friend WithEvents Email As Welvovik.TestoG
    Friend WithEvents dataregistrazione As Windows.Forms.TextBox
    Friend WithEvents command7 As Windows.Forms.Button
    Friend WithEvents tipocorrispondenza As Welvovik.TestoG
    Friend WithEvents Allegati As Welvovik.TestoG
    Friend WithEvents btn_salva As Windows.Forms.Button
    Friend WithEvents PrintDocumentEtichetta As Printing.PrintDocument
    Friend WithEvents Button4 As Windows.Forms.Button
    Friend WithEvents btn_chiudi As Windows.Forms.Button
    Friend WithEvents idanagrafica_desc As Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As Windows.Forms.OpenFileDialog
    Friend WithEvents data As Welvovik.TestoG
    Friend WithEvents PrintDocumentLetteraProtocollo As Printing.PrintDocument
    Friend WithEvents FileSystemWatcher1 As IO.FileSystemWatcher
    Friend WithEvents Numerodocumento As Welvovik.TestoG
    Friend WithEvents Datadocumento As Welvovik.TestoG
    Friend WithEvents tipodocumento As Welvovik.TestoG
    Friend WithEvents progressivosecondario As Welvovik.TestoG
    Friend WithEvents ToolTip1 As Windows.Forms.ToolTip
    Friend WithEvents elencoaccount As Windows.Forms.DataGridView
    Friend WithEvents note As Windows.Forms.TextBox
End Class
