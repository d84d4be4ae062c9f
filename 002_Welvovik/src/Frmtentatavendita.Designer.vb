<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frmtentatavendita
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
		Dim Label19 As System.Windows.Forms.Label
		Dim Label16 As System.Windows.Forms.Label
		Dim Label4 As System.Windows.Forms.Label
		Dim Label5 As System.Windows.Forms.Label
		Dim Label6 As System.Windows.Forms.Label
		Dim Label9 As System.Windows.Forms.Label
		Dim Label10 As System.Windows.Forms.Label
		Dim Label1 As System.Windows.Forms.Label
		Dim Label2 As System.Windows.Forms.Label
		Dim Label3 As System.Windows.Forms.Label
		Dim Label33 As System.Windows.Forms.Label
		Dim Label7 As System.Windows.Forms.Label
		Dim Label8 As System.Windows.Forms.Label
		Me.Button1 = New System.Windows.Forms.Button()
		Me.btnchiudi = New System.Windows.Forms.Button()
		Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
		Me.Label17 = New System.Windows.Forms.Label()
		Me.Button6 = New System.Windows.Forms.Button()
		Me.griglia = New System.Windows.Forms.DataGridView()
		Me.cmbstampanti = New System.Windows.Forms.ComboBox()
		Me.Button2 = New System.Windows.Forms.Button()
		Me.Button3 = New System.Windows.Forms.Button()
		Me.Button4 = New System.Windows.Forms.Button()
		Me.Panel1 = New System.Windows.Forms.Panel()
		Me.Button5 = New System.Windows.Forms.Button()
		Me.stringaricevivendutoecr = New Welvovik.TestoG()
		Me.stringatrasmissioneecr = New Welvovik.TestoG()
		Me.trasportatore = New Welvovik.TestoG()
		Me.orauscita = New Welvovik.TestoG()
		Me.pesokg = New Welvovik.TestoG()
		Me.targa = New Welvovik.TestoG()
		Me.automezzo = New Welvovik.TestoG()
		Me.magazzino = New Welvovik.TestoG()
		Me.Data = New Welvovik.TestoG()
		Me.numero = New Welvovik.TestoG()
		Me.oracarico = New Welvovik.TestoG()
		Me.ncolli = New Welvovik.TestoG()
		Me.Button7 = New System.Windows.Forms.Button()
		Label19 = New System.Windows.Forms.Label()
		Label16 = New System.Windows.Forms.Label()
		Label4 = New System.Windows.Forms.Label()
		Label5 = New System.Windows.Forms.Label()
		Label6 = New System.Windows.Forms.Label()
		Label9 = New System.Windows.Forms.Label()
		Label10 = New System.Windows.Forms.Label()
		Label1 = New System.Windows.Forms.Label()
		Label2 = New System.Windows.Forms.Label()
		Label3 = New System.Windows.Forms.Label()
		Label33 = New System.Windows.Forms.Label()
		Label7 = New System.Windows.Forms.Label()
		Label8 = New System.Windows.Forms.Label()
		CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.Panel1.SuspendLayout()
		Me.SuspendLayout()
		'
		'Label19
		'
		Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label19.Location = New System.Drawing.Point(141, 128)
		Label19.Name = "Label19"
		Label19.Size = New System.Drawing.Size(156, 20)
		Label19.TabIndex = 223
		Label19.Text = "Ora di carico"
		'
		'Label16
		'
		Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label16.Location = New System.Drawing.Point(141, 81)
		Label16.Name = "Label16"
		Label16.Size = New System.Drawing.Size(156, 20)
		Label16.TabIndex = 221
		Label16.Text = "N. colli"
		'
		'Label4
		'
		Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label4.Location = New System.Drawing.Point(141, 58)
		Label4.Name = "Label4"
		Label4.Size = New System.Drawing.Size(156, 20)
		Label4.TabIndex = 237
		Label4.Text = "Num. documento"
		'
		'Label5
		'
		Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label5.Location = New System.Drawing.Point(141, 34)
		Label5.Name = "Label5"
		Label5.Size = New System.Drawing.Size(156, 20)
		Label5.TabIndex = 239
		Label5.Text = "Data di riferimento"
		'
		'Label6
		'
		Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label6.Location = New System.Drawing.Point(141, 9)
		Label6.Name = "Label6"
		Label6.Size = New System.Drawing.Size(156, 20)
		Label6.TabIndex = 241
		Label6.Text = "Magazzino"
		'
		'Label9
		'
		Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label9.Location = New System.Drawing.Point(141, 223)
		Label9.Name = "Label9"
		Label9.Size = New System.Drawing.Size(156, 20)
		Label9.TabIndex = 250
		Label9.Text = "Automezzo"
		'
		'Label10
		'
		Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label10.Location = New System.Drawing.Point(141, 246)
		Label10.Name = "Label10"
		Label10.Size = New System.Drawing.Size(156, 20)
		Label10.TabIndex = 252
		Label10.Text = "Targa"
		'
		'Label1
		'
		Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label1.Location = New System.Drawing.Point(141, 104)
		Label1.Name = "Label1"
		Label1.Size = New System.Drawing.Size(156, 20)
		Label1.TabIndex = 275
		Label1.Text = "Peso kg."
		'
		'Label2
		'
		Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label2.Location = New System.Drawing.Point(141, 151)
		Label2.Name = "Label2"
		Label2.Size = New System.Drawing.Size(156, 20)
		Label2.TabIndex = 277
		Label2.Text = "Presunta ora di uscita"
		'
		'Label3
		'
		Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label3.Location = New System.Drawing.Point(141, 175)
		Label3.Name = "Label3"
		Label3.Size = New System.Drawing.Size(156, 20)
		Label3.TabIndex = 279
		Label3.Text = "Trasportatore"
		'
		'Label33
		'
		Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label33.Location = New System.Drawing.Point(141, 287)
		Label33.Name = "Label33"
		Label33.Size = New System.Drawing.Size(129, 20)
		Label33.TabIndex = 284
		Label33.Text = "Stampante"
		'
		'Label7
		'
		Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label7.Location = New System.Drawing.Point(6, 16)
		Label7.Name = "Label7"
		Label7.Size = New System.Drawing.Size(156, 20)
		Label7.TabIndex = 289
		Label7.Text = "Stringa trasmissione ECR"
		'
		'Label8
		'
		Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Label8.Location = New System.Drawing.Point(6, 39)
		Label8.Name = "Label8"
		Label8.Size = New System.Drawing.Size(156, 20)
		Label8.TabIndex = 291
		Label8.Text = "Stringa ricevi venduto"
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(12, 9)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(123, 34)
		Me.Button1.TabIndex = 10
		Me.Button1.Text = "Visualizza"
		Me.Button1.UseVisualStyleBackColor = True
		'
		'btnchiudi
		'
		Me.btnchiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnchiudi.Location = New System.Drawing.Point(11, 306)
		Me.btnchiudi.Name = "btnchiudi"
		Me.btnchiudi.Size = New System.Drawing.Size(123, 34)
		Me.btnchiudi.TabIndex = 12
		Me.btnchiudi.Text = "Chiudi"
		Me.btnchiudi.UseVisualStyleBackColor = True
		'
		'ProgressBar1
		'
		Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ProgressBar1.Location = New System.Drawing.Point(1, 441)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(924, 23)
		Me.ProgressBar1.TabIndex = 61
		'
		'Label17
		'
		Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Label17.Location = New System.Drawing.Point(12, 256)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(122, 10)
		Me.Label17.TabIndex = 267
		Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'Button6
		'
		Me.Button6.Location = New System.Drawing.Point(12, 46)
		Me.Button6.Name = "Button6"
		Me.Button6.Size = New System.Drawing.Size(123, 43)
		Me.Button6.TabIndex = 11
		Me.Button6.Text = "DDT Tentata vendita"
		Me.Button6.UseVisualStyleBackColor = True
		'
		'griglia
		'
		Me.griglia.AllowUserToAddRows = False
		Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.griglia.Location = New System.Drawing.Point(513, 83)
		Me.griglia.Name = "griglia"
		Me.griglia.Size = New System.Drawing.Size(369, 86)
		Me.griglia.TabIndex = 13
		Me.griglia.Visible = False
		'
		'cmbstampanti
		'
		Me.cmbstampanti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmbstampanti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmbstampanti.FormattingEnabled = True
		Me.cmbstampanti.Location = New System.Drawing.Point(141, 305)
		Me.cmbstampanti.Name = "cmbstampanti"
		Me.cmbstampanti.Size = New System.Drawing.Size(336, 21)
		Me.cmbstampanti.TabIndex = 283
		'
		'Button2
		'
		Me.Button2.Location = New System.Drawing.Point(409, 104)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = New System.Drawing.Size(52, 20)
		Me.Button2.TabIndex = 285
		Me.Button2.Text = "Calcola"
		Me.Button2.UseVisualStyleBackColor = True
		'
		'Button3
		'
		Me.Button3.Location = New System.Drawing.Point(12, 95)
		Me.Button3.Name = "Button3"
		Me.Button3.Size = New System.Drawing.Size(123, 43)
		Me.Button3.TabIndex = 286
		Me.Button3.Text = "Trasmetti PLU"
		Me.Button3.UseVisualStyleBackColor = True
		'
		'Button4
		'
		Me.Button4.Location = New System.Drawing.Point(13, 144)
		Me.Button4.Name = "Button4"
		Me.Button4.Size = New System.Drawing.Size(123, 43)
		Me.Button4.TabIndex = 287
		Me.Button4.Text = "Ricevi venduto"
		Me.Button4.UseVisualStyleBackColor = True
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Label8)
		Me.Panel1.Controls.Add(Me.stringaricevivendutoecr)
		Me.Panel1.Controls.Add(Label7)
		Me.Panel1.Controls.Add(Me.stringatrasmissioneecr)
		Me.Panel1.Location = New System.Drawing.Point(141, 341)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(601, 72)
		Me.Panel1.TabIndex = 290
		Me.Panel1.Visible = False
		'
		'Button5
		'
		Me.Button5.Location = New System.Drawing.Point(13, 276)
		Me.Button5.Name = "Button5"
		Me.Button5.Size = New System.Drawing.Size(122, 24)
		Me.Button5.TabIndex = 291
		Me.Button5.Text = "Parametri"
		Me.Button5.UseVisualStyleBackColor = True
		'
		'stringaricevivendutoecr
		'
		Me.stringaricevivendutoecr.BackColor = System.Drawing.Color.White
		Me.stringaricevivendutoecr.Location = New System.Drawing.Point(168, 39)
		Me.stringaricevivendutoecr.MaxLength = 1000
		Me.stringaricevivendutoecr.Name = "stringaricevivendutoecr"
		Me.stringaricevivendutoecr.Size = New System.Drawing.Size(409, 20)
		Me.stringaricevivendutoecr.TabIndex = 290
		Me.stringaricevivendutoecr.Tipo = Welvovik.TestoG.TipoCampo.Generico
		'
		'stringatrasmissioneecr
		'
		Me.stringatrasmissioneecr.BackColor = System.Drawing.Color.White
		Me.stringatrasmissioneecr.Location = New System.Drawing.Point(168, 16)
		Me.stringatrasmissioneecr.MaxLength = 1000
		Me.stringatrasmissioneecr.Name = "stringatrasmissioneecr"
		Me.stringatrasmissioneecr.Size = New System.Drawing.Size(409, 20)
		Me.stringatrasmissioneecr.TabIndex = 288
		Me.stringatrasmissioneecr.Tipo = Welvovik.TestoG.TipoCampo.Generico
		'
		'trasportatore
		'
		Me.trasportatore.BackColor = System.Drawing.Color.White
		Me.trasportatore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.trasportatore.Location = New System.Drawing.Point(303, 175)
		Me.trasportatore.MaxLength = 1000
		Me.trasportatore.Name = "trasportatore"
		Me.trasportatore.Size = New System.Drawing.Size(354, 20)
		Me.trasportatore.TabIndex = 7
		Me.trasportatore.Tipo = Welvovik.TestoG.TipoCampo.Generico
		'
		'orauscita
		'
		Me.orauscita.BackColor = System.Drawing.Color.White
		Me.orauscita.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.orauscita.Location = New System.Drawing.Point(303, 151)
		Me.orauscita.MaxLength = 1000
		Me.orauscita.Name = "orauscita"
		Me.orauscita.Size = New System.Drawing.Size(100, 20)
		Me.orauscita.TabIndex = 6
		Me.orauscita.Tipo = Welvovik.TestoG.TipoCampo.Generico
		'
		'pesokg
		'
		Me.pesokg.BackColor = System.Drawing.Color.White
		Me.pesokg.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.pesokg.Location = New System.Drawing.Point(303, 104)
		Me.pesokg.MaxLength = 1000
		Me.pesokg.Name = "pesokg"
		Me.pesokg.Size = New System.Drawing.Size(100, 20)
		Me.pesokg.TabIndex = 4
		Me.pesokg.Tipo = Welvovik.TestoG.TipoCampo.Generico
		'
		'targa
		'
		Me.targa.BackColor = System.Drawing.Color.White
		Me.targa.Location = New System.Drawing.Point(303, 246)
		Me.targa.MaxLength = 1000
		Me.targa.Name = "targa"
		Me.targa.Size = New System.Drawing.Size(194, 20)
		Me.targa.TabIndex = 9
		Me.targa.Tipo = Welvovik.TestoG.TipoCampo.Generico
		'
		'automezzo
		'
		Me.automezzo.BackColor = System.Drawing.Color.White
		Me.automezzo.Location = New System.Drawing.Point(303, 223)
		Me.automezzo.MaxLength = 1000
		Me.automezzo.Name = "automezzo"
		Me.automezzo.Size = New System.Drawing.Size(409, 20)
		Me.automezzo.TabIndex = 8
		Me.automezzo.Tipo = Welvovik.TestoG.TipoCampo.Generico
		'
		'magazzino
		'
		Me.magazzino.BackColor = System.Drawing.Color.White
		Me.magazzino.Location = New System.Drawing.Point(303, 9)
		Me.magazzino.MaxLength = 1000
		Me.magazzino.Name = "magazzino"
		Me.magazzino.Size = New System.Drawing.Size(100, 20)
		Me.magazzino.TabIndex = 0
		Me.magazzino.Text = "1"
		Me.magazzino.Tipo = Welvovik.TestoG.TipoCampo.Generico
		'
		'Data
		'
		Me.Data.BackColor = System.Drawing.Color.White
		Me.Data.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.Data.Location = New System.Drawing.Point(303, 34)
		Me.Data.MaxLength = 1000
		Me.Data.Name = "Data"
		Me.Data.Size = New System.Drawing.Size(100, 20)
		Me.Data.TabIndex = 1
		Me.Data.Tipo = Welvovik.TestoG.TipoCampo.Data
		'
		'numero
		'
		Me.numero.BackColor = System.Drawing.Color.White
		Me.numero.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.numero.Location = New System.Drawing.Point(303, 58)
		Me.numero.MaxLength = 1000
		Me.numero.Name = "numero"
		Me.numero.Size = New System.Drawing.Size(100, 20)
		Me.numero.TabIndex = 2
		Me.numero.Tipo = Welvovik.TestoG.TipoCampo.Generico
		'
		'oracarico
		'
		Me.oracarico.BackColor = System.Drawing.Color.White
		Me.oracarico.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.oracarico.Location = New System.Drawing.Point(303, 128)
		Me.oracarico.MaxLength = 1000
		Me.oracarico.Name = "oracarico"
		Me.oracarico.Size = New System.Drawing.Size(100, 20)
		Me.oracarico.TabIndex = 5
		Me.oracarico.Tipo = Welvovik.TestoG.TipoCampo.Generico
		'
		'ncolli
		'
		Me.ncolli.BackColor = System.Drawing.Color.White
		Me.ncolli.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.ncolli.Location = New System.Drawing.Point(303, 81)
		Me.ncolli.MaxLength = 1000
		Me.ncolli.Name = "ncolli"
		Me.ncolli.Size = New System.Drawing.Size(100, 20)
		Me.ncolli.TabIndex = 3
		Me.ncolli.Tipo = Welvovik.TestoG.TipoCampo.Generico
		'
		'Button7
		'
		Me.Button7.Location = New System.Drawing.Point(13, 193)
		Me.Button7.Name = "Button7"
		Me.Button7.Size = New System.Drawing.Size(123, 43)
		Me.Button7.TabIndex = 292
		Me.Button7.Text = "Venduto in griglia vendita"
		Me.Button7.UseVisualStyleBackColor = True
		'
		'Frmtentatavendita
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btnchiudi
		Me.ClientSize = New System.Drawing.Size(925, 463)
		Me.Controls.Add(Me.Button7)
		Me.Controls.Add(Me.Button5)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.Button4)
		Me.Controls.Add(Me.Button3)
		Me.Controls.Add(Me.Button2)
		Me.Controls.Add(Label33)
		Me.Controls.Add(Me.cmbstampanti)
		Me.Controls.Add(Me.griglia)
		Me.Controls.Add(Label3)
		Me.Controls.Add(Me.trasportatore)
		Me.Controls.Add(Label2)
		Me.Controls.Add(Me.orauscita)
		Me.Controls.Add(Label1)
		Me.Controls.Add(Me.pesokg)
		Me.Controls.Add(Me.Button6)
		Me.Controls.Add(Me.Label17)
		Me.Controls.Add(Label10)
		Me.Controls.Add(Me.targa)
		Me.Controls.Add(Label9)
		Me.Controls.Add(Me.automezzo)
		Me.Controls.Add(Label6)
		Me.Controls.Add(Me.magazzino)
		Me.Controls.Add(Label5)
		Me.Controls.Add(Me.Data)
		Me.Controls.Add(Label4)
		Me.Controls.Add(Me.numero)
		Me.Controls.Add(Label19)
		Me.Controls.Add(Me.oracarico)
		Me.Controls.Add(Label16)
		Me.Controls.Add(Me.ncolli)
		Me.Controls.Add(Me.ProgressBar1)
		Me.Controls.Add(Me.btnchiudi)
		Me.Controls.Add(Me.Button1)
		Me.KeyPreview = True
		Me.Name = "Frmtentatavendita"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "DDT Tentata vendita"
		CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents btnchiudi As System.Windows.Forms.Button
	Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
	Friend WithEvents oracarico As Welvovik.TestoG
	Friend WithEvents ncolli As Welvovik.TestoG
	Friend WithEvents numero As Welvovik.TestoG
	Friend WithEvents Data As Welvovik.TestoG
	Friend WithEvents magazzino As Welvovik.TestoG
	Friend WithEvents automezzo As Welvovik.TestoG
	Friend WithEvents targa As Welvovik.TestoG
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents Button6 As System.Windows.Forms.Button
	Friend WithEvents pesokg As Welvovik.TestoG
	Friend WithEvents orauscita As Welvovik.TestoG
	Friend WithEvents trasportatore As Welvovik.TestoG
	Friend WithEvents griglia As System.Windows.Forms.DataGridView
	Friend WithEvents cmbstampanti As System.Windows.Forms.ComboBox
	Friend WithEvents Button2 As System.Windows.Forms.Button
	Friend WithEvents Button3 As System.Windows.Forms.Button
	Friend WithEvents Button4 As System.Windows.Forms.Button
	Friend WithEvents stringatrasmissioneecr As Welvovik.TestoG
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents stringaricevivendutoecr As Welvovik.TestoG
	Friend WithEvents Button5 As System.Windows.Forms.Button
	Friend WithEvents Button7 As System.Windows.Forms.Button
End Class
