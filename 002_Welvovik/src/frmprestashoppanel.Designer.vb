<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmprestashoppanel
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
        Dim Label6 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.chk_ivainclusa = New System.Windows.Forms.CheckBox()
        Me.chk_open = New System.Windows.Forms.CheckBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.codicearticolo = New Welvovik.TestoG()
        Me.TestoG1 = New Welvovik.TestoG()
        Me.campoprezzo = New Welvovik.TestoG()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.chktagliacolore = New System.Windows.Forms.CheckBox()
        Me.chksoloarticoliecommerce = New System.Windows.Forms.CheckBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Label6 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(6, 12)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(156, 20)
        Label6.TabIndex = 243
        Label6.Text = "Campo prezzo"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(6, 37)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(156, 20)
        Label1.TabIndex = 249
        Label1.Text = "Codice articolo"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(6, 184)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(156, 20)
        Label2.TabIndex = 243
        Label2.Text = "Campo prezzo"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(613, 15)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(124, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Check connection"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(613, 44)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(124, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Adegua tabelle"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Location = New System.Drawing.Point(613, 73)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(124, 23)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "Assegna prezzo specifico al gruppo 4"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(6, 76)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(124, 49)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "Aggionamento incrementale prodotti"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(-4, 359)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(755, 20)
        Me.ProgressBar1.TabIndex = 244
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button5.Location = New System.Drawing.Point(613, 102)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(124, 23)
        Me.Button5.TabIndex = 245
        Me.Button5.Text = "Open Scheda"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'chk_ivainclusa
        '
        Me.chk_ivainclusa.AutoSize = True
        Me.chk_ivainclusa.Location = New System.Drawing.Point(168, 67)
        Me.chk_ivainclusa.Name = "chk_ivainclusa"
        Me.chk_ivainclusa.Size = New System.Drawing.Size(77, 17)
        Me.chk_ivainclusa.TabIndex = 246
        Me.chk_ivainclusa.Text = "Iva inclusa"
        Me.chk_ivainclusa.UseVisualStyleBackColor = True
        '
        'chk_open
        '
        Me.chk_open.AutoSize = True
        Me.chk_open.Location = New System.Drawing.Point(508, 128)
        Me.chk_open.Name = "chk_open"
        Me.chk_open.Size = New System.Drawing.Size(52, 17)
        Me.chk_open.TabIndex = 247
        Me.chk_open.Text = "Open"
        Me.chk_open.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(470, 210)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(124, 23)
        Me.Button6.TabIndex = 250
        Me.Button6.Text = "Esegui"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'codicearticolo
        '
        Me.codicearticolo.BackColor = System.Drawing.Color.White
        Me.codicearticolo.Location = New System.Drawing.Point(168, 37)
        Me.codicearticolo.MaxLength = 1000
        Me.codicearticolo.Name = "codicearticolo"
        Me.codicearticolo.Size = New System.Drawing.Size(145, 20)
        Me.codicearticolo.TabIndex = 248
        Me.codicearticolo.Tipo = 0
        '
        'TestoG1
        '
        Me.TestoG1.BackColor = System.Drawing.Color.White
        Me.TestoG1.Location = New System.Drawing.Point(168, 184)
        Me.TestoG1.MaxLength = 1000
        Me.TestoG1.Name = "TestoG1"
        Me.TestoG1.Size = New System.Drawing.Size(426, 20)
        Me.TestoG1.TabIndex = 242
        Me.TestoG1.Tipo = 0
        '
        'campoprezzo
        '
        Me.campoprezzo.BackColor = System.Drawing.Color.White
        Me.campoprezzo.Location = New System.Drawing.Point(168, 12)
        Me.campoprezzo.MaxLength = 1000
        Me.campoprezzo.Name = "campoprezzo"
        Me.campoprezzo.Size = New System.Drawing.Size(145, 20)
        Me.campoprezzo.TabIndex = 242
        Me.campoprezzo.Tipo = 0
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(335, 145)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(124, 23)
        Me.Button7.TabIndex = 252
        Me.Button7.Text = "Aggiorna categorie"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(335, 116)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(124, 23)
        Me.Button8.TabIndex = 253
        Me.Button8.Text = "Azzera categorie"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'chktagliacolore
        '
        Me.chktagliacolore.AutoSize = True
        Me.chktagliacolore.Checked = True
        Me.chktagliacolore.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chktagliacolore.Location = New System.Drawing.Point(168, 90)
        Me.chktagliacolore.Name = "chktagliacolore"
        Me.chktagliacolore.Size = New System.Drawing.Size(90, 17)
        Me.chktagliacolore.TabIndex = 254
        Me.chktagliacolore.Text = "Taglia/Colore"
        Me.chktagliacolore.UseVisualStyleBackColor = True
        '
        'chksoloarticoliecommerce
        '
        Me.chksoloarticoliecommerce.AutoSize = True
        Me.chksoloarticoliecommerce.Checked = True
        Me.chksoloarticoliecommerce.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chksoloarticoliecommerce.Location = New System.Drawing.Point(168, 113)
        Me.chksoloarticoliecommerce.Name = "chksoloarticoliecommerce"
        Me.chksoloarticoliecommerce.Size = New System.Drawing.Size(141, 17)
        Me.chksoloarticoliecommerce.TabIndex = 255
        Me.chksoloarticoliecommerce.Text = "Solo articoli e-commerce"
        Me.chksoloarticoliecommerce.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(6, 240)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(225, 23)
        Me.Button9.TabIndex = 256
        Me.Button9.Text = "Assegna prezzo specifico a gruppo 4"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'frmprestashoppanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(749, 378)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.chksoloarticoliecommerce)
        Me.Controls.Add(Me.chktagliacolore)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.codicearticolo)
        Me.Controls.Add(Me.chk_open)
        Me.Controls.Add(Me.chk_ivainclusa)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.TestoG1)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.campoprezzo)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Name = "frmprestashoppanel"
        Me.Text = "frmprestashoppanel"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents campoprezzo As Welvovik.TestoG
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button5 As Button
    Friend WithEvents chk_ivainclusa As CheckBox
    Friend WithEvents chk_open As CheckBox
    Friend WithEvents codicearticolo As Welvovik.TestoG
    Friend WithEvents TestoG1 As Welvovik.TestoG
    Friend WithEvents Button6 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents chktagliacolore As CheckBox
    Friend WithEvents chksoloarticoliecommerce As CheckBox
    Friend WithEvents Button9 As Button
End Class
