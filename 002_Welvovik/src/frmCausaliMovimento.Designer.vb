<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCausaliMovimento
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label1 As System.Windows.Forms.Label
        Dim lblCodice As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.Id = New Welvovik.TestoG()
        Me.descrizione = New Welvovik.TestoG()
        Me.tipomovimento = New Welvovik.TestoG()
        Me.Btn_salva = New System.Windows.Forms.Button()
        Me.btn_elimina = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.magazzino1 = New Welvovik.TestoG()
        Me.Magazzino2 = New Welvovik.TestoG()
        Me.segno1 = New Welvovik.TestoG()
        Me.Segno2 = New Welvovik.TestoG()
        Me.richiestaincasso = New System.Windows.Forms.CheckBox()
        Me.seguefattura = New System.Windows.Forms.CheckBox()
        Me.tipovendita = New System.Windows.Forms.CheckBox()
        Me.lascialista = New System.Windows.Forms.CheckBox()
        Label1 = New System.Windows.Forms.Label()
        lblCodice = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(132, 59)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(237, 20)
        Label1.TabIndex = 18
        Label1.Text = "Tipo movimento (C/S)"
        '
        'lblCodice
        '
        lblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice.Location = New System.Drawing.Point(132, 9)
        lblCodice.Name = "lblCodice"
        lblCodice.Size = New System.Drawing.Size(237, 20)
        lblCodice.TabIndex = 17
        lblCodice.Text = "ID"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(132, 34)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(237, 20)
        Label5.TabIndex = 633
        Label5.Text = "Descrizione"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(132, 83)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(237, 20)
        Label2.TabIndex = 18
        Label2.Text = "Primo magazzino da movimentare (1/2/3)"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(132, 108)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(237, 20)
        Label16.TabIndex = 636
        Label16.Text = "Secondo magazzino da movimentare (0/1/2/3)"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(467, 84)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(102, 20)
        Label3.TabIndex = 639
        Label3.Text = "Segno (1/-1)"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(467, 110)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(102, 20)
        Label4.TabIndex = 639
        Label4.Text = "Segno (1/-1)"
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
        Me.Griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Griglia.Location = New System.Drawing.Point(3, 194)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.ReadOnly = True
        Me.Griglia.RowHeadersVisible = False
        Me.Griglia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Griglia.Size = New System.Drawing.Size(780, 223)
        Me.Griglia.TabIndex = 9
        '
        'Id
        '
        Me.Id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Id.Location = New System.Drawing.Point(375, 7)
        Me.Id.Name = "Id"
        Me.Id.ReadOnly = True
        Me.Id.Size = New System.Drawing.Size(65, 20)
        Me.Id.TabIndex = 25
        Me.Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Id.Tipo = Welvovik.TipoCampo.Testo
        '
        'descrizione
        '
        Me.descrizione.Location = New System.Drawing.Point(375, 33)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.Size = New System.Drawing.Size(394, 20)
        Me.descrizione.TabIndex = 0
        Me.descrizione.Tipo = Welvovik.TipoCampo.Testo
        '
        'tipomovimento
        '
        Me.tipomovimento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tipomovimento.Location = New System.Drawing.Point(375, 58)
        Me.tipomovimento.Name = "tipomovimento"
        Me.tipomovimento.Size = New System.Drawing.Size(86, 20)
        Me.tipomovimento.TabIndex = 1
        Me.tipomovimento.Tipo = Welvovik.TipoCampo.Testo
        '
        'Btn_salva
        '
        Me.Btn_salva.Location = New System.Drawing.Point(3, 9)
        Me.Btn_salva.Name = "Btn_salva"
        Me.Btn_salva.Size = New System.Drawing.Size(104, 34)
        Me.Btn_salva.TabIndex = 6
        Me.Btn_salva.Text = "Salva"
        Me.Btn_salva.UseVisualStyleBackColor = True
        '
        'btn_elimina
        '
        Me.btn_elimina.Location = New System.Drawing.Point(3, 49)
        Me.btn_elimina.Name = "btn_elimina"
        Me.btn_elimina.Size = New System.Drawing.Size(104, 34)
        Me.btn_elimina.TabIndex = 7
        Me.btn_elimina.Text = "Elimina"
        Me.btn_elimina.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Location = New System.Drawing.Point(3, 89)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(104, 34)
        Me.btn_chiudi.TabIndex = 8
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'magazzino1
        '
        Me.magazzino1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.magazzino1.Location = New System.Drawing.Point(375, 82)
        Me.magazzino1.Name = "magazzino1"
        Me.magazzino1.Size = New System.Drawing.Size(86, 20)
        Me.magazzino1.TabIndex = 4
        Me.magazzino1.Tipo = Welvovik.TipoCampo.Testo
        '
        'Magazzino2
        '
        Me.Magazzino2.BackColor = System.Drawing.Color.White
        Me.Magazzino2.Location = New System.Drawing.Point(375, 109)
        Me.Magazzino2.Name = "Magazzino2"
        Me.Magazzino2.Size = New System.Drawing.Size(86, 20)
        Me.Magazzino2.TabIndex = 5
        Me.Magazzino2.Tipo = Welvovik.TipoCampo.Testo
        '
        'segno1
        '
        Me.segno1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.segno1.Location = New System.Drawing.Point(575, 83)
        Me.segno1.Name = "segno1"
        Me.segno1.Size = New System.Drawing.Size(43, 20)
        Me.segno1.TabIndex = 2
        Me.segno1.Tipo = Welvovik.TipoCampo.Testo
        '
        'Segno2
        '
        Me.Segno2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Segno2.Location = New System.Drawing.Point(575, 109)
        Me.Segno2.Name = "Segno2"
        Me.Segno2.Size = New System.Drawing.Size(43, 20)
        Me.Segno2.TabIndex = 2
        Me.Segno2.Tipo = Welvovik.TipoCampo.Testo
        '
        'richiestaincasso
        '
        Me.richiestaincasso.AutoSize = True
        Me.richiestaincasso.Location = New System.Drawing.Point(132, 131)
        Me.richiestaincasso.Name = "richiestaincasso"
        Me.richiestaincasso.Size = New System.Drawing.Size(111, 17)
        Me.richiestaincasso.TabIndex = 640
        Me.richiestaincasso.Text = "RicHiesta incasso"
        Me.richiestaincasso.UseVisualStyleBackColor = True
        '
        'seguefattura
        '
        Me.seguefattura.AutoSize = True
        Me.seguefattura.Location = New System.Drawing.Point(132, 154)
        Me.seguefattura.Name = "seguefattura"
        Me.seguefattura.Size = New System.Drawing.Size(125, 17)
        Me.seguefattura.TabIndex = 641
        Me.seguefattura.Text = "Segue fattura a DDT"
        Me.seguefattura.UseVisualStyleBackColor = True
        '
        'tipovendita
        '
        Me.tipovendita.AutoSize = True
        Me.tipovendita.Location = New System.Drawing.Point(282, 131)
        Me.tipovendita.Name = "tipovendita"
        Me.tipovendita.Size = New System.Drawing.Size(85, 17)
        Me.tipovendita.TabIndex = 642
        Me.tipovendita.Text = "Tipo vendita"
        Me.tipovendita.UseVisualStyleBackColor = True
        '
        'lascialista
        '
        Me.lascialista.AutoSize = True
        Me.lascialista.Location = New System.Drawing.Point(282, 154)
        Me.lascialista.Name = "lascialista"
        Me.lascialista.Size = New System.Drawing.Size(170, 17)
        Me.lascialista.TabIndex = 643
        Me.lascialista.Text = "Lascia la lista dopo movimento"
        Me.lascialista.UseVisualStyleBackColor = True
        '
        'frmCausaliMovimento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(788, 429)
        Me.Controls.Add(Me.lascialista)
        Me.Controls.Add(Me.tipovendita)
        Me.Controls.Add(Me.seguefattura)
        Me.Controls.Add(Me.richiestaincasso)
        Me.Controls.Add(Me.Segno2)
        Me.Controls.Add(Me.segno1)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Me.Magazzino2)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_elimina)
        Me.Controls.Add(Me.Btn_salva)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.magazzino1)
        Me.Controls.Add(Me.tipomovimento)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(Me.Griglia)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblCodice)
        Me.KeyPreview = True
        Me.Name = "frmCausaliMovimento"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Griglia As System.Windows.Forms.DataGridView
    Friend WithEvents Id As Welvovik.TestoG
    Friend WithEvents tipomovimento As Welvovik.TestoG
    Friend WithEvents descrizione As Welvovik.TestoG
    Friend WithEvents Btn_salva As System.Windows.Forms.Button
    Friend WithEvents btn_elimina As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents magazzino1 As Welvovik.TestoG
    Friend WithEvents Magazzino2 As Welvovik.TestoG
    Friend WithEvents segno1 As Welvovik.TestoG
    Friend WithEvents Segno2 As Welvovik.TestoG
    Friend WithEvents richiestaincasso As System.Windows.Forms.CheckBox
    Friend WithEvents seguefattura As System.Windows.Forms.CheckBox
    Friend WithEvents tipovendita As System.Windows.Forms.CheckBox
    Friend WithEvents lascialista As System.Windows.Forms.CheckBox
End Class
