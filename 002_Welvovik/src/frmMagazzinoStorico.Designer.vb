<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMagazzinoStorico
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
    'Non modificarla mai utilizzando l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label2 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Me.ok = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.dalladata = New Welvovik.TestoG()
        Me.alladata = New Welvovik.TestoG()
        Me.descrizione = New Welvovik.TestoG()
        Me.ragionecli = New System.Windows.Forms.Label()
        Me.codcliente = New Welvovik.TestoG()
        Me.numdoc = New Welvovik.TestoG()
        Me.Operatore = New Welvovik.TestoG()
        Me.NumDDTReso = New Welvovik.TestoG()
        Me.DescrizioneMovimento = New System.Windows.Forms.Label()
        Me.Codmovimento = New Welvovik.TestoG()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rb_codice = New System.Windows.Forms.RadioButton()
        Me.rb_descrizione = New System.Windows.Forms.RadioButton()
        Me.rb_data = New System.Windows.Forms.RadioButton()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Label2 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(132, 12)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(138, 20)
        Label2.TabIndex = 201
        Label2.Text = "Dalla data"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(132, 36)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(138, 20)
        Label1.TabIndex = 203
        Label1.Text = "Alla data"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(132, 61)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(138, 20)
        Label3.TabIndex = 205
        Label3.Text = "Descrizione"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(134, 133)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(136, 20)
        Label7.TabIndex = 212
        Label7.Text = "Cod. anagrafica"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(382, 183)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(138, 20)
        Label10.TabIndex = 219
        Label10.Text = "Num. doc.acquisto"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(382, 209)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(138, 20)
        Label11.TabIndex = 223
        Label11.Text = "Operatore"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(382, 232)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(138, 20)
        Label13.TabIndex = 227
        Label13.Text = "Num. DDT reso"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(136, 257)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(136, 20)
        Label16.TabIndex = 229
        Label16.Text = "Cod. movimento"
        '
        'ok
        '
        Me.ok.Location = New System.Drawing.Point(12, 12)
        Me.ok.Name = "ok"
        Me.ok.Size = New System.Drawing.Size(114, 43)
        Me.ok.TabIndex = 17
        Me.ok.Text = "Ok (F7)"
        Me.ok.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 61)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(114, 43)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "In griglia vendite"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 110)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(114, 43)
        Me.Button3.TabIndex = 19
        Me.Button3.Text = "Stampa etichette da ,lista"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(12, 257)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(114, 43)
        Me.btn_chiudi.TabIndex = 22
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'dalladata
        '
        Me.dalladata.BackColor = System.Drawing.Color.White
        Me.dalladata.Location = New System.Drawing.Point(274, 13)
        Me.dalladata.Name = "dalladata"
        Me.dalladata.Size = New System.Drawing.Size(100, 20)
        Me.dalladata.TabIndex = 0
        Me.dalladata.Tipo = 1
        '
        'alladata
        '
        Me.alladata.BackColor = System.Drawing.Color.White
        Me.alladata.Location = New System.Drawing.Point(274, 37)
        Me.alladata.Name = "alladata"
        Me.alladata.Size = New System.Drawing.Size(100, 20)
        Me.alladata.TabIndex = 1
        Me.alladata.Tipo = 1
        '
        'descrizione
        '
        Me.descrizione.BackColor = System.Drawing.Color.White
        Me.descrizione.Location = New System.Drawing.Point(274, 62)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.Size = New System.Drawing.Size(411, 20)
        Me.descrizione.TabIndex = 2
        Me.descrizione.Tipo = 0
        '
        'ragionecli
        '
        Me.ragionecli.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ragionecli.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ragionecli.Location = New System.Drawing.Point(382, 133)
        Me.ragionecli.Name = "ragionecli"
        Me.ragionecli.Size = New System.Drawing.Size(303, 20)
        Me.ragionecli.TabIndex = 213
        Me.ragionecli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'codcliente
        '
        Me.codcliente.Location = New System.Drawing.Point(276, 133)
        Me.codcliente.Name = "codcliente"
        Me.codcliente.Size = New System.Drawing.Size(100, 20)
        Me.codcliente.TabIndex = 6
        Me.codcliente.Tipo = 0
        '
        'numdoc
        '
        Me.numdoc.BackColor = System.Drawing.Color.White
        Me.numdoc.Location = New System.Drawing.Point(522, 182)
        Me.numdoc.Name = "numdoc"
        Me.numdoc.Size = New System.Drawing.Size(100, 20)
        Me.numdoc.TabIndex = 12
        Me.numdoc.Tipo = 0
        '
        'Operatore
        '
        Me.Operatore.BackColor = System.Drawing.Color.White
        Me.Operatore.Location = New System.Drawing.Point(522, 208)
        Me.Operatore.Name = "Operatore"
        Me.Operatore.Size = New System.Drawing.Size(100, 20)
        Me.Operatore.TabIndex = 13
        Me.Operatore.Tipo = 0
        '
        'NumDDTReso
        '
        Me.NumDDTReso.BackColor = System.Drawing.Color.White
        Me.NumDDTReso.Location = New System.Drawing.Point(522, 231)
        Me.NumDDTReso.Name = "NumDDTReso"
        Me.NumDDTReso.Size = New System.Drawing.Size(100, 20)
        Me.NumDDTReso.TabIndex = 14
        Me.NumDDTReso.Tipo = 0
        '
        'DescrizioneMovimento
        '
        Me.DescrizioneMovimento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescrizioneMovimento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DescrizioneMovimento.Location = New System.Drawing.Point(384, 257)
        Me.DescrizioneMovimento.Name = "DescrizioneMovimento"
        Me.DescrizioneMovimento.Size = New System.Drawing.Size(303, 20)
        Me.DescrizioneMovimento.TabIndex = 230
        Me.DescrizioneMovimento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Codmovimento
        '
        Me.Codmovimento.Location = New System.Drawing.Point(278, 257)
        Me.Codmovimento.Name = "Codmovimento"
        Me.Codmovimento.Size = New System.Drawing.Size(100, 20)
        Me.Codmovimento.TabIndex = 15
        Me.Codmovimento.Tipo = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Gainsboro
        Me.GroupBox1.Controls.Add(Me.rb_codice)
        Me.GroupBox1.Controls.Add(Me.rb_descrizione)
        Me.GroupBox1.Controls.Add(Me.rb_data)
        Me.GroupBox1.Location = New System.Drawing.Point(707, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 100)
        Me.GroupBox1.TabIndex = 233
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ordina per"
        '
        'rb_codice
        '
        Me.rb_codice.AutoSize = True
        Me.rb_codice.Location = New System.Drawing.Point(6, 68)
        Me.rb_codice.Name = "rb_codice"
        Me.rb_codice.Size = New System.Drawing.Size(58, 17)
        Me.rb_codice.TabIndex = 26
        Me.rb_codice.Text = "Codice"
        Me.rb_codice.UseVisualStyleBackColor = True
        '
        'rb_descrizione
        '
        Me.rb_descrizione.AutoSize = True
        Me.rb_descrizione.Location = New System.Drawing.Point(6, 45)
        Me.rb_descrizione.Name = "rb_descrizione"
        Me.rb_descrizione.Size = New System.Drawing.Size(80, 17)
        Me.rb_descrizione.TabIndex = 25
        Me.rb_descrizione.Text = "Descrizione"
        Me.rb_descrizione.UseVisualStyleBackColor = True
        '
        'rb_data
        '
        Me.rb_data.AutoSize = True
        Me.rb_data.Checked = True
        Me.rb_data.Location = New System.Drawing.Point(6, 24)
        Me.rb_data.Name = "rb_data"
        Me.rb_data.Size = New System.Drawing.Size(48, 17)
        Me.rb_data.TabIndex = 24
        Me.rb_data.TabStop = True
        Me.rb_data.Text = "Data"
        Me.rb_data.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 345)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(912, 14)
        Me.ProgressBar1.TabIndex = 270
        '
        'frmMagazzinoStorico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(919, 364)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DescrizioneMovimento)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Me.Codmovimento)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Me.NumDDTReso)
        Me.Controls.Add(Label11)
        Me.Controls.Add(Me.Operatore)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Me.numdoc)
        Me.Controls.Add(Me.ragionecli)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.codcliente)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.alladata)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.dalladata)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.ok)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMagazzinoStorico"
        Me.ShowInTaskbar = False
        Me.Text = "Storico movimenti"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ok As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents dalladata As Welvovik.TestoG
    Friend WithEvents alladata As Welvovik.TestoG
    Friend WithEvents descrizione As Welvovik.TestoG
    Friend WithEvents ragionecli As System.Windows.Forms.Label
    Friend WithEvents codcliente As Welvovik.TestoG
    Friend WithEvents numdoc As Welvovik.TestoG
    Friend WithEvents Operatore As Welvovik.TestoG
    Friend WithEvents NumDDTReso As Welvovik.TestoG
    Friend WithEvents DescrizioneMovimento As System.Windows.Forms.Label
    Friend WithEvents Codmovimento As Welvovik.TestoG
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_codice As System.Windows.Forms.RadioButton
    Friend WithEvents rb_descrizione As System.Windows.Forms.RadioButton
    Friend WithEvents rb_data As System.Windows.Forms.RadioButton
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

End Class
