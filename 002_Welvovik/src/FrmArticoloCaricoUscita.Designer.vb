<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmArticoloCaricoUscita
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
    'Può essere modificata in  Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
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
        Dim Label12 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label15 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim Label17 As System.Windows.Forms.Label
        Dim Label18 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.id = New System.Windows.Forms.Label()
        Me.DescrizioneMovimento = New System.Windows.Forms.Label()
        Me.ragioneCli = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.fatturapagata = New System.Windows.Forms.CheckBox()
        Me.btn_scarico = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.btn_schedaCliente = New System.Windows.Forms.Button()
        Me.btn_annulla = New System.Windows.Forms.Button()
        Me.chk_partita = New System.Windows.Forms.CheckBox()
        Me.Chk_Sostituiscigiacenza = New System.Windows.Forms.CheckBox()
        Me.chk_aggiungiQuantita = New System.Windows.Forms.CheckBox()
        Me.chk_creamovimento = New System.Windows.Forms.CheckBox()
        Me.elencoaccount = New System.Windows.Forms.DataGridView()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.costorealeinstorico = New System.Windows.Forms.CheckBox()
        Me.nonaggiornarecostoinanagrafica = New System.Windows.Forms.CheckBox()
        Me.lbl_scadenza = New System.Windows.Forms.Label()
        Me.lbl_lotto = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.SubLotto = New TestoG()
        Me.DataScadenza = New TestoG()
        Me.lotto = New TestoG()
        Me.spesenonripartite = New TestoG()
        Me.dittatrasportatrice = New TestoG()
        Me.euro = New TestoG()
        Me.Totaledaripartire = New TestoG()
        Me.speseripartite = New TestoG()
        Me.codiceiva = New TestoG()
        Me.Imposta = New TestoG()
        Me.TestoG1 = New TestoG()
        Me.Imponibile = New TestoG()
        Me.tipodocumento = New TestoG()
        Me.numerodoc = New TestoG()
        Me.totaledocumento = New TestoG()
        Me.datadoc = New TestoG()
        Me.idanagrafica = New TestoG()
        Me.Note = New TestoG()
        Me.ora = New TestoG()
        Me.data = New TestoG()
        Me.codmovimento = New TestoG()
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
        Label12 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label15 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Label17 = New System.Windows.Forms.Label()
        Label18 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.elencoaccount, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Label6.Text = "Cod. fornitore"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(8, 63)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(136, 20)
        Label7.TabIndex = 209
        Label7.Text = "Num. doc."
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(8, 32)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(136, 20)
        Label8.TabIndex = 207
        Label8.Text = "Data doc."
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(8, 91)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(136, 20)
        Label4.TabIndex = 211
        Label4.Text = "Tipo doc."
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(262, 236)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(138, 20)
        Label9.TabIndex = 213
        Label9.Text = "Totale doc."
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(12, 213)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(138, 20)
        Label12.TabIndex = 219
        Label12.Text = "Valore da ripartire"
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(12, 236)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(138, 20)
        Label14.TabIndex = 219
        Label14.Text = "Totale da documento"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(8, 168)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(136, 20)
        Label10.TabIndex = 213
        Label10.Text = "Imponibile"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(8, 191)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(136, 20)
        Label11.TabIndex = 219
        Label11.Text = "Imposta"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(8, 215)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(136, 20)
        Label13.TabIndex = 221
        Label13.Text = "Totale doc."
        '
        'Label15
        '
        Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label15.Location = New System.Drawing.Point(8, 145)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(136, 20)
        Label15.TabIndex = 223
        Label15.Text = "Codice iva"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(12, 181)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(136, 20)
        Label16.TabIndex = 222
        Label16.Text = "Ditta trasportatrice"
        '
        'Label17
        '
        Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label17.Location = New System.Drawing.Point(262, 281)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(283, 20)
        Label17.TabIndex = 224
        Label17.Text = "Documenti allegati"
        '
        'Label18
        '
        Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label18.Location = New System.Drawing.Point(262, 213)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(138, 20)
        Label18.TabIndex = 323
        Label18.Text = "Spese da non ripartire"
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
        Me.GroupBox1.Controls.Add(Label15)
        Me.GroupBox1.Controls.Add(Me.codiceiva)
        Me.GroupBox1.Controls.Add(Me.fatturapagata)
        Me.GroupBox1.Controls.Add(Label13)
        Me.GroupBox1.Controls.Add(Me.Imposta)
        Me.GroupBox1.Controls.Add(Label10)
        Me.GroupBox1.Controls.Add(Me.TestoG1)
        Me.GroupBox1.Controls.Add(Label4)
        Me.GroupBox1.Controls.Add(Label11)
        Me.GroupBox1.Controls.Add(Me.Imponibile)
        Me.GroupBox1.Controls.Add(Me.tipodocumento)
        Me.GroupBox1.Controls.Add(Label7)
        Me.GroupBox1.Controls.Add(Me.numerodoc)
        Me.GroupBox1.Controls.Add(Label8)
        Me.GroupBox1.Controls.Add(Me.totaledocumento)
        Me.GroupBox1.Controls.Add(Me.datadoc)
        Me.GroupBox1.Location = New System.Drawing.Point(580, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(279, 273)
        Me.GroupBox1.TabIndex = 209
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dati documento"
        '
        'fatturapagata
        '
        Me.fatturapagata.AutoSize = True
        Me.fatturapagata.Location = New System.Drawing.Point(8, 241)
        Me.fatturapagata.Name = "fatturapagata"
        Me.fatturapagata.Size = New System.Drawing.Size(95, 17)
        Me.fatturapagata.TabIndex = 11
        Me.fatturapagata.Text = "Fattura pagata"
        Me.fatturapagata.UseVisualStyleBackColor = True
        '
        'btn_scarico
        '
        Me.btn_scarico.Location = New System.Drawing.Point(551, 369)
        Me.btn_scarico.Name = "btn_scarico"
        Me.btn_scarico.Size = New System.Drawing.Size(117, 49)
        Me.btn_scarico.TabIndex = 12
        Me.btn_scarico.Text = "Carico (F9)"
        Me.btn_scarico.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(2, 424)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(864, 10)
        Me.ProgressBar1.TabIndex = 211
        '
        'btn_schedaCliente
        '
        Me.btn_schedaCliente.Location = New System.Drawing.Point(262, 156)
        Me.btn_schedaCliente.Name = "btn_schedaCliente"
        Me.btn_schedaCliente.Size = New System.Drawing.Size(133, 23)
        Me.btn_schedaCliente.TabIndex = 211
        Me.btn_schedaCliente.Text = "Scheda anagrafica"
        Me.btn_schedaCliente.UseVisualStyleBackColor = True
        '
        'btn_annulla
        '
        Me.btn_annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_annulla.Location = New System.Drawing.Point(676, 369)
        Me.btn_annulla.Name = "btn_annulla"
        Me.btn_annulla.Size = New System.Drawing.Size(117, 49)
        Me.btn_annulla.TabIndex = 13
        Me.btn_annulla.Text = "Annulla"
        Me.btn_annulla.UseVisualStyleBackColor = True
        '
        'chk_partita
        '
        Me.chk_partita.AutoSize = True
        Me.chk_partita.Checked = True
        Me.chk_partita.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_partita.Location = New System.Drawing.Point(12, 328)
        Me.chk_partita.Name = "chk_partita"
        Me.chk_partita.Size = New System.Drawing.Size(150, 17)
        Me.chk_partita.TabIndex = 214
        Me.chk_partita.Text = "Inserisci partita in partitario"
        Me.chk_partita.UseVisualStyleBackColor = True
        '
        'Chk_Sostituiscigiacenza
        '
        Me.Chk_Sostituiscigiacenza.AutoSize = True
        Me.Chk_Sostituiscigiacenza.Location = New System.Drawing.Point(12, 351)
        Me.Chk_Sostituiscigiacenza.Name = "Chk_Sostituiscigiacenza"
        Me.Chk_Sostituiscigiacenza.Size = New System.Drawing.Size(183, 17)
        Me.Chk_Sostituiscigiacenza.TabIndex = 215
        Me.Chk_Sostituiscigiacenza.Text = "Sostituisci giacenza in magazzino"
        Me.Chk_Sostituiscigiacenza.UseVisualStyleBackColor = True
        '
        'chk_aggiungiQuantita
        '
        Me.chk_aggiungiQuantita.AutoSize = True
        Me.chk_aggiungiQuantita.Checked = True
        Me.chk_aggiungiQuantita.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_aggiungiQuantita.Location = New System.Drawing.Point(14, 374)
        Me.chk_aggiungiQuantita.Name = "chk_aggiungiQuantita"
        Me.chk_aggiungiQuantita.Size = New System.Drawing.Size(172, 17)
        Me.chk_aggiungiQuantita.TabIndex = 216
        Me.chk_aggiungiQuantita.Text = "Aggiungi quantità in magazzino"
        Me.chk_aggiungiQuantita.UseVisualStyleBackColor = True
        '
        'chk_creamovimento
        '
        Me.chk_creamovimento.AutoSize = True
        Me.chk_creamovimento.Checked = True
        Me.chk_creamovimento.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_creamovimento.Location = New System.Drawing.Point(12, 397)
        Me.chk_creamovimento.Name = "chk_creamovimento"
        Me.chk_creamovimento.Size = New System.Drawing.Size(155, 17)
        Me.chk_creamovimento.TabIndex = 217
        Me.chk_creamovimento.Text = "Crea movimento magazzino"
        Me.chk_creamovimento.UseVisualStyleBackColor = True
        '
        'elencoaccount
        '
        Me.elencoaccount.AllowDrop = True
        Me.elencoaccount.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightCyan
        Me.elencoaccount.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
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
        Me.elencoaccount.Location = New System.Drawing.Point(262, 304)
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
        Me.elencoaccount.Size = New System.Drawing.Size(283, 114)
        Me.elencoaccount.TabIndex = 321
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(128, 213)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(22, 20)
        Me.Button1.TabIndex = 324
        Me.Button1.Text = "C"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'costorealeinstorico
        '
        Me.costorealeinstorico.AutoSize = True
        Me.costorealeinstorico.Checked = True
        Me.costorealeinstorico.CheckState = System.Windows.Forms.CheckState.Checked
        Me.costorealeinstorico.Location = New System.Drawing.Point(12, 305)
        Me.costorealeinstorico.Name = "costorealeinstorico"
        Me.costorealeinstorico.Size = New System.Drawing.Size(124, 17)
        Me.costorealeinstorico.TabIndex = 325
        Me.costorealeinstorico.Text = "Costo reale in storico"
        Me.costorealeinstorico.UseVisualStyleBackColor = True
        '
        'nonaggiornarecostoinanagrafica
        '
        Me.nonaggiornarecostoinanagrafica.AutoSize = True
        Me.nonaggiornarecostoinanagrafica.Location = New System.Drawing.Point(12, 282)
        Me.nonaggiornarecostoinanagrafica.Name = "nonaggiornarecostoinanagrafica"
        Me.nonaggiornarecostoinanagrafica.Size = New System.Drawing.Size(199, 17)
        Me.nonaggiornarecostoinanagrafica.TabIndex = 326
        Me.nonaggiornarecostoinanagrafica.Text = "Non aggiornare il costo in anagrafica"
        Me.nonaggiornarecostoinanagrafica.UseVisualStyleBackColor = True
        '
        'lbl_scadenza
        '
        Me.lbl_scadenza.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl_scadenza.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_scadenza.Location = New System.Drawing.Point(580, 332)
        Me.lbl_scadenza.Name = "lbl_scadenza"
        Me.lbl_scadenza.Size = New System.Drawing.Size(115, 20)
        Me.lbl_scadenza.TabIndex = 330
        Me.lbl_scadenza.Text = "Scadenza"
        Me.lbl_scadenza.Visible = False
        '
        'lbl_lotto
        '
        Me.lbl_lotto.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl_lotto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_lotto.Location = New System.Drawing.Point(580, 288)
        Me.lbl_lotto.Name = "lbl_lotto"
        Me.lbl_lotto.Size = New System.Drawing.Size(115, 20)
        Me.lbl_lotto.TabIndex = 329
        Me.lbl_lotto.Text = "Lotto"
        Me.lbl_lotto.Visible = False
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.Location = New System.Drawing.Point(580, 310)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(115, 20)
        Me.Label19.TabIndex = 332
        Me.Label19.Text = "Sub Lotto"
        Me.Label19.Visible = False
        '
        'SubLotto
        '
        Me.SubLotto.Location = New System.Drawing.Point(701, 310)
        Me.SubLotto.Name = "SubLotto"
        Me.SubLotto.Size = New System.Drawing.Size(84, 20)
        Me.SubLotto.TabIndex = 328
        Me.SubLotto.Tipo = TestoG.Tipi.Testo
        Me.SubLotto.Visible = False
        '
        'DataScadenza
        '
        Me.DataScadenza.Location = New System.Drawing.Point(701, 332)
        Me.DataScadenza.Name = "DataScadenza"
        Me.DataScadenza.Size = New System.Drawing.Size(84, 20)
        Me.DataScadenza.TabIndex = 329
        Me.DataScadenza.Tipo = TestoG.Tipi.data
        Me.DataScadenza.Visible = False
        '
        'lotto
        '
        Me.lotto.Location = New System.Drawing.Point(701, 288)
        Me.lotto.Name = "lotto"
        Me.lotto.Size = New System.Drawing.Size(84, 20)
        Me.lotto.TabIndex = 327
        Me.lotto.Tipo = TestoG.Tipi.Testo
        Me.lotto.Visible = False
        '
        'spesenonripartite
        '
        Me.spesenonripartite.BackColor = System.Drawing.Color.White
        Me.spesenonripartite.Location = New System.Drawing.Point(406, 213)
        Me.spesenonripartite.Name = "spesenonripartite"
        Me.spesenonripartite.Size = New System.Drawing.Size(100, 20)
        Me.spesenonripartite.TabIndex = 322
        Me.spesenonripartite.Tipo = TestoG.Tipi.numero
        '
        'dittatrasportatrice
        '
        Me.dittatrasportatrice.BackColor = System.Drawing.Color.White
        Me.dittatrasportatrice.Location = New System.Drawing.Point(154, 181)
        Me.dittatrasportatrice.Name = "dittatrasportatrice"
        Me.dittatrasportatrice.Size = New System.Drawing.Size(409, 20)
        Me.dittatrasportatrice.TabIndex = 221
        Me.dittatrasportatrice.Tipo = TestoG.Tipi.Testo
        '
        'euro
        '
        Me.euro.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.euro.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.euro.Location = New System.Drawing.Point(404, 236)
        Me.euro.Name = "euro"
        Me.euro.ReadOnly = True
        Me.euro.Size = New System.Drawing.Size(147, 29)
        Me.euro.TabIndex = 220
        Me.euro.Tipo = TestoG.Tipi.numero
        '
        'Totaledaripartire
        '
        Me.Totaledaripartire.BackColor = System.Drawing.Color.White
        Me.Totaledaripartire.Location = New System.Drawing.Point(156, 236)
        Me.Totaledaripartire.Name = "Totaledaripartire"
        Me.Totaledaripartire.Size = New System.Drawing.Size(100, 20)
        Me.Totaledaripartire.TabIndex = 5
        Me.Totaledaripartire.Tipo = TestoG.Tipi.numero
        '
        'speseripartite
        '
        Me.speseripartite.BackColor = System.Drawing.Color.White
        Me.speseripartite.Location = New System.Drawing.Point(156, 213)
        Me.speseripartite.Name = "speseripartite"
        Me.speseripartite.Size = New System.Drawing.Size(100, 20)
        Me.speseripartite.TabIndex = 5
        Me.speseripartite.Tipo = TestoG.Tipi.numero
        '
        'codiceiva
        '
        Me.codiceiva.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.codiceiva.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.codiceiva.BackColor = System.Drawing.Color.White
        Me.codiceiva.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codiceiva.Location = New System.Drawing.Point(150, 143)
        Me.codiceiva.Name = "codiceiva"
        Me.codiceiva.Size = New System.Drawing.Size(45, 20)
        Me.codiceiva.TabIndex = 222
        Me.codiceiva.Tipo = TestoG.Tipi.Testo
        '
        'Imposta
        '
        Me.Imposta.BackColor = System.Drawing.Color.White
        Me.Imposta.Location = New System.Drawing.Point(150, 191)
        Me.Imposta.Name = "Imposta"
        Me.Imposta.Size = New System.Drawing.Size(100, 20)
        Me.Imposta.TabIndex = 10
        Me.Imposta.Tipo = TestoG.Tipi.numero
        '
        'TestoG1
        '
        Me.TestoG1.BackColor = System.Drawing.Color.White
        Me.TestoG1.Location = New System.Drawing.Point(-430, 130)
        Me.TestoG1.Name = "TestoG1"
        Me.TestoG1.Size = New System.Drawing.Size(100, 20)
        Me.TestoG1.TabIndex = 218
        Me.TestoG1.Tipo = TestoG.Tipi.numero
        '
        'Imponibile
        '
        Me.Imponibile.BackColor = System.Drawing.Color.White
        Me.Imponibile.Location = New System.Drawing.Point(150, 168)
        Me.Imponibile.Name = "Imponibile"
        Me.Imponibile.Size = New System.Drawing.Size(100, 20)
        Me.Imponibile.TabIndex = 9
        Me.Imponibile.Tipo = TestoG.Tipi.numero
        '
        'tipodocumento
        '
        Me.tipodocumento.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.tipodocumento.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.tipodocumento.BackColor = System.Drawing.Color.White
        Me.tipodocumento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tipodocumento.Location = New System.Drawing.Point(150, 89)
        Me.tipodocumento.Name = "tipodocumento"
        Me.tipodocumento.Size = New System.Drawing.Size(100, 20)
        Me.tipodocumento.TabIndex = 8
        Me.tipodocumento.Tipo = TestoG.Tipi.Testo
        '
        'numerodoc
        '
        Me.numerodoc.BackColor = System.Drawing.Color.White
        Me.numerodoc.Location = New System.Drawing.Point(150, 61)
        Me.numerodoc.Name = "numerodoc"
        Me.numerodoc.Size = New System.Drawing.Size(100, 20)
        Me.numerodoc.TabIndex = 7
        Me.numerodoc.Tipo = TestoG.Tipi.Testo
        '
        'totaledocumento
        '
        Me.totaledocumento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.totaledocumento.Location = New System.Drawing.Point(150, 215)
        Me.totaledocumento.Name = "totaledocumento"
        Me.totaledocumento.ReadOnly = True
        Me.totaledocumento.Size = New System.Drawing.Size(100, 20)
        Me.totaledocumento.TabIndex = 212
        Me.totaledocumento.Tipo = TestoG.Tipi.numero
        '
        'datadoc
        '
        Me.datadoc.BackColor = System.Drawing.Color.White
        Me.datadoc.Location = New System.Drawing.Point(150, 30)
        Me.datadoc.Name = "datadoc"
        Me.datadoc.Size = New System.Drawing.Size(100, 20)
        Me.datadoc.TabIndex = 6
        Me.datadoc.Tipo = TestoG.Tipi.data
        '
        'idanagrafica
        '
        Me.idanagrafica.BackColor = System.Drawing.Color.White
        Me.idanagrafica.Location = New System.Drawing.Point(156, 134)
        Me.idanagrafica.Name = "idanagrafica"
        Me.idanagrafica.Size = New System.Drawing.Size(100, 20)
        Me.idanagrafica.TabIndex = 4
        Me.idanagrafica.Tipo = TestoG.Tipi.Testo
        '
        'Note
        '
        Me.Note.BackColor = System.Drawing.Color.White
        Me.Note.Location = New System.Drawing.Point(156, 104)
        Me.Note.Name = "Note"
        Me.Note.Size = New System.Drawing.Size(409, 20)
        Me.Note.TabIndex = 3
        Me.Note.Tipo = TestoG.Tipi.Testo
        '
        'ora
        '
        Me.ora.BackColor = System.Drawing.Color.White
        Me.ora.Location = New System.Drawing.Point(331, 76)
        Me.ora.Name = "ora"
        Me.ora.Size = New System.Drawing.Size(64, 20)
        Me.ora.TabIndex = 2
        Me.ora.Tipo = TestoG.Tipi.Testo
        '
        'data
        '
        Me.data.BackColor = System.Drawing.Color.White
        Me.data.Location = New System.Drawing.Point(156, 74)
        Me.data.Name = "data"
        Me.data.Size = New System.Drawing.Size(100, 20)
        Me.data.TabIndex = 1
        Me.data.Tipo = TestoG.Tipi.data
        '
        'codmovimento
        '
        Me.codmovimento.BackColor = System.Drawing.Color.White
        Me.codmovimento.Location = New System.Drawing.Point(156, 44)
        Me.codmovimento.Name = "codmovimento"
        Me.codmovimento.Size = New System.Drawing.Size(100, 20)
        Me.codmovimento.TabIndex = 0
        Me.codmovimento.Tipo = TestoG.Tipi.Testo
        '
        'FrmArticoloCaricoUscita
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_annulla
        Me.ClientSize = New System.Drawing.Size(871, 438)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.SubLotto)
        Me.Controls.Add(Me.lbl_scadenza)
        Me.Controls.Add(Me.DataScadenza)
        Me.Controls.Add(Me.lbl_lotto)
        Me.Controls.Add(Me.lotto)
        Me.Controls.Add(Me.nonaggiornarecostoinanagrafica)
        Me.Controls.Add(Me.costorealeinstorico)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Label18)
        Me.Controls.Add(Me.spesenonripartite)
        Me.Controls.Add(Label17)
        Me.Controls.Add(Me.elencoaccount)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Me.dittatrasportatrice)
        Me.Controls.Add(Me.euro)
        Me.Controls.Add(Label14)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Me.Totaledaripartire)
        Me.Controls.Add(Me.speseripartite)
        Me.Controls.Add(Me.chk_creamovimento)
        Me.Controls.Add(Me.chk_aggiungiQuantita)
        Me.Controls.Add(Me.Chk_Sostituiscigiacenza)
        Me.Controls.Add(Me.chk_partita)
        Me.Controls.Add(Label9)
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
        Me.Name = "FrmArticoloCaricoUscita"
        Me.ShowInTaskbar = False
        Me.Text = "Scheda carico"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.elencoaccount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents id As Label
    Friend WithEvents codmovimento As TestoG
    Friend WithEvents DescrizioneMovimento As Label
    Friend WithEvents data As TestoG
    Friend WithEvents ora As TestoG
    Friend WithEvents Note As TestoG
    Friend WithEvents idanagrafica As TestoG
    Friend WithEvents ragioneCli As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents btn_scarico As Button
    Friend WithEvents numerodoc As TestoG
    Friend WithEvents datadoc As TestoG
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents SerialPort1 As IO.Ports.SerialPort
    Friend WithEvents btn_schedaCliente As Button
    Friend WithEvents btn_annulla As Button
    Friend WithEvents tipodocumento As TestoG
    Friend WithEvents chk_partita As CheckBox
    Friend WithEvents Chk_Sostituiscigiacenza As CheckBox
    Friend WithEvents chk_aggiungiQuantita As CheckBox
    Friend WithEvents chk_creamovimento As CheckBox
    Friend WithEvents TestoG1 As TestoG
    Friend WithEvents speseripartite As TestoG
    Friend WithEvents euro As TestoG
    Friend WithEvents Totaledaripartire As TestoG
    Friend WithEvents fatturapagata As CheckBox
    Friend WithEvents Imposta As TestoG
    Friend WithEvents Imponibile As TestoG
    Friend WithEvents totaledocumento As TestoG
    Friend WithEvents codiceiva As TestoG
    Friend WithEvents dittatrasportatrice As TestoG
    Friend WithEvents elencoaccount As DataGridView
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents spesenonripartite As TestoG
    Friend WithEvents Button1 As Button
    Friend WithEvents costorealeinstorico As CheckBox
    Friend WithEvents nonaggiornarecostoinanagrafica As CheckBox
    Friend WithEvents lbl_scadenza As Label
    Friend WithEvents DataScadenza As TestoG
    Friend WithEvents lbl_lotto As Label
    Friend WithEvents lotto As TestoG
    Friend WithEvents Label19 As Label
    Friend WithEvents SubLotto As TestoG
End Class
