<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRiepilogativa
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
        Dim Label7 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label24 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnchiudi = New System.Windows.Forms.Button()
        Me.Articolo = New Welvovik.TestoG()
        Me.dalladata = New Welvovik.TestoG()
        Me.alladata = New Welvovik.TestoG()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.codmovimento = New Welvovik.TestoG()
        Me.DescrizioneMovimento = New System.Windows.Forms.Label()
        Me.agente_desc = New System.Windows.Forms.Label()
        Me.codagente = New Welvovik.TestoG()
        Me.anagrafica_desc = New System.Windows.Forms.Label()
        Me.idanagrafica = New Welvovik.TestoG()
        Me.Categoria = New Welvovik.TestoG()
        Me.categoria_desc = New System.Windows.Forms.Label()
        Me.chk_uguale0 = New System.Windows.Forms.CheckBox()
        Me.chk_maggiore0 = New System.Windows.Forms.CheckBox()
        Me.chk_minore0 = New System.Windows.Forms.CheckBox()
        Me.scaricodiverso0 = New System.Windows.Forms.CheckBox()
        Me.Giacenzacalcolata = New System.Windows.Forms.CheckBox()
        Me.magazzino = New Welvovik.TestoG()
        Me.acodice = New Welvovik.TestoG()
        Me.dacodice = New Welvovik.TestoG()
        Me.chk_numeroregistrazione = New System.Windows.Forms.CheckBox()
        Me.giornilavorati = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Label7 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label24 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(141, 61)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(156, 20)
        Label7.TabIndex = 60
        Label7.Text = "Alla data"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(141, 38)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(156, 20)
        Label6.TabIndex = 59
        Label6.Text = "Dalla data"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(141, 12)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(156, 20)
        Label2.TabIndex = 55
        Label2.Text = "Descrizione articolo (Iniziale)"
        '
        'Label24
        '
        Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label24.Location = New System.Drawing.Point(141, 156)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(156, 20)
        Label24.TabIndex = 199
        Label24.Text = "Cod. movimento"
        '
        'Label1
        '
        Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(141, 180)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(156, 20)
        Label1.TabIndex = 255
        Label1.Text = "Cod. agente"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(141, 203)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(156, 20)
        Label4.TabIndex = 258
        Label4.Text = "Cod. cliente/fornitore"
        Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(141, 226)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(156, 20)
        Label3.TabIndex = 263
        Label3.Text = "Categoria"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(141, 278)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(156, 20)
        Label5.TabIndex = 266
        Label5.Text = "Quantità"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(141, 250)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(156, 20)
        Label8.TabIndex = 272
        Label8.Text = "Magazzino"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(141, 115)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(156, 20)
        Label9.TabIndex = 276
        Label9.Text = "A codice"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(141, 92)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(156, 20)
        Label10.TabIndex = 275
        Label10.Text = "Da codice"
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(421, 61)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(80, 20)
        Label12.TabIndex = 279
        Label12.Text = "Giorni lavorati"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 34)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Ok"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnchiudi
        '
        Me.btnchiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnchiudi.Location = New System.Drawing.Point(12, 115)
        Me.btnchiudi.Name = "btnchiudi"
        Me.btnchiudi.Size = New System.Drawing.Size(123, 34)
        Me.btnchiudi.TabIndex = 11
        Me.btnchiudi.Text = "Chiudi"
        Me.btnchiudi.UseVisualStyleBackColor = True
        '
        'Articolo
        '
        Me.Articolo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Articolo.Location = New System.Drawing.Point(303, 12)
        Me.Articolo.Name = "Articolo"
        Me.Articolo.Size = New System.Drawing.Size(355, 20)
        Me.Articolo.TabIndex = 0
        Me.Articolo.Tipo = Welvovik.mylibreria.Tipo_Set.testo
        '
        'dalladata
        '
        Me.dalladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dalladata.Location = New System.Drawing.Point(303, 38)
        Me.dalladata.Name = "dalladata"
        Me.dalladata.Size = New System.Drawing.Size(112, 20)
        Me.dalladata.TabIndex = 1
        Me.dalladata.Tipo = Welvovik.mylibreria.Tipo_Set.data
        '
        'alladata
        '
        Me.alladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.alladata.Location = New System.Drawing.Point(303, 61)
        Me.alladata.Name = "alladata"
        Me.alladata.Size = New System.Drawing.Size(112, 20)
        Me.alladata.TabIndex = 2
        Me.alladata.Tipo = Welvovik.mylibreria.Tipo_Set.data
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(1, 356)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(828, 23)
        Me.ProgressBar1.TabIndex = 61
        '
        'codmovimento
        '
        Me.codmovimento.BackColor = System.Drawing.Color.White
        Me.codmovimento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codmovimento.Location = New System.Drawing.Point(303, 154)
        Me.codmovimento.Name = "codmovimento"
        Me.codmovimento.Size = New System.Drawing.Size(100, 20)
        Me.codmovimento.TabIndex = 5
        Me.codmovimento.Tipo = Welvovik.mylibreria.Tipo_Set.testo
        '
        'DescrizioneMovimento
        '
        Me.DescrizioneMovimento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescrizioneMovimento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DescrizioneMovimento.Location = New System.Drawing.Point(409, 153)
        Me.DescrizioneMovimento.Name = "DescrizioneMovimento"
        Me.DescrizioneMovimento.Size = New System.Drawing.Size(303, 20)
        Me.DescrizioneMovimento.TabIndex = 200
        Me.DescrizioneMovimento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'agente_desc
        '
        Me.agente_desc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.agente_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.agente_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.agente_desc.Location = New System.Drawing.Point(409, 180)
        Me.agente_desc.Name = "agente_desc"
        Me.agente_desc.Size = New System.Drawing.Size(303, 20)
        Me.agente_desc.TabIndex = 257
        Me.agente_desc.Text = " "
        Me.agente_desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'codagente
        '
        Me.codagente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.codagente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codagente.Location = New System.Drawing.Point(303, 180)
        Me.codagente.Name = "codagente"
        Me.codagente.Size = New System.Drawing.Size(100, 20)
        Me.codagente.TabIndex = 6
        Me.codagente.Tipo = Welvovik.mylibreria.Tipo_Set.testo
        '
        'anagrafica_desc
        '
        Me.anagrafica_desc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.anagrafica_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.anagrafica_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.anagrafica_desc.Location = New System.Drawing.Point(409, 203)
        Me.anagrafica_desc.Name = "anagrafica_desc"
        Me.anagrafica_desc.Size = New System.Drawing.Size(303, 20)
        Me.anagrafica_desc.TabIndex = 260
        Me.anagrafica_desc.Text = " "
        Me.anagrafica_desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'idanagrafica
        '
        Me.idanagrafica.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.idanagrafica.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idanagrafica.Location = New System.Drawing.Point(303, 203)
        Me.idanagrafica.Name = "idanagrafica"
        Me.idanagrafica.Size = New System.Drawing.Size(100, 20)
        Me.idanagrafica.TabIndex = 7
        Me.idanagrafica.Tipo = Welvovik.mylibreria.Tipo_Set.testo
        '
        'Categoria
        '
        Me.Categoria.BackColor = System.Drawing.Color.White
        Me.Categoria.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Categoria.Location = New System.Drawing.Point(303, 224)
        Me.Categoria.Name = "Categoria"
        Me.Categoria.Size = New System.Drawing.Size(100, 20)
        Me.Categoria.TabIndex = 8
        Me.Categoria.Tipo = Welvovik.mylibreria.Tipo_Set.testo
        '
        'categoria_desc
        '
        Me.categoria_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.categoria_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.categoria_desc.Location = New System.Drawing.Point(409, 226)
        Me.categoria_desc.Name = "categoria_desc"
        Me.categoria_desc.Size = New System.Drawing.Size(303, 20)
        Me.categoria_desc.TabIndex = 264
        Me.categoria_desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chk_uguale0
        '
        Me.chk_uguale0.AutoSize = True
        Me.chk_uguale0.Checked = True
        Me.chk_uguale0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_uguale0.Location = New System.Drawing.Point(409, 281)
        Me.chk_uguale0.Name = "chk_uguale0"
        Me.chk_uguale0.Size = New System.Drawing.Size(92, 17)
        Me.chk_uguale0.TabIndex = 9
        Me.chk_uguale0.Text = "Uguale a zero"
        Me.chk_uguale0.UseVisualStyleBackColor = True
        '
        'chk_maggiore0
        '
        Me.chk_maggiore0.AutoSize = True
        Me.chk_maggiore0.Checked = True
        Me.chk_maggiore0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_maggiore0.Location = New System.Drawing.Point(519, 281)
        Me.chk_maggiore0.Name = "chk_maggiore0"
        Me.chk_maggiore0.Size = New System.Drawing.Size(104, 17)
        Me.chk_maggiore0.TabIndex = 10
        Me.chk_maggiore0.Text = "Maggiore di zero"
        Me.chk_maggiore0.UseVisualStyleBackColor = True
        '
        'chk_minore0
        '
        Me.chk_minore0.AutoSize = True
        Me.chk_minore0.Checked = True
        Me.chk_minore0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_minore0.Location = New System.Drawing.Point(303, 278)
        Me.chk_minore0.Name = "chk_minore0"
        Me.chk_minore0.Size = New System.Drawing.Size(92, 17)
        Me.chk_minore0.TabIndex = 8
        Me.chk_minore0.Text = "Minore di zero"
        Me.chk_minore0.UseVisualStyleBackColor = True
        '
        'scaricodiverso0
        '
        Me.scaricodiverso0.AutoSize = True
        Me.scaricodiverso0.Checked = True
        Me.scaricodiverso0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.scaricodiverso0.Location = New System.Drawing.Point(303, 310)
        Me.scaricodiverso0.Name = "scaricodiverso0"
        Me.scaricodiverso0.Size = New System.Drawing.Size(137, 17)
        Me.scaricodiverso0.TabIndex = 11
        Me.scaricodiverso0.Text = "Scarico diverso da zero"
        Me.scaricodiverso0.UseVisualStyleBackColor = True
        '
        'Giacenzacalcolata
        '
        Me.Giacenzacalcolata.AutoSize = True
        Me.Giacenzacalcolata.Checked = True
        Me.Giacenzacalcolata.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Giacenzacalcolata.Location = New System.Drawing.Point(303, 333)
        Me.Giacenzacalcolata.Name = "Giacenzacalcolata"
        Me.Giacenzacalcolata.Size = New System.Drawing.Size(151, 17)
        Me.Giacenzacalcolata.TabIndex = 12
        Me.Giacenzacalcolata.Text = "Giacenza iniziale calcolata"
        Me.Giacenzacalcolata.UseVisualStyleBackColor = True
        '
        'magazzino
        '
        Me.magazzino.BackColor = System.Drawing.Color.White
        Me.magazzino.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.magazzino.Location = New System.Drawing.Point(303, 250)
        Me.magazzino.Name = "magazzino"
        Me.magazzino.Size = New System.Drawing.Size(46, 20)
        Me.magazzino.TabIndex = 9
        Me.magazzino.Text = "1"
        Me.magazzino.Tipo = Welvovik.mylibreria.Tipo_Set.testo
        '
        'acodice
        '
        Me.acodice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.acodice.Location = New System.Drawing.Point(303, 115)
        Me.acodice.Name = "acodice"
        Me.acodice.Size = New System.Drawing.Size(112, 20)
        Me.acodice.TabIndex = 4
        Me.acodice.Tipo = Welvovik.mylibreria.Tipo_Set.testo
        '
        'dacodice
        '
        Me.dacodice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dacodice.Location = New System.Drawing.Point(303, 92)
        Me.dacodice.Name = "dacodice"
        Me.dacodice.Size = New System.Drawing.Size(112, 20)
        Me.dacodice.TabIndex = 3
        Me.dacodice.Tipo = Welvovik.mylibreria.Tipo_Set.testo
        '
        'chk_numeroregistrazione
        '
        Me.chk_numeroregistrazione.AutoSize = True
        Me.chk_numeroregistrazione.Location = New System.Drawing.Point(570, 133)
        Me.chk_numeroregistrazione.Name = "chk_numeroregistrazione"
        Me.chk_numeroregistrazione.Size = New System.Drawing.Size(145, 17)
        Me.chk_numeroregistrazione.TabIndex = 277
        Me.chk_numeroregistrazione.Text = "Con numero registrazione"
        Me.chk_numeroregistrazione.UseVisualStyleBackColor = True
        '
        'giornilavorati
        '
        Me.giornilavorati.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.giornilavorati.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.giornilavorati.Location = New System.Drawing.Point(507, 63)
        Me.giornilavorati.Name = "giornilavorati"
        Me.giornilavorati.Size = New System.Drawing.Size(58, 20)
        Me.giornilavorati.TabIndex = 278
        Me.giornilavorati.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 48)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(123, 35)
        Me.Button2.TabIndex = 280
        Me.Button2.Text = "Report fidelity"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'FrmRiepilogativa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnchiudi
        Me.ClientSize = New System.Drawing.Size(829, 378)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Me.giornilavorati)
        Me.Controls.Add(Me.chk_numeroregistrazione)
        Me.Controls.Add(Me.acodice)
        Me.Controls.Add(Me.dacodice)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.magazzino)
        Me.Controls.Add(Me.Giacenzacalcolata)
        Me.Controls.Add(Me.scaricodiverso0)
        Me.Controls.Add(Me.chk_uguale0)
        Me.Controls.Add(Me.chk_maggiore0)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.chk_minore0)
        Me.Controls.Add(Me.categoria_desc)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.Categoria)
        Me.Controls.Add(Me.anagrafica_desc)
        Me.Controls.Add(Me.idanagrafica)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.agente_desc)
        Me.Controls.Add(Me.codagente)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label24)
        Me.Controls.Add(Me.codmovimento)
        Me.Controls.Add(Me.DescrizioneMovimento)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.alladata)
        Me.Controls.Add(Me.dalladata)
        Me.Controls.Add(Me.Articolo)
        Me.Controls.Add(Me.btnchiudi)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Button1)
        Me.KeyPreview = True
        Me.Name = "FrmRiepilogativa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Riepilogo articoli"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button1 As Button
    Friend WithEvents btnchiudi As Button
    Friend WithEvents Articolo As TestoG
    Friend WithEvents dalladata As TestoG
    Friend WithEvents alladata As TestoG
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents codmovimento As TestoG
    Friend WithEvents DescrizioneMovimento As Label
    Friend WithEvents agente_desc As Label
    Friend WithEvents codagente As TestoG
    Friend WithEvents anagrafica_desc As Label
    Friend WithEvents idanagrafica As TestoG
    Friend WithEvents Categoria As TestoG
    Friend WithEvents categoria_desc As Label
    Friend WithEvents chk_uguale0 As CheckBox
    Friend WithEvents chk_maggiore0 As CheckBox
    Friend WithEvents chk_minore0 As CheckBox
    Friend WithEvents scaricodiverso0 As CheckBox
    Friend WithEvents Giacenzacalcolata As CheckBox
    Friend WithEvents magazzino As TestoG
    Friend WithEvents acodice As TestoG
    Friend WithEvents dacodice As TestoG
    Friend WithEvents chk_numeroregistrazione As CheckBox
    Friend WithEvents giornilavorati As Label
    Friend WithEvents Button2 As Button
End Class
