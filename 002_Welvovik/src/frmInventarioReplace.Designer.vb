<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInventarioReplace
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
        Dim Label8 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Me.valore = New Welvovik.TestoG()
        Me.stringa = New Welvovik.TestoG()
        Me.btnchiudi = New System.Windows.Forms.Button()
        Me.button1 = New System.Windows.Forms.Button()
        Me.sostituisci = New System.Windows.Forms.RadioButton()
        Me.incrementa = New System.Windows.Forms.RadioButton()
        Me.decrementa = New System.Windows.Forms.RadioButton()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.avalore = New System.Windows.Forms.RadioButton()
        Me.inpercentuale = New System.Windows.Forms.RadioButton()
        Me.sostituiscicon = New Welvovik.TestoG()
        Me.ragioneCli = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ricarica = New Welvovik.TestoG()
        Me.Button3 = New System.Windows.Forms.Button()
        Label8 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(339, 131)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(156, 20)
        Label8.TabIndex = 253
        Label8.Text = "Valore numerico"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(339, 36)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(197, 20)
        Label2.TabIndex = 252
        Label2.Text = "Stringa (vuoto per sostituzione totale)"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(141, 13)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(192, 20)
        Label3.TabIndex = 260
        Label3.Text = "Campo"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(339, 60)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(197, 20)
        Label1.TabIndex = 265
        Label1.Text = "Sostituisci con"
        '
        'valore
        '
        Me.valore.BackColor = System.Drawing.Color.White
        Me.valore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.valore.Location = New System.Drawing.Point(501, 131)
        Me.valore.Name = "valore"
        Me.valore.Size = New System.Drawing.Size(100, 20)
        Me.valore.TabIndex = 249
        Me.valore.Tipo = 2
        '
        'stringa
        '
        Me.stringa.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.stringa.Location = New System.Drawing.Point(542, 36)
        Me.stringa.Name = "stringa"
        Me.stringa.Size = New System.Drawing.Size(240, 20)
        Me.stringa.TabIndex = 248
        Me.stringa.Tipo = 0
        '
        'btnchiudi
        '
        Me.btnchiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnchiudi.Location = New System.Drawing.Point(12, 12)
        Me.btnchiudi.Name = "btnchiudi"
        Me.btnchiudi.Size = New System.Drawing.Size(123, 34)
        Me.btnchiudi.TabIndex = 251
        Me.btnchiudi.Text = "Chiudi"
        Me.btnchiudi.UseVisualStyleBackColor = True
        '
        'button1
        '
        Me.button1.Location = New System.Drawing.Point(501, 157)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(100, 34)
        Me.button1.TabIndex = 250
        Me.button1.Text = "Ok"
        Me.button1.UseVisualStyleBackColor = True
        '
        'sostituisci
        '
        Me.sostituisci.AutoSize = True
        Me.sostituisci.Checked = True
        Me.sostituisci.Location = New System.Drawing.Point(6, 19)
        Me.sostituisci.Name = "sostituisci"
        Me.sostituisci.Size = New System.Drawing.Size(72, 17)
        Me.sostituisci.TabIndex = 254
        Me.sostituisci.TabStop = True
        Me.sostituisci.Text = "Sostituisci"
        Me.sostituisci.UseVisualStyleBackColor = True
        '
        'incrementa
        '
        Me.incrementa.AutoSize = True
        Me.incrementa.Location = New System.Drawing.Point(6, 42)
        Me.incrementa.Name = "incrementa"
        Me.incrementa.Size = New System.Drawing.Size(78, 17)
        Me.incrementa.TabIndex = 255
        Me.incrementa.Text = "Incrementa"
        Me.incrementa.UseVisualStyleBackColor = True
        '
        'decrementa
        '
        Me.decrementa.AutoSize = True
        Me.decrementa.Location = New System.Drawing.Point(6, 65)
        Me.decrementa.Name = "decrementa"
        Me.decrementa.Size = New System.Drawing.Size(83, 17)
        Me.decrementa.TabIndex = 256
        Me.decrementa.Text = "Decrementa"
        Me.decrementa.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(141, 36)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(192, 95)
        Me.ListBox1.TabIndex = 259
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.sostituisci)
        Me.GroupBox1.Controls.Add(Me.incrementa)
        Me.GroupBox1.Controls.Add(Me.decrementa)
        Me.GroupBox1.Location = New System.Drawing.Point(747, 131)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(130, 99)
        Me.GroupBox1.TabIndex = 261
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tipo variazione"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.avalore)
        Me.GroupBox2.Controls.Add(Me.inpercentuale)
        Me.GroupBox2.Location = New System.Drawing.Point(611, 131)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(130, 82)
        Me.GroupBox2.TabIndex = 262
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Modalità"
        '
        'avalore
        '
        Me.avalore.AutoSize = True
        Me.avalore.Checked = True
        Me.avalore.Location = New System.Drawing.Point(6, 19)
        Me.avalore.Name = "avalore"
        Me.avalore.Size = New System.Drawing.Size(64, 17)
        Me.avalore.TabIndex = 254
        Me.avalore.TabStop = True
        Me.avalore.Text = "A valore"
        Me.avalore.UseVisualStyleBackColor = True
        '
        'inpercentuale
        '
        Me.inpercentuale.AutoSize = True
        Me.inpercentuale.Location = New System.Drawing.Point(6, 42)
        Me.inpercentuale.Name = "inpercentuale"
        Me.inpercentuale.Size = New System.Drawing.Size(93, 17)
        Me.inpercentuale.TabIndex = 255
        Me.inpercentuale.Text = "In percentuale"
        Me.inpercentuale.UseVisualStyleBackColor = True
        '
        'sostituiscicon
        '
        Me.sostituiscicon.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.sostituiscicon.Location = New System.Drawing.Point(542, 60)
        Me.sostituiscicon.Name = "sostituiscicon"
        Me.sostituiscicon.Size = New System.Drawing.Size(240, 20)
        Me.sostituiscicon.TabIndex = 264
        Me.sostituiscicon.Tipo = 0
        '
        'ragioneCli
        '
        Me.ragioneCli.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ragioneCli.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ragioneCli.Location = New System.Drawing.Point(339, 13)
        Me.ragioneCli.Name = "ragioneCli"
        Me.ragioneCli.Size = New System.Drawing.Size(572, 20)
        Me.ragioneCli.TabIndex = 266
        Me.ragioneCli.Text = "Sostituzione per campi di testo"
        Me.ragioneCli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(339, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(572, 20)
        Me.Label4.TabIndex = 267
        Me.Label4.Text = "Sostituzione per campi numerici"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(788, 36)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(123, 44)
        Me.Button2.TabIndex = 268
        Me.Button2.Text = "Ok"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(339, 233)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(572, 20)
        Me.Label5.TabIndex = 272
        Me.Label5.Text = "Assegna ricarica"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(339, 256)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(156, 20)
        Label6.TabIndex = 271
        Label6.Text = "Ricarica"
        '
        'ricarica
        '
        Me.ricarica.BackColor = System.Drawing.Color.White
        Me.ricarica.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ricarica.Location = New System.Drawing.Point(501, 256)
        Me.ricarica.Name = "ricarica"
        Me.ricarica.Size = New System.Drawing.Size(100, 20)
        Me.ricarica.TabIndex = 269
        Me.ricarica.Tipo = 2
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(501, 282)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 34)
        Me.Button3.TabIndex = 270
        Me.Button3.Text = "Ok"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'frmInventarioReplace
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnchiudi
        Me.ClientSize = New System.Drawing.Size(994, 347)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.ricarica)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ragioneCli)
        Me.Controls.Add(Me.sostituiscicon)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.valore)
        Me.Controls.Add(Me.stringa)
        Me.Controls.Add(Me.btnchiudi)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.button1)
        Me.Name = "frmInventarioReplace"
        Me.Text = "frmInventarioReplace"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents valore As Welvovik.TestoG
    Friend WithEvents stringa As Welvovik.TestoG
    Friend WithEvents btnchiudi As System.Windows.Forms.Button
    Friend WithEvents button1 As System.Windows.Forms.Button
    Friend WithEvents sostituisci As System.Windows.Forms.RadioButton
    Friend WithEvents incrementa As System.Windows.Forms.RadioButton
    Friend WithEvents decrementa As System.Windows.Forms.RadioButton
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents avalore As System.Windows.Forms.RadioButton
    Friend WithEvents inpercentuale As System.Windows.Forms.RadioButton
    Friend WithEvents sostituiscicon As Welvovik.TestoG
    Friend WithEvents ragioneCli As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ricarica As Welvovik.TestoG
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
