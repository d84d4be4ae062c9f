<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContCentro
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
        Dim Label1 As System.Windows.Forms.Label
        Dim lblCodice As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmContCentro))
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.Id = New Welvovik.TestoG()
        Me.codice = New Welvovik.TestoG()
        Me.Descrizione = New Welvovik.TestoG()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btn_salva = New System.Windows.Forms.ToolStripButton()
        Me.btn_elimina = New System.Windows.Forms.ToolStripButton()
        Me.Btn_stampa = New System.Windows.Forms.ToolStripButton()
        Me.Attivo = New System.Windows.Forms.CheckBox()
        Me.filtro = New Welvovik.TestoG()
        Me.Indirizzo = New Welvovik.TestoG()
        Me.Citta = New Welvovik.TestoG()
        Me.DataInizio = New Welvovik.TestoG()
        Me.DataFine = New Welvovik.TestoG()
        Label1 = New System.Windows.Forms.Label()
        lblCodice = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Dim Label2 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label3 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label4 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label6 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(3, 84)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(143, 20)
        Label1.TabIndex = 18
        Label1.Text = "Descrizione"
        '
        'lblCodice
        '
        lblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice.Location = New System.Drawing.Point(3, 35)
        lblCodice.Name = "lblCodice"
        lblCodice.Size = New System.Drawing.Size(143, 20)
        lblCodice.TabIndex = 17
        lblCodice.Text = "Id"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(3, 60)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(143, 20)
        Label5.TabIndex = 633
        Label5.Text = "Codice"
        '
        'Label9
        '
        Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(487, 213)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(143, 20)
        Label9.TabIndex = 649
        Label9.Text = "Filtro"
        '
        'Griglia
        '
        Me.Griglia.AllowUserToAddRows = False
        Me.Griglia.AllowUserToDeleteRows = False
        Me.Griglia.AllowUserToOrderColumns = True
        Me.Griglia.AllowUserToResizeRows = False
        Me.Griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Griglia.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.Griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Griglia.DefaultCellStyle = DataGridViewCellStyle14
        Me.Griglia.Location = New System.Drawing.Point(3, 236)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.ReadOnly = True
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Griglia.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.Griglia.RowHeadersVisible = False
        Me.Griglia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Griglia.Size = New System.Drawing.Size(770, 181)
        Me.Griglia.TabIndex = 23
        '
        'Id
        '
        Me.Id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Id.Location = New System.Drawing.Point(152, 34)
        Me.Id.Name = "Id"
        Me.Id.Size = New System.Drawing.Size(65, 20)
        Me.Id.TabIndex = 25
        Me.Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Id.Tipo = Welvovik.TestoG.TipoTesto.Normale
        '
        'codice
        '
        Me.codice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codice.Location = New System.Drawing.Point(152, 60)
        Me.codice.Name = "codice"
        Me.codice.Size = New System.Drawing.Size(100, 20)
        Me.codice.TabIndex = 0
        Me.codice.Tipo = Welvovik.TestoG.TipoTesto.Normale
        '
        'Descrizione
        '
        Me.Descrizione.Location = New System.Drawing.Point(152, 84)
        Me.Descrizione.Name = "Descrizione"
        Me.Descrizione.Size = New System.Drawing.Size(437, 20)
        Me.Descrizione.TabIndex = 1
        Me.Descrizione.Tipo = Welvovik.TestoG.TipoTesto.Normale
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_salva, Me.btn_elimina, Me.Btn_stampa})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(778, 25)
        Me.ToolStrip1.TabIndex = 7
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btn_salva
        '
        Me.btn_salva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn_salva.Image = CType(resources.GetObject("btn_salva.Image"), System.Drawing.Image)
        Me.btn_salva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(61, 22)
        Me.btn_salva.Text = "Salva (F9)"
        '
        'btn_elimina
        '
        Me.btn_elimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn_elimina.Image = CType(resources.GetObject("btn_elimina.Image"), System.Drawing.Image)
        Me.btn_elimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_elimina.Name = "btn_elimina"
        Me.btn_elimina.Size = New System.Drawing.Size(50, 22)
        Me.btn_elimina.Text = "Elimina"
        '
        'Btn_stampa
        '
        Me.Btn_stampa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Btn_stampa.Image = CType(resources.GetObject("Btn_stampa.Image"), System.Drawing.Image)
        Me.Btn_stampa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Btn_stampa.Name = "Btn_stampa"
        Me.Btn_stampa.Size = New System.Drawing.Size(51, 22)
        Me.Btn_stampa.Text = "Stampa"
        '
        'Attivo
        '
        Me.Attivo.AutoSize = True
        Me.Attivo.Location = New System.Drawing.Point(258, 63)
        Me.Attivo.Name = "Attivo"
        Me.Attivo.Size = New System.Drawing.Size(53, 17)
        Me.Attivo.TabIndex = 6
        Me.Attivo.Text = "Attivo"
        Me.Attivo.UseVisualStyleBackColor = True
        '
        'filtro
        '
        Me.filtro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.filtro.Location = New System.Drawing.Point(636, 211)
        Me.filtro.Name = "filtro"
        Me.filtro.Size = New System.Drawing.Size(138, 20)
        Me.filtro.TabIndex = 648
        Me.filtro.Tipo = Welvovik.TestoG.TipoTesto.Normale
        '
        'Indirizzo
        '
        Me.Indirizzo.Location = New System.Drawing.Point(152, 110)
        Me.Indirizzo.Name = "Indirizzo"
        Me.Indirizzo.Size = New System.Drawing.Size(437, 20)
        Me.Indirizzo.TabIndex = 2
        Me.Indirizzo.Tipo = Welvovik.TestoG.TipoTesto.Normale
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(3, 110)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(143, 20)
        Label2.TabIndex = 651
        Label2.Text = "Indirizzo"
        '
        'Citta
        '
        Me.Citta.Location = New System.Drawing.Point(152, 134)
        Me.Citta.Name = "Citta"
        Me.Citta.Size = New System.Drawing.Size(437, 20)
        Me.Citta.TabIndex = 3
        Me.Citta.Tipo = Welvovik.TestoG.TipoTesto.Normale
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(3, 134)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(143, 20)
        Label3.TabIndex = 653
        Label3.Text = "Città"
        '
        'DataInizio
        '
        Me.DataInizio.Location = New System.Drawing.Point(152, 158)
        Me.DataInizio.Name = "DataInizio"
        Me.DataInizio.Size = New System.Drawing.Size(100, 20)
        Me.DataInizio.TabIndex = 4
        Me.DataInizio.Tipo = Welvovik.TestoG.TipoTesto.Data
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(3, 158)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(143, 20)
        Label4.TabIndex = 655
        Label4.Text = "Data inizio lavori"
        '
        'DataFine
        '
        Me.DataFine.Location = New System.Drawing.Point(152, 181)
        Me.DataFine.Name = "DataFine"
        Me.DataFine.Size = New System.Drawing.Size(100, 20)
        Me.DataFine.TabIndex = 5
        Me.DataFine.Tipo = Welvovik.TestoG.TipoTesto.Data
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(3, 181)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(143, 20)
        Label6.TabIndex = 657
        Label6.Text = "Data fine lavori"
        '
        'frmContCentro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(778, 429)
        Me.Controls.Add(Me.DataFine)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.DataInizio)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.Citta)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.Indirizzo)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.filtro)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Me.Attivo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.codice)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.Descrizione)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(Me.Griglia)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblCodice)
        Me.KeyPreview = True
        Me.Name = "frmContCentro"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Piano dei conti"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Griglia As System.Windows.Forms.DataGridView
    Friend WithEvents Id As Welvovik.TestoG
    Friend WithEvents Descrizione As Welvovik.TestoG
    Friend WithEvents codice As Welvovik.TestoG
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btn_salva As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_elimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents Btn_stampa As System.Windows.Forms.ToolStripButton
    Friend WithEvents Attivo As System.Windows.Forms.CheckBox
    Friend WithEvents filtro As Welvovik.TestoG
    Friend WithEvents Indirizzo As Welvovik.TestoG
    Friend WithEvents Citta As Welvovik.TestoG
    Friend WithEvents DataInizio As Welvovik.TestoG
    Friend WithEvents DataFine As Welvovik.TestoG
End Class
