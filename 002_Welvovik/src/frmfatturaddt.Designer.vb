<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmfatturaddt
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
    'Non modificarla mai nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cliente_d = New Welvovik.TestoG()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.ok = New System.Windows.Forms.Button()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ImpostaFlagFATTURATOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpostaFlagNONFATTURATOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelezionaTuttiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.alladata = New Welvovik.TestoG()
        Me.dalladata = New Welvovik.TestoG()
        Me.numdoc = New Welvovik.TestoG()
        Me.idcliente = New Welvovik.TestoG()
        Me.btn_ddtfinemese = New System.Windows.Forms.Button()
        Me.nf = New System.Windows.Forms.CheckBox()
        Me.Chk_stampadiprova = New System.Windows.Forms.CheckBox()
        Me.chk_condettaglioarticoli = New System.Windows.Forms.CheckBox()
        Me.chk_NonInviaresuCarta = New System.Windows.Forms.CheckBox()
        Me.cmbstampanti = New System.Windows.Forms.ComboBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.datafattura = New Welvovik.TestoG()
        Me.Numerodoc = New Welvovik.TestoG()
        Me.btn_modificadettaglio = New System.Windows.Forms.Button()
        Me.categoria = New Welvovik.TestoG()
        Me.escudicategoria = New Welvovik.TestoG()
        Me.dalcodice = New Welvovik.TestoG()
        Me.alcodice = New Welvovik.TestoG()
        Me.ncopie = New Welvovik.TestoG()
        Me.aprimaschedafatturazione = New System.Windows.Forms.CheckBox()
        Me.lettera = New Welvovik.TestoG()
        Me.chk_eliminaddtpartitario = New System.Windows.Forms.CheckBox()
        Me.letteradaassegnare = New Welvovik.TestoG()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 9)
        Label1.Name = "lblCodice"
        Label1.Size = New System.Drawing.Size(129, 20)
        Label1.TabIndex = 30
        Label1.Text = "Codice cliente"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(12, 59)
        Label2.Name = "Label1"
        Label2.Size = New System.Drawing.Size(129, 20)
        Label2.TabIndex = 206
        Label2.Text = "Alla data"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(12, 35)
        Label3.Name = "Label2"
        Label3.Size = New System.Drawing.Size(129, 20)
        Label3.TabIndex = 205
        Label3.Text = "Dalla data"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(12, 82)
        Label4.Name = "Label3"
        Label4.Size = New System.Drawing.Size(129, 20)
        Label4.TabIndex = 30
        Label4.Text = "Num. documento"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(784, 86)
        Label5.Name = "Label4"
        Label5.Size = New System.Drawing.Size(114, 20)
        Label5.TabIndex = 221
        Label5.Text = "Stampante"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(784, 36)
        Label6.Name = "Label5"
        Label6.Size = New System.Drawing.Size(129, 20)
        Label6.TabIndex = 226
        Label6.Text = "Assegna data fatturadata documento"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(784, 60)
        Label7.Name = "Label6"
        Label7.Size = New System.Drawing.Size(129, 20)
        Label7.TabIndex = 227
        Label7.Text = "Assegna numero documento"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(12, 105)
        Label8.Name = "Label7"
        Label8.Size = New System.Drawing.Size(129, 20)
        Label8.TabIndex = 231
        Label8.Text = "Categoria"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(253, 105)
        Label9.Name = "Label8"
        Label9.Size = New System.Drawing.Size(129, 20)
        Label9.TabIndex = 233
        Label9.Text = "Escludi categoria"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(507, 81)
        Label10.Name = "Label9"
        Label10.Size = New System.Drawing.Size(62, 20)
        Label10.TabIndex = 235
        Label10.Text = "Dal codice"
        AddHandler Label10.Click, AddressOf Me.Label9_Click
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(507, 106)
        Label11.Name = "Label10"
        Label11.Size = New System.Drawing.Size(62, 20)
        Label11.TabIndex = 237
        Label11.Text = "Al codice"
        AddHandler Label11.Click, AddressOf Me.Label10_Click
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(784, 11)
        Label12.Name = "Label11"
        Label12.Size = New System.Drawing.Size(78, 20)
        Label12.TabIndex = 239
        Label12.Text = "N. copie"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(253, 81)
        Label13.Name = "Label12"
        Label13.Size = New System.Drawing.Size(78, 20)
        Label13.TabIndex = 242
        Label13.Text = "Lettera"
        '
        'cliente_d
        '
        Me.cliente_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cliente_d.Location = New System.Drawing.Point(206, 9)
        Me.cliente_d.Multiline = True
        Me.cliente_d.Name = "cliente_d"
        Me.cliente_d.Size = New System.Drawing.Size(337, 20)
        Me.cliente_d.TabIndex = 31
        Me.cliente_d.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cliente_d.Tipo = Welvovik.TestoG.TipoCasella.Carattere
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(12, 333)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(114, 46)
        Me.btn_chiudi.TabIndex = 6
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'ok
        '
        Me.ok.Location = New System.Drawing.Point(253, 36)
        Me.ok.Name = "ok"
        Me.ok.Size = New System.Drawing.Size(114, 43)
        Me.ok.TabIndex = 4
        Me.ok.Text = "Aggiorna"
        Me.ok.UseVisualStyleBackColor = True
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.AllowUserToOrderColumns = True
        Me.griglia.AllowUserToResizeRows = False
        Me.griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglia.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.griglia.DefaultCellStyle = DataGridViewCellStyle2
        Me.griglia.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.griglia.Location = New System.Drawing.Point(138, 139)
        Me.griglia.Name = "griglia"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.griglia.RowHeadersVisible = False
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.griglia.Size = New System.Drawing.Size(949, 358)
        Me.griglia.TabIndex = 212
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImpostaFlagFATTURATOToolStripMenuItem, Me.ImpostaFlagNONFATTURATOToolStripMenuItem, Me.ToolStripSeparator1, Me.SelezionaTuttiToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(247, 76)
        '
        'ImpostaFlagFATTURATOToolStripMenuItem
        '
        Me.ImpostaFlagFATTURATOToolStripMenuItem.Name = "ImpostaFlagFATTURATOToolStripMenuItem"
        Me.ImpostaFlagFATTURATOToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ImpostaFlagFATTURATOToolStripMenuItem.Text = "Imposta flag ""FATTURATO"""
        '
        'ImpostaFlagNONFATTURATOToolStripMenuItem
        '
        Me.ImpostaFlagNONFATTURATOToolStripMenuItem.Name = "ImpostaFlagNONFATTURATOToolStripMenuItem"
        Me.ImpostaFlagNONFATTURATOToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ImpostaFlagNONFATTURATOToolStripMenuItem.Text = "Imposta flag ""NON FATTURATO"""
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(243, 6)
        '
        'SelezionaTuttiToolStripMenuItem
        '
        Me.SelezionaTuttiToolStripMenuItem.Name = "SelezionaTuttiToolStripMenuItem"
        Me.SelezionaTuttiToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.SelezionaTuttiToolStripMenuItem.Text = "Seleziona tutti"
        '
        'alladata
        '
        Me.alladata.BackColor = System.Drawing.Color.White
        Me.alladata.Location = New System.Drawing.Point(147, 61)
        Me.alladata.Name = "alladata"
        Me.alladata.Size = New System.Drawing.Size(100, 20)
        Me.alladata.TabIndex = 2
        Me.alladata.Tipo = Welvovik.TestoG.TipoCasella.data
        '
        'dalladata
        '
        Me.dalladata.BackColor = System.Drawing.Color.White
        Me.dalladata.Location = New System.Drawing.Point(147, 35)
        Me.dalladata.Name = "dalladata"
        Me.dalladata.Size = New System.Drawing.Size(100, 20)
        Me.dalladata.TabIndex = 1
        Me.dalladata.Tipo = Welvovik.TestoG.TipoCasella.data
        '
        'numdoc
        '
        Me.numdoc.BackColor = System.Drawing.Color.White
        Me.numdoc.Location = New System.Drawing.Point(147, 82)
        Me.numdoc.Name = "numdoc"
        Me.numdoc.Size = New System.Drawing.Size(100, 20)
        Me.numdoc.TabIndex = 3
        Me.numdoc.Tipo = Welvovik.TestoG.TipoCasella.Carattere
        '
        'idcliente
        '
        Me.idcliente.BackColor = System.Drawing.Color.White
        Me.idcliente.Location = New System.Drawing.Point(147, 9)
        Me.idcliente.Name = "idcliente"
        Me.idcliente.Size = New System.Drawing.Size(53, 20)
        Me.idcliente.TabIndex = 0
        Me.idcliente.Tipo = Welvovik.TestoG.TipoCasella.Carattere
        '
        'btn_ddtfinemese
        '
        Me.btn_ddtfinemese.Location = New System.Drawing.Point(631, 9)
        Me.btn_ddtfinemese.Name = "btn_ddtfinemese"
        Me.btn_ddtfinemese.Size = New System.Drawing.Size(114, 46)
        Me.btn_ddtfinemese.TabIndex = 5
        Me.btn_ddtfinemese.Text = "Avvia stampa Fatture fine mese"
        Me.btn_ddtfinemese.UseVisualStyleBackColor = True
        '
        'nf
        '
        Me.nf.AutoSize = True
        Me.nf.Location = New System.Drawing.Point(373, 38)
        Me.nf.Name = "nf"
        Me.nf.Size = New System.Drawing.Size(144, 17)
        Me.nf.TabIndex = 216
        Me.nf.Text = "Elenca DDT non fatturati"
        Me.nf.UseVisualStyleBackColor = True
        '
        'Chk_stampadiprova
        '
        Me.Chk_stampadiprova.AutoSize = True
        Me.Chk_stampadiprova.Checked = True
        Me.Chk_stampadiprova.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_stampadiprova.Location = New System.Drawing.Point(631, 60)
        Me.Chk_stampadiprova.Name = "Chk_stampadiprova"
        Me.Chk_stampadiprova.Size = New System.Drawing.Size(103, 17)
        Me.Chk_stampadiprova.TabIndex = 217
        Me.Chk_stampadiprova.Text = "Stampa di prova"
        Me.Chk_stampadiprova.UseVisualStyleBackColor = True
        '
        'chk_condettaglioarticoli
        '
        Me.chk_condettaglioarticoli.AutoSize = True
        Me.chk_condettaglioarticoli.Location = New System.Drawing.Point(373, 58)
        Me.chk_condettaglioarticoli.Name = "chk_condettaglioarticoli"
        Me.chk_condettaglioarticoli.Size = New System.Drawing.Size(121, 17)
        Me.chk_condettaglioarticoli.TabIndex = 218
        Me.chk_condettaglioarticoli.Text = "Con dettaglio articoli"
        Me.chk_condettaglioarticoli.UseVisualStyleBackColor = True
        '
        'chk_NonInviaresuCarta
        '
        Me.chk_NonInviaresuCarta.AutoSize = True
        Me.chk_NonInviaresuCarta.Location = New System.Drawing.Point(631, 77)
        Me.chk_NonInviaresuCarta.Name = "chk_NonInviaresuCarta"
        Me.chk_NonInviaresuCarta.Size = New System.Drawing.Size(121, 17)
        Me.chk_NonInviaresuCarta.TabIndex = 219
        Me.chk_NonInviaresuCarta.Text = "Non inviare su carta"
        Me.chk_NonInviaresuCarta.UseVisualStyleBackColor = True
        '
        'cmbstampanti
        '
        Me.cmbstampanti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbstampanti.FormattingEnabled = True
        Me.cmbstampanti.Location = New System.Drawing.Point(784, 109)
        Me.cmbstampanti.Name = "cmbstampanti"
        Me.cmbstampanti.Size = New System.Drawing.Size(336, 21)
        Me.cmbstampanti.TabIndex = 220
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(12, 188)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(114, 43)
        Me.Button4.TabIndex = 222
        Me.Button4.Text = "Elimina documento"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 139)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(114, 43)
        Me.Button1.TabIndex = 223
        Me.Button1.Text = "Stampa lista"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 284)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(114, 43)
        Me.Button3.TabIndex = 224
        Me.Button3.Text = "Ricalcola"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'datafattura
        '
        Me.datafattura.BackColor = System.Drawing.Color.White
        Me.datafattura.Location = New System.Drawing.Point(919, 36)
        Me.datafattura.Name = "datafattura"
        Me.datafattura.Size = New System.Drawing.Size(100, 20)
        Me.datafattura.TabIndex = 225
        Me.datafattura.Tipo = Welvovik.TestoG.TipoCasella.data
        '
        'Numerodoc
        '
        Me.Numerodoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Numerodoc.Location = New System.Drawing.Point(919, 60)
        Me.Numerodoc.Multiline = True
        Me.Numerodoc.Name = "Numerodoc"
        Me.Numerodoc.ReadOnly = True
        Me.Numerodoc.Size = New System.Drawing.Size(100, 20)
        Me.Numerodoc.TabIndex = 228
        Me.Numerodoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Numerodoc.Tipo = Welvovik.TestoG.TipoCasella.Carattere
        '
        'btn_modificadettaglio
        '
        Me.btn_modificadettaglio.Location = New System.Drawing.Point(12, 237)
        Me.btn_modificadettaglio.Name = "btn_modificadettaglio"
        Me.btn_modificadettaglio.Size = New System.Drawing.Size(114, 43)
        Me.btn_modificadettaglio.TabIndex = 229
        Me.btn_modificadettaglio.Text = "Modifica dettaglio"
        Me.btn_modificadettaglio.UseVisualStyleBackColor = True
        '
        'categoria
        '
        Me.categoria.BackColor = System.Drawing.Color.White
        Me.categoria.Location = New System.Drawing.Point(147, 105)
        Me.categoria.Name = "categoria"
        Me.categoria.Size = New System.Drawing.Size(100, 20)
        Me.categoria.TabIndex = 230
        Me.categoria.Tipo = Welvovik.TestoG.TipoCasella.Carattere
        '
        'escudicategoria
        '
        Me.escudicategoria.BackColor = System.Drawing.Color.White
        Me.escudicategoria.Location = New System.Drawing.Point(388, 105)
        Me.escudicategoria.Name = "escudicategoria"
        Me.escudicategoria.Size = New System.Drawing.Size(113, 20)
        Me.escudicategoria.TabIndex = 232
        Me.escudicategoria.Tipo = Welvovik.TestoG.TipoCasella.Carattere
        '
        'dalcodice
        '
        Me.dalcodice.BackColor = System.Drawing.Color.White
        Me.dalcodice.Location = New System.Drawing.Point(575, 81)
        Me.dalcodice.Name = "dalcodice"
        Me.dalcodice.Size = New System.Drawing.Size(45, 20)
        Me.dalcodice.TabIndex = 234
        Me.dalcodice.Tipo = Welvovik.TestoG.TipoCasella.Carattere
        '
        'alcodice
        '
        Me.alcodice.BackColor = System.Drawing.Color.White
        Me.alcodice.Location = New System.Drawing.Point(575, 106)
        Me.alcodice.Name = "alcodice"
        Me.alcodice.Size = New System.Drawing.Size(45, 20)
        Me.alcodice.TabIndex = 236
        Me.alcodice.Tipo = Welvovik.TestoG.TipoCasella.Carattere
        '
        'ncopie
        '
        Me.ncopie.BackColor = System.Drawing.Color.White
        Me.ncopie.Location = New System.Drawing.Point(868, 9)
        Me.ncopie.Name = "ncopie"
        Me.ncopie.Size = New System.Drawing.Size(45, 20)
        Me.ncopie.TabIndex = 238
        Me.ncopie.Tipo = Welvovik.TestoG.TipoCasella.Carattere
        '
        'aprimaschedafatturazione
        '
        Me.aprimaschedafatturazione.AutoSize = True
        Me.aprimaschedafatturazione.Location = New System.Drawing.Point(631, 96)
        Me.aprimaschedafatturazione.Name = "aprimaschedafatturazione"
        Me.aprimaschedafatturazione.Size = New System.Drawing.Size(151, 17)
        Me.aprimaschedafatturazione.TabIndex = 240
        Me.aprimaschedafatturazione.Text = "Apri maschera fatturazione"
        Me.aprimaschedafatturazione.UseVisualStyleBackColor = True
        '
        'lettera
        '
        Me.lettera.BackColor = System.Drawing.Color.White
        Me.lettera.Location = New System.Drawing.Point(337, 81)
        Me.lettera.Name = "lettera"
        Me.lettera.Size = New System.Drawing.Size(94, 20)
        Me.lettera.TabIndex = 241
        Me.lettera.Tipo = Welvovik.TestoG.TipoCasella.Carattere
        '
        'chk_eliminaddtpartitario
        '
        Me.chk_eliminaddtpartitario.AutoSize = True
        Me.chk_eliminaddtpartitario.Checked = True
        Me.chk_eliminaddtpartitario.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_eliminaddtpartitario.Location = New System.Drawing.Point(631, 116)
        Me.chk_eliminaddtpartitario.Name = "chk_eliminaddtpartitario"
        Me.chk_eliminaddtpartitario.Size = New System.Drawing.Size(143, 17)
        Me.chk_eliminaddtpartitario.TabIndex = 243
        Me.chk_eliminaddtpartitario.Text = "Elimina DDT da partitario"
        Me.chk_eliminaddtpartitario.UseVisualStyleBackColor = True
        '
        'letteradaassegnare
        '
        Me.letteradaassegnare.BackColor = System.Drawing.Color.White
        Me.letteradaassegnare.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.letteradaassegnare.Location = New System.Drawing.Point(1038, 9)
        Me.letteradaassegnare.Name = "letteradaassegnare"
        Me.letteradaassegnare.Size = New System.Drawing.Size(45, 20)
        Me.letteradaassegnare.TabIndex = 244
        Me.letteradaassegnare.Tipo = Welvovik.TestoG.TipoCasella.Carattere
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(919, 9)
        Label14.Name = "Label13"
        Label14.Size = New System.Drawing.Size(113, 20)
        Label14.TabIndex = 245
        Label14.Text = "Lettera da assegnare"
        '
        'frmfatturaddt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(1092, 534)
        Me.Controls.Add(Me.letteradaassegnare)
        Me.Controls.Add(Label14)
        Me.Controls.Add(Me.chk_eliminaddtpartitario)
        Me.Controls.Add(Me.lettera)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Me.aprimaschedafatturazione)
        Me.Controls.Add(Me.ncopie)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Me.alcodice)
        Me.Controls.Add(Label11)
        Me.Controls.Add(Me.dalcodice)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Me.escudicategoria)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Me.categoria)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.btn_modificadettaglio)
        Me.Controls.Add(Me.Numerodoc)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.datafattura)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.cmbstampanti)
        Me.Controls.Add(Me.chk_NonInviaresuCarta)
        Me.Controls.Add(Me.chk_condettaglioarticoli)
        Me.Controls.Add(Me.nf)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.Chk_stampadiprova)
        Me.Controls.Add(Me.ok)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.btn_ddtfinemese)
        Me.Controls.Add(Me.alladata)
        Me.Controls.Add(Me.dalladata)
        Me.Controls.Add(Me.numdoc)
        Me.Controls.Add(Me.idcliente)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.cliente_d)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Name = "frmfatturaddt"
        Me.ShowInTaskbar = False
        Me.Text = "Stampa fatture da DDT di fine mese"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents idcliente As TestoG
    Friend WithEvents cliente_d As TestoG
    Friend WithEvents dalladata As TestoG
    Friend WithEvents alladata As TestoG
    Friend WithEvents numdoc As TestoG
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents ok As System.Windows.Forms.Button
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
    Friend WithEvents btn_ddtfinemese As System.Windows.Forms.Button
    Friend WithEvents nf As System.Windows.Forms.CheckBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ImpostaFlagFATTURATOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpostaFlagNONFATTURATOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Chk_stampadiprova As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelezionaTuttiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chk_condettaglioarticoli As System.Windows.Forms.CheckBox
    Friend WithEvents chk_NonInviaresuCarta As System.Windows.Forms.CheckBox
    Friend WithEvents cmbstampanti As System.Windows.Forms.ComboBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents datafattura As Welvovik.TestoG
    Friend WithEvents Numerodoc As Welvovik.TestoG
    Friend WithEvents btn_modificadettaglio As System.Windows.Forms.Button
    Friend WithEvents categoria As Welvovik.TestoG
    Friend WithEvents escudicategoria As TestoG
    Friend WithEvents dalcodice As TestoG
    Friend WithEvents alcodice As TestoG
    Friend WithEvents ncopie As TestoG
    Friend WithEvents aprimaschedafatturazione As System.Windows.Forms.CheckBox
    Friend WithEvents lettera As TestoG
    Friend WithEvents chk_eliminaddtpartitario As System.Windows.Forms.CheckBox
    Friend WithEvents letteradaassegnare As TestoG
End Class
