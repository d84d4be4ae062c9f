<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProgressivi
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

    'NOTA: la procedura che segue è richiesta per Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label1 As System.Windows.Forms.Label
        Dim LblCodice As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.A = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.B = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.tipo = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.dicituradocumento = New Welvovik.TestoG()
        Me.Numero = New Welvovik.TestoG()
        Me.Id = New Welvovik.TestoG()
        Me.lettera = New Welvovik.TestoG()
        Me.nomefilemodulo = New Welvovik.TestoG()
        Me.InvertifunzionePrezziIva = New System.Windows.Forms.CheckBox()
        Me.ncopie = New Welvovik.TestoG()
        Me.magazzino = New Welvovik.TestoG()
        Me.Priorita = New System.Windows.Forms.CheckBox()
        Label1 = New System.Windows.Forms.Label()
        LblCodice = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(122, 61)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(127, 20)
        Label1.TabIndex = 18
        Label1.Text = "Lettera"
        '
        'LblCodice
        '
        LblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        LblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        LblCodice.Location = New System.Drawing.Point(122, 12)
        LblCodice.Name = "lblCodice"
        LblCodice.Size = New System.Drawing.Size(127, 20)
        LblCodice.TabIndex = 17
        LblCodice.Text = "Codice"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(122, 35)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(127, 20)
        Label2.TabIndex = 27
        Label2.Text = "Tipo"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(122, 85)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(127, 20)
        Label3.TabIndex = 29
        Label3.Text = "Progessivo"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(122, 110)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(127, 20)
        Label5.TabIndex = 34
        Label5.Text = "Dicitura in documento"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(122, 135)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(127, 20)
        Label4.TabIndex = 39
        Label4.Text = "Nome file modulo"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(517, 135)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(127, 20)
        Label6.TabIndex = 42
        Label6.Text = "N. copie"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(326, 85)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(114, 20)
        Label7.TabIndex = 44
        Label7.Text = "Magazzino"
        '
        'Griglia
        '
        Me.Griglia.AllowUserToAddRows = False
        Me.Griglia.AllowUserToDeleteRows = False
        Me.Griglia.AllowUserToOrderColumns = True
        Me.Griglia.AllowUserToResizeRows = False
        Me.Griglia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Griglia.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.A, Me.B})
        Me.Griglia.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Griglia.Location = New System.Drawing.Point(3, 184)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.RowHeadersVisible = False
        Me.Griglia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Griglia.Size = New System.Drawing.Size(822, 117)
        Me.Griglia.TabIndex = 5
        '
        'A
        '
        Me.A.HeaderText = "A"
        Me.A.Name = "A"
        Me.A.ReadOnly = True
        '
        'B
        '
        Me.B.HeaderText = "B"
        Me.B.Name = "B"
        Me.B.ReadOnly = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(744, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(81, 29)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Azzera tutti"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'tipo
        '
        Me.tipo.FormattingEnabled = True
        Me.tipo.Items.AddRange(New Object() {"", "IMMEDIATA", "DIFFERITA", "DDT", "BOLLETTA", "PRO-FORMA", "ORDINE", "PREVENTIVO", "FATTURARICEVUTA", "RICEVUTAFISCALE", "UTFFILE"})
        Me.tipo.Location = New System.Drawing.Point(255, 35)
        Me.tipo.Name = "tipo"
        Me.tipo.Size = New System.Drawing.Size(256, 21)
        Me.tipo.TabIndex = 0
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(104, 29)
        Me.Button2.TabIndex = 35
        Me.Button2.Text = "Salva"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 47)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(104, 29)
        Me.Button3.TabIndex = 36
        Me.Button3.Text = "Elimina"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Location = New System.Drawing.Point(12, 101)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(104, 29)
        Me.btn_chiudi.TabIndex = 37
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'dicituradocumento
        '
        Me.dicituradocumento.Location = New System.Drawing.Point(255, 110)
        Me.dicituradocumento.Name = "dicituradocumento"
        Me.dicituradocumento.Size = New System.Drawing.Size(256, 20)
        Me.dicituradocumento.TabIndex = 3
        Me.dicituradocumento.Tipo = Welvovik.TestoG.TipoControllo.None
        '
        'Numero
        '
        Me.Numero.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Numero.Location = New System.Drawing.Point(255, 85)
        Me.Numero.Name = "Numero"
        Me.Numero.Size = New System.Drawing.Size(65, 20)
        Me.Numero.TabIndex = 2
        Me.Numero.Tipo = Welvovik.TestoG.TipoControllo.None
        '
        'Id
        '
        Me.Id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Id.Location = New System.Drawing.Point(255, 12)
        Me.Id.Name = "Id"
        Me.Id.Size = New System.Drawing.Size(65, 20)
        Me.Id.TabIndex = 25
        Me.Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Id.Tipo = Welvovik.TestoG.TipoControllo.None
        '
        'lettera
        '
        Me.lettera.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.lettera.Location = New System.Drawing.Point(255, 61)
        Me.lettera.Name = "lettera"
        Me.lettera.Size = New System.Drawing.Size(116, 20)
        Me.lettera.TabIndex = 1
        Me.lettera.Tipo = Welvovik.TestoG.TipoControllo.None
        '
        'nomefilemodulo
        '
        Me.nomefilemodulo.Location = New System.Drawing.Point(255, 135)
        Me.nomefilemodulo.Name = "nomefilemodulo"
        Me.nomefilemodulo.Size = New System.Drawing.Size(256, 20)
        Me.nomefilemodulo.TabIndex = 38
        Me.nomefilemodulo.Tipo = Welvovik.TestoG.TipoControllo.None
        '
        'InvertifunzionePrezziIva
        '
        Me.InvertifunzionePrezziIva.AutoSize = True
        Me.InvertifunzionePrezziIva.Location = New System.Drawing.Point(255, 161)
        Me.InvertifunzionePrezziIva.Name = "InvertifunzionePrezziIva"
        Me.InvertifunzionePrezziIva.Size = New System.Drawing.Size(221, 17)
        Me.InvertifunzionePrezziIva.TabIndex = 40
        Me.InvertifunzionePrezziIva.Text = "Inverti funzione prezzi iva inclusa(Esclusa"
        Me.InvertifunzionePrezziIva.UseVisualStyleBackColor = True
        '
        'ncopie
        '
        Me.ncopie.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ncopie.Location = New System.Drawing.Point(650, 135)
        Me.ncopie.Name = "ncopie"
        Me.ncopie.Size = New System.Drawing.Size(65, 20)
        Me.ncopie.TabIndex = 41
        Me.ncopie.Tipo = Welvovik.TestoG.TipoControllo.None
        '
        'magazzino
        '
        Me.magazzino.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.magazzino.Location = New System.Drawing.Point(446, 85)
        Me.magazzino.Name = "magazzino"
        Me.magazzino.Size = New System.Drawing.Size(65, 20)
        Me.magazzino.TabIndex = 43
        Me.magazzino.Tipo = Welvovik.TestoG.TipoControllo.None
        '
        'Priorita
        '
        Me.Priorita.AutoSize = True
        Me.Priorita.Location = New System.Drawing.Point(377, 61)
        Me.Priorita.Name = "Priorita"
        Me.Priorita.Size = New System.Drawing.Size(58, 17)
        Me.Priorita.TabIndex = 45
        Me.Priorita.Text = "Priorità"
        Me.Priorita.UseVisualStyleBackColor = True
        '
        'FrmProgressivi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(830, 313)
        Me.Controls.Add(Me.Priorita)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.magazzino)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.ncopie)
        Me.Controls.Add(Me.InvertifunzionePrezziIva)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.nomefilemodulo)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.dicituradocumento)
        Me.Controls.Add(Me.tipo)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.Numero)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(Me.Griglia)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.lettera)
        Me.Controls.Add(LblCodice)
        Me.KeyPreview = True
        Me.Name = "FrmProgressivi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Progressivi"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lettera As TestoG
    Friend WithEvents Griglia As System.Windows.Forms.DataGridView
    Friend WithEvents Id As TestoG
    Friend WithEvents A As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents B As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Numero As TestoG
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents tipo As System.Windows.Forms.ComboBox
    Friend WithEvents dicituradocumento As TestoG
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents nomefilemodulo As TestoG
    Friend WithEvents InvertifunzionePrezziIva As CheckBox
    Friend WithEvents ncopie As TestoG
    Friend WithEvents magazzino As TestoG
    Friend WithEvents Priorita As CheckBox
End Class
