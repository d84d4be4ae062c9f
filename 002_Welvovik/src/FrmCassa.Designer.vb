Partial Class FrmCassa
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCassa))
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.A = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.B = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RicercaText = New System.Windows.Forms.TextBox()
        Me.btn_n7 = New System.Windows.Forms.Button()
        Me.btn_n4 = New System.Windows.Forms.Button()
        Me.btn_n8 = New System.Windows.Forms.Button()
        Me.btn_n5 = New System.Windows.Forms.Button()
        Me.btn_n9 = New System.Windows.Forms.Button()
        Me.btn_n6 = New System.Windows.Forms.Button()
        Me.btn_n1 = New System.Windows.Forms.Button()
        Me.btn_n2 = New System.Windows.Forms.Button()
        Me.btn_n3 = New System.Windows.Forms.Button()
        Me.btn_n0 = New System.Windows.Forms.Button()
        Me.btn_canc = New System.Windows.Forms.Button()
        Me.btn_invio = New System.Windows.Forms.Button()
        Me.Moltiplicatore = New System.Windows.Forms.Label()
        Me.BtnOk = New System.Windows.Forms.Button()
        Me.lblArt = New System.Windows.Forms.Label()
        Me.GranTotale = New System.Windows.Forms.Label()
        Me.ncard = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.btn_per = New System.Windows.Forms.Button()
        Me.btn_piu = New System.Windows.Forms.Button()
        Me.btn_meno = New System.Windows.Forms.Button()
        Me.lblLabelTarget = New System.Windows.Forms.Label()
        Me.FlowBottoni = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowAlti = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.contanti = New System.Windows.Forms.Label()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.Categoria_0 = New System.Windows.Forms.Button()
        Me.Categoria_1 = New System.Windows.Forms.Button()
        Me.Categoria_2 = New System.Windows.Forms.Button()
        Me.Categoria_3 = New System.Windows.Forms.Button()
        Me.punti = New System.Windows.Forms.Label()
        Me.puntic = New System.Windows.Forms.Label()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.mycodicefiscale = New System.Windows.Forms.Label()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.Resto = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FlowCategorie = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.mscomm1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.Griglia,System.ComponentModel.ISupportInitialize).BeginInit
        Me.FlowBottoni.SuspendLayout
        Me.FlowCategorie.SuspendLayout
        Me.Panel1.SuspendLayout
        Me.SuspendLayout
        '
        'Griglia
        '
        Me.Griglia.AllowUserToAddRows = false
        Me.Griglia.AllowUserToDeleteRows = false
        Me.Griglia.AllowUserToOrderColumns = true
        Me.Griglia.AllowUserToResizeRows = false
        Me.Griglia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.Griglia.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.Griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Griglia.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.A, Me.B, Me.Column2, Me.Column1, Me.Column3})
        Me.Griglia.Location = New System.Drawing.Point(282, 106)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.RowHeadersVisible = false
        Me.Griglia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Griglia.Size = New System.Drawing.Size(425, 461)
        Me.Griglia.TabIndex = 60
        '
        'A
        '
        Me.A.HeaderText = "Id"
        Me.A.Name = "A"
        Me.A.ReadOnly = true
        '
        'B
        '
        Me.B.HeaderText = "Descrizione"
        Me.B.Name = "B"
        Me.B.ReadOnly = true
        Me.B.Width = 95
        '
        'Column2
        '
        Me.Column2.HeaderText = "Prezzo"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = true
        Me.Column2.Width = 105
        '
        'Column1
        '
        Me.Column1.HeaderText = "Categoria"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = true
        '
        'Column3
        '
        Me.Column3.HeaderText = "Posizione"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = true
        '
        'RicercaText
        '
        Me.RicercaText.BackColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.RicercaText.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.RicercaText.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.RicercaText.Location = New System.Drawing.Point(282, 60)
        Me.RicercaText.Name = "RicercaText"
        Me.RicercaText.Size = New System.Drawing.Size(296, 29)
        Me.RicercaText.TabIndex = 0
        '
        'btn_n7
        '
        Me.btn_n7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_n7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_n7.Location = New System.Drawing.Point(864, 106)
        Me.btn_n7.Name = "btn_n7"
        Me.btn_n7.Size = New System.Drawing.Size(60, 44)
        Me.btn_n7.TabIndex = 62
        Me.btn_n7.Tag = "7"
        Me.btn_n7.Text = "7"
        Me.btn_n7.UseVisualStyleBackColor = true
        '
        'btn_n4
        '
        Me.btn_n4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_n4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_n4.Location = New System.Drawing.Point(864, 146)
        Me.btn_n4.Name = "btn_n4"
        Me.btn_n4.Size = New System.Drawing.Size(60, 44)
        Me.btn_n4.TabIndex = 63
        Me.btn_n4.Tag = "4"
        Me.btn_n4.Text = "4"
        Me.btn_n4.UseVisualStyleBackColor = true
        '
        'btn_n8
        '
        Me.btn_n8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_n8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_n8.Location = New System.Drawing.Point(921, 106)
        Me.btn_n8.Name = "btn_n8"
        Me.btn_n8.Size = New System.Drawing.Size(58, 44)
        Me.btn_n8.TabIndex = 64
        Me.btn_n8.Tag = "8"
        Me.btn_n8.Text = "8"
        Me.btn_n8.UseVisualStyleBackColor = true
        '
        'btn_n5
        '
        Me.btn_n5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_n5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_n5.Location = New System.Drawing.Point(921, 146)
        Me.btn_n5.Name = "btn_n5"
        Me.btn_n5.Size = New System.Drawing.Size(58, 44)
        Me.btn_n5.TabIndex = 65
        Me.btn_n5.Tag = "5"
        Me.btn_n5.Text = "5"
        Me.btn_n5.UseVisualStyleBackColor = true
        '
        'btn_n9
        '
        Me.btn_n9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_n9.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_n9.Location = New System.Drawing.Point(977, 106)
        Me.btn_n9.Name = "btn_n9"
        Me.btn_n9.Size = New System.Drawing.Size(57, 44)
        Me.btn_n9.TabIndex = 66
        Me.btn_n9.Tag = "9"
        Me.btn_n9.Text = "9"
        Me.btn_n9.UseVisualStyleBackColor = true
        '
        'btn_n6
        '
        Me.btn_n6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_n6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_n6.Location = New System.Drawing.Point(977, 146)
        Me.btn_n6.Name = "btn_n6"
        Me.btn_n6.Size = New System.Drawing.Size(57, 44)
        Me.btn_n6.TabIndex = 67
        Me.btn_n6.Tag = "6"
        Me.btn_n6.Text = "6"
        Me.btn_n6.UseVisualStyleBackColor = true
        '
        'btn_n1
        '
        Me.btn_n1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_n1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_n1.Location = New System.Drawing.Point(864, 186)
        Me.btn_n1.Name = "btn_n1"
        Me.btn_n1.Size = New System.Drawing.Size(60, 44)
        Me.btn_n1.TabIndex = 68
        Me.btn_n1.Tag = "1"
        Me.btn_n1.Text = "1"
        Me.btn_n1.UseVisualStyleBackColor = true
        '
        'btn_n2
        '
        Me.btn_n2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_n2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_n2.Location = New System.Drawing.Point(921, 186)
        Me.btn_n2.Name = "btn_n2"
        Me.btn_n2.Size = New System.Drawing.Size(58, 44)
        Me.btn_n2.TabIndex = 69
        Me.btn_n2.Tag = "2"
        Me.btn_n2.Text = "2"
        Me.btn_n2.UseVisualStyleBackColor = true
        '
        'btn_n3
        '
        Me.btn_n3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_n3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_n3.Location = New System.Drawing.Point(977, 186)
        Me.btn_n3.Name = "btn_n3"
        Me.btn_n3.Size = New System.Drawing.Size(57, 44)
        Me.btn_n3.TabIndex = 70
        Me.btn_n3.Tag = "3"
        Me.btn_n3.Text = "3"
        Me.btn_n3.UseVisualStyleBackColor = true
        '
        'btn_n0
        '
        Me.btn_n0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_n0.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_n0.Location = New System.Drawing.Point(864, 225)
        Me.btn_n0.Name = "btn_n0"
        Me.btn_n0.Size = New System.Drawing.Size(115, 44)
        Me.btn_n0.TabIndex = 71
        Me.btn_n0.Tag = "0"
        Me.btn_n0.Text = "0"
        Me.btn_n0.UseVisualStyleBackColor = true
        '
        'btn_canc
        '
        Me.btn_canc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_canc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_canc.Location = New System.Drawing.Point(977, 225)
        Me.btn_canc.Name = "btn_canc"
        Me.btn_canc.Size = New System.Drawing.Size(57, 44)
        Me.btn_canc.TabIndex = 72
        Me.btn_canc.Tag = "{delete}"
        Me.btn_canc.Text = "Canc"
        Me.btn_canc.UseVisualStyleBackColor = true
        '
        'btn_invio
        '
        Me.btn_invio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_invio.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_invio.Location = New System.Drawing.Point(864, 263)
        Me.btn_invio.Name = "btn_invio"
        Me.btn_invio.Size = New System.Drawing.Size(170, 44)
        Me.btn_invio.TabIndex = 73
        Me.btn_invio.Tag = "{enter}"
        Me.btn_invio.Text = "Invio"
        Me.btn_invio.UseVisualStyleBackColor = true
        '
        'Moltiplicatore
        '
        Me.Moltiplicatore.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.Moltiplicatore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Moltiplicatore.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Moltiplicatore.Location = New System.Drawing.Point(619, 60)
        Me.Moltiplicatore.Name = "Moltiplicatore"
        Me.Moltiplicatore.Size = New System.Drawing.Size(61, 29)
        Me.Moltiplicatore.TabIndex = 74
        Me.Moltiplicatore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtnOk
        '
        Me.BtnOk.Location = New System.Drawing.Point(686, 60)
        Me.BtnOk.Name = "BtnOk"
        Me.BtnOk.Size = New System.Drawing.Size(60, 29)
        Me.BtnOk.TabIndex = 76
        Me.BtnOk.Text = "Ok"
        Me.BtnOk.UseVisualStyleBackColor = true
        '
        'lblArt
        '
        Me.lblArt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblArt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.lblArt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblArt.Location = New System.Drawing.Point(715, 477)
        Me.lblArt.Name = "lblArt"
        Me.lblArt.Size = New System.Drawing.Size(100, 29)
        Me.lblArt.TabIndex = 77
        '
        'GranTotale
        '
        Me.GranTotale.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.GranTotale.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.GranTotale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        ' 40 points: Mono's Label draws no text taller than the label (48 points did not show).
        Me.GranTotale.Font = New System.Drawing.Font("Microsoft Sans Serif", 40!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.GranTotale.ForeColor = System.Drawing.Color.Red
        Me.GranTotale.Location = New System.Drawing.Point(715, 471)
        Me.GranTotale.Name = "GranTotale"
        Me.GranTotale.Size = New System.Drawing.Size(320, 67)
        Me.GranTotale.TabIndex = 79
        Me.GranTotale.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ncard
        '
        Me.ncard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.ncard.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.ncard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ncard.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.ncard.Location = New System.Drawing.Point(803, 439)
        Me.ncard.Name = "ncard"
        Me.ncard.Size = New System.Drawing.Size(121, 27)
        Me.ncard.TabIndex = 80
        Me.ncard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        '
        'Timer2
        '
        '
        'btn_per
        '
        Me.btn_per.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_per.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_per.Location = New System.Drawing.Point(977, 302)
        Me.btn_per.Name = "btn_per"
        Me.btn_per.Size = New System.Drawing.Size(57, 44)
        Me.btn_per.TabIndex = 90
        Me.btn_per.Tag = "*"
        Me.btn_per.Text = "*"
        Me.btn_per.UseVisualStyleBackColor = true
        '
        'btn_piu
        '
        Me.btn_piu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_piu.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_piu.Location = New System.Drawing.Point(921, 302)
        Me.btn_piu.Name = "btn_piu"
        Me.btn_piu.Size = New System.Drawing.Size(58, 44)
        Me.btn_piu.TabIndex = 89
        Me.btn_piu.Tag = "{+}"
        Me.btn_piu.Text = "+"
        Me.btn_piu.UseVisualStyleBackColor = true
        '
        'btn_meno
        '
        Me.btn_meno.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_meno.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic),System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btn_meno.Location = New System.Drawing.Point(864, 302)
        Me.btn_meno.Name = "btn_meno"
        Me.btn_meno.Size = New System.Drawing.Size(60, 44)
        Me.btn_meno.TabIndex = 88
        Me.btn_meno.Tag = "-"
        Me.btn_meno.Text = "-"
        Me.btn_meno.UseVisualStyleBackColor = true
        '
        'lblLabelTarget
        '
        Me.lblLabelTarget.AllowDrop = true
        Me.lblLabelTarget.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblLabelTarget.BackColor = System.Drawing.Color.Olive
        Me.lblLabelTarget.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLabelTarget.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblLabelTarget.ForeColor = System.Drawing.Color.White
        Me.lblLabelTarget.Location = New System.Drawing.Point(714, 439)
        Me.lblLabelTarget.Name = "lblLabelTarget"
        Me.lblLabelTarget.Size = New System.Drawing.Size(83, 27)
        Me.lblLabelTarget.TabIndex = 94
        Me.lblLabelTarget.Text = "N. card"
        Me.lblLabelTarget.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FlowBottoni
        '
        Me.FlowBottoni.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.FlowBottoni.AutoScroll = true
        Me.FlowBottoni.Controls.Add(Me.FlowLayoutPanel1)
        Me.FlowBottoni.Location = New System.Drawing.Point(3, 43)
        Me.FlowBottoni.Name = "FlowBottoni"
        Me.FlowBottoni.Size = New System.Drawing.Size(276, 474)
        Me.FlowBottoni.TabIndex = 95
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.AutoScroll = true
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(276, 0)
        Me.FlowLayoutPanel1.TabIndex = 96
        '
        'FlowAlti
        '
        Me.FlowAlti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.FlowAlti.AutoScroll = true
        Me.FlowAlti.Location = New System.Drawing.Point(0,-3)
        Me.FlowAlti.Name = "FlowAlti"
        Me.FlowAlti.Size = New System.Drawing.Size(1035, 57)
        Me.FlowAlti.TabIndex = 96
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(584, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(37, 29)
        Me.Label2.TabIndex = 97
        Me.Label2.Text = "X"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PrintDocument1
        '
        '
        'contanti
        '
        Me.contanti.AllowDrop = true
        Me.contanti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.contanti.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.contanti.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.contanti.Location = New System.Drawing.Point(844, 541)
        Me.contanti.Name = "contanti"
        Me.contanti.Size = New System.Drawing.Size(192, 26)
        Me.contanti.TabIndex = 98
        Me.contanti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = true
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"),System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = false
        '
        'Categoria_0
        '
        Me.Categoria_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.Categoria_0.Font = New System.Drawing.Font("Comic Sans MS", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Categoria_0.ForeColor = System.Drawing.Color.Yellow
        Me.Categoria_0.Location = New System.Drawing.Point(3, 3)
        Me.Categoria_0.Name = "Categoria_0"
        Me.Categoria_0.Size = New System.Drawing.Size(63, 40)
        Me.Categoria_0.TabIndex = 100
        Me.Categoria_0.Text = "A"
        Me.Categoria_0.UseVisualStyleBackColor = false
        '
        'Categoria_1
        '
        Me.Categoria_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.Categoria_1.Font = New System.Drawing.Font("Comic Sans MS", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Categoria_1.ForeColor = System.Drawing.Color.Yellow
        Me.Categoria_1.Location = New System.Drawing.Point(72, 3)
        Me.Categoria_1.Name = "Categoria_1"
        Me.Categoria_1.Size = New System.Drawing.Size(63, 40)
        Me.Categoria_1.TabIndex = 101
        Me.Categoria_1.Text = "B"
        Me.Categoria_1.UseVisualStyleBackColor = false
        '
        'Categoria_2
        '
        Me.Categoria_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.Categoria_2.Font = New System.Drawing.Font("Comic Sans MS", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Categoria_2.ForeColor = System.Drawing.Color.Yellow
        Me.Categoria_2.Location = New System.Drawing.Point(141, 3)
        Me.Categoria_2.Name = "Categoria_2"
        Me.Categoria_2.Size = New System.Drawing.Size(63, 40)
        Me.Categoria_2.TabIndex = 102
        Me.Categoria_2.Text = "C"
        Me.Categoria_2.UseVisualStyleBackColor = false
        '
        'Categoria_3
        '
        Me.Categoria_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.Categoria_3.Font = New System.Drawing.Font("Comic Sans MS", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Categoria_3.ForeColor = System.Drawing.Color.Yellow
        Me.Categoria_3.Location = New System.Drawing.Point(210, 3)
        Me.Categoria_3.Name = "Categoria_3"
        Me.Categoria_3.Size = New System.Drawing.Size(63, 40)
        Me.Categoria_3.TabIndex = 103
        Me.Categoria_3.Text = "D"
        Me.Categoria_3.UseVisualStyleBackColor = false
        '
        'punti
        '
        Me.punti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.punti.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.punti.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.punti.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.punti.Location = New System.Drawing.Point(929, 439)
        Me.punti.Name = "punti"
        Me.punti.Size = New System.Drawing.Size(51, 27)
        Me.punti.TabIndex = 99
        Me.punti.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'puntic
        '
        Me.puntic.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.puntic.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.puntic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.puntic.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.puntic.Location = New System.Drawing.Point(984, 439)
        Me.puntic.Name = "puntic"
        Me.puntic.Size = New System.Drawing.Size(51, 27)
        Me.puntic.TabIndex = 99
        Me.puntic.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PrintDocument2
        '
        '
        'mycodicefiscale
        '
        Me.mycodicefiscale.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.mycodicefiscale.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.mycodicefiscale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mycodicefiscale.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.mycodicefiscale.Location = New System.Drawing.Point(802, 406)
        Me.mycodicefiscale.Name = "mycodicefiscale"
        Me.mycodicefiscale.Size = New System.Drawing.Size(233, 29)
        Me.mycodicefiscale.TabIndex = 99
        Me.mycodicefiscale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(974, 349)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(60, 29)
        Me.btn_chiudi.TabIndex = 76
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = true
        '
        'Resto
        '
        Me.Resto.AllowDrop = true
        Me.Resto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Resto.BackColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.Resto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Resto.Location = New System.Drawing.Point(844, 569)
        Me.Resto.Name = "Resto"
        Me.Resto.Size = New System.Drawing.Size(192, 26)
        Me.Resto.TabIndex = 104
        Me.Resto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AllowDrop = true
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(716, 541)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 26)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "Contanti"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AllowDrop = true
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128,Byte),Integer), CType(CType(128,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(716, 569)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 26)
        Me.Label3.TabIndex = 106
        Me.Label3.Text = "Resto"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AllowDrop = true
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Olive
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(715, 406)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 29)
        Me.Label4.TabIndex = 107
        Me.Label4.Text = "Codice fiscale"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FlowCategorie
        '
        Me.FlowCategorie.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.FlowCategorie.AutoScroll = true
        Me.FlowCategorie.Controls.Add(Me.FlowLayoutPanel3)
        Me.FlowCategorie.Location = New System.Drawing.Point(713, 106)
        Me.FlowCategorie.Name = "FlowCategorie"
        Me.FlowCategorie.Size = New System.Drawing.Size(145, 297)
        Me.FlowCategorie.TabIndex = 108
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel3.AutoScroll = true
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(276, 0)
        Me.FlowLayoutPanel3.TabIndex = 96
        '
        'mscomm1
        '
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Categoria_0)
        Me.Panel1.Controls.Add(Me.Categoria_1)
        Me.Panel1.Controls.Add(Me.Categoria_2)
        Me.Panel1.Controls.Add(Me.Categoria_3)
        Me.Panel1.Controls.Add(Me.FlowBottoni)
        Me.Panel1.Location = New System.Drawing.Point(0, 60)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(276, 520)
        Me.Panel1.TabIndex = 0
        '
        'FrmCassa
        '
        Me.AcceptButton = Me.BtnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(1041, 604)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.FlowCategorie)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Resto)
        Me.Controls.Add(Me.puntic)
        Me.Controls.Add(Me.punti)
        Me.Controls.Add(Me.mycodicefiscale)
        Me.Controls.Add(Me.contanti)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.FlowAlti)
        Me.Controls.Add(Me.lblLabelTarget)
        Me.Controls.Add(Me.btn_per)
        Me.Controls.Add(Me.btn_piu)
        Me.Controls.Add(Me.btn_meno)
        Me.Controls.Add(Me.ncard)
        Me.Controls.Add(Me.GranTotale)
        Me.Controls.Add(Me.lblArt)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.BtnOk)
        Me.Controls.Add(Me.Moltiplicatore)
        Me.Controls.Add(Me.btn_invio)
        Me.Controls.Add(Me.btn_canc)
        Me.Controls.Add(Me.btn_n0)
        Me.Controls.Add(Me.btn_n3)
        Me.Controls.Add(Me.btn_n2)
        Me.Controls.Add(Me.btn_n1)
        Me.Controls.Add(Me.btn_n6)
        Me.Controls.Add(Me.btn_n9)
        Me.Controls.Add(Me.btn_n5)
        Me.Controls.Add(Me.btn_n8)
        Me.Controls.Add(Me.btn_n4)
        Me.Controls.Add(Me.btn_n7)
        Me.Controls.Add(Me.RicercaText)
        Me.Controls.Add(Me.Griglia)
        Me.KeyPreview = true
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "FrmCassa"
        Me.Text = "Cassa"
        CType(Me.Griglia,System.ComponentModel.ISupportInitialize).EndInit
        Me.FlowBottoni.ResumeLayout(false)
        Me.FlowCategorie.ResumeLayout(false)
        Me.Panel1.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

End Class
