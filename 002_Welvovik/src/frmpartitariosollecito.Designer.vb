<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmpartitariosollecito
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
        Dim Label33 As System.Windows.Forms.Label
        Me.btn_stampa = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.btnPageSetup = New System.Windows.Forms.Button()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.cmbstampanti = New System.Windows.Forms.ComboBox()
        Me.btn_invioemail = New System.Windows.Forms.Button()
        Me.RichTextBox1 = New Welvovik.RichTextBoxPrintCtrl.RichTextBoxPrintCtrl()
        Me.Button1 = New System.Windows.Forms.Button()
        Label33 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label33
        '
        Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label33.Location = New System.Drawing.Point(255, 4)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(129, 20)
        Label33.TabIndex = 224
        Label33.Text = "Stampante"
        '
        'btn_stampa
        '
        Me.btn_stampa.Location = New System.Drawing.Point(2, 1)
        Me.btn_stampa.Name = "btn_stampa"
        Me.btn_stampa.Size = New System.Drawing.Size(114, 42)
        Me.btn_stampa.TabIndex = 0
        Me.btn_stampa.Text = "Stampa"
        Me.btn_stampa.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(905, 5)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(114, 42)
        Me.btn_chiudi.TabIndex = 1
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'btnPageSetup
        '
        Me.btnPageSetup.Location = New System.Drawing.Point(122, 1)
        Me.btnPageSetup.Name = "btnPageSetup"
        Me.btnPageSetup.Size = New System.Drawing.Size(114, 42)
        Me.btnPageSetup.TabIndex = 3
        Me.btnPageSetup.Text = "Imposta pagina"
        Me.btnPageSetup.UseVisualStyleBackColor = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'cmbstampanti
        '
        Me.cmbstampanti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbstampanti.FormattingEnabled = True
        Me.cmbstampanti.Location = New System.Drawing.Point(255, 22)
        Me.cmbstampanti.Name = "cmbstampanti"
        Me.cmbstampanti.Size = New System.Drawing.Size(336, 21)
        Me.cmbstampanti.TabIndex = 223
        '
        'btn_invioemail
        '
        Me.btn_invioemail.Location = New System.Drawing.Point(773, 7)
        Me.btn_invioemail.Name = "btn_invioemail"
        Me.btn_invioemail.Size = New System.Drawing.Size(126, 40)
        Me.btn_invioemail.TabIndex = 226
        Me.btn_invioemail.Text = "Invio email"
        Me.btn_invioemail.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.Location = New System.Drawing.Point(2, 49)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(990, 221)
        Me.RichTextBox1.TabIndex = 4
        Me.RichTextBox1.Text = ""
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(597, 7)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(82, 40)
        Me.Button1.TabIndex = 227
        Me.Button1.Text = "PDF"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmpartitariosollecito
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(1004, 307)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btn_invioemail)
        Me.Controls.Add(Label33)
        Me.Controls.Add(Me.cmbstampanti)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.btnPageSetup)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_stampa)
        Me.Name = "frmpartitariosollecito"
        Me.Text = "frmpartitariosollecito"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btn_stampa As Windows.Forms.Button
    Friend WithEvents btn_chiudi As Windows.Forms.Button
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents btnPageSetup As Windows.Forms.Button
    Friend WithEvents PageSetupDialog1 As Windows.Forms.PageSetupDialog
    Friend WithEvents RichTextBox1 As RichTextBoxPrintCtrl.RichTextBoxPrintCtrl
    Friend WithEvents PrintDialog1 As Windows.Forms.PrintDialog
    Friend WithEvents cmbstampanti As Windows.Forms.ComboBox
    Friend WithEvents btn_invioemail As Windows.Forms.Button
    Friend WithEvents Button1 As Windows.Forms.Button
End Class
