<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmpartitariosollecitopdf
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim Label33 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Me.btn_stampa = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.cmbstampanti = New System.Windows.Forms.ComboBox()
        Me.btn_invioemail = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Intestazione = New System.Windows.Forms.TextBox()
        Me.intestazionecliente = New System.Windows.Forms.TextBox()
        Me.oggetto = New System.Windows.Forms.TextBox()
        Me.premessa = New System.Windows.Forms.TextBox()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.chiusura = New System.Windows.Forms.TextBox()
        Me.luogoedata = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Label33 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label33
        '
        Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label33.Location = New System.Drawing.Point(122, 1)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(129, 20)
        Label33.TabIndex = 224
        Label33.Text = "Stampante"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 48)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(129, 20)
        Label1.TabIndex = 230
        Label1.Text = "Intestazione"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(480, 48)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(129, 20)
        Label2.TabIndex = 232
        Label2.Text = "Intestazione cliente"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(12, 200)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(129, 20)
        Label3.TabIndex = 234
        Label3.Text = "Oggetto"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(12, 286)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(129, 20)
        Label4.TabIndex = 236
        Label4.Text = "Premessa"
        '
        'Label5
        '
        Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(12, 464)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(129, 20)
        Label5.TabIndex = 239
        Label5.Text = "Chiusura PDF"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(483, 200)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(129, 20)
        Label6.TabIndex = 241
        Label6.Text = "Luogo e data"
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
        Me.btn_chiudi.Location = New System.Drawing.Point(905, 3)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(114, 42)
        Me.btn_chiudi.TabIndex = 1
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'cmbstampanti
        '
        Me.cmbstampanti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbstampanti.FormattingEnabled = True
        Me.cmbstampanti.Location = New System.Drawing.Point(122, 19)
        Me.cmbstampanti.Name = "cmbstampanti"
        Me.cmbstampanti.Size = New System.Drawing.Size(336, 21)
        Me.cmbstampanti.TabIndex = 223
        '
        'btn_invioemail
        '
        Me.btn_invioemail.Location = New System.Drawing.Point(656, 3)
        Me.btn_invioemail.Name = "btn_invioemail"
        Me.btn_invioemail.Size = New System.Drawing.Size(110, 40)
        Me.btn_invioemail.TabIndex = 226
        Me.btn_invioemail.Text = "Invio email"
        Me.btn_invioemail.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(772, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(126, 40)
        Me.Button2.TabIndex = 228
        Me.Button2.Text = "Anagrafica"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Intestazione
        '
        Me.Intestazione.Location = New System.Drawing.Point(12, 71)
        Me.Intestazione.Multiline = True
        Me.Intestazione.Name = "Intestazione"
        Me.Intestazione.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Intestazione.Size = New System.Drawing.Size(465, 114)
        Me.Intestazione.TabIndex = 229
        '
        'intestazionecliente
        '
        Me.intestazionecliente.Location = New System.Drawing.Point(480, 71)
        Me.intestazionecliente.Multiline = True
        Me.intestazionecliente.Name = "intestazionecliente"
        Me.intestazionecliente.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.intestazionecliente.Size = New System.Drawing.Size(448, 114)
        Me.intestazionecliente.TabIndex = 231
        '
        'oggetto
        '
        Me.oggetto.Location = New System.Drawing.Point(12, 223)
        Me.oggetto.Multiline = True
        Me.oggetto.Name = "oggetto"
        Me.oggetto.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.oggetto.Size = New System.Drawing.Size(465, 49)
        Me.oggetto.TabIndex = 233
        '
        'premessa
        '
        Me.premessa.Location = New System.Drawing.Point(12, 309)
        Me.premessa.Multiline = True
        Me.premessa.Name = "premessa"
        Me.premessa.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.premessa.Size = New System.Drawing.Size(916, 49)
        Me.premessa.TabIndex = 235
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglia.Location = New System.Drawing.Point(12, 381)
        Me.griglia.Name = "griglia"
        Me.griglia.Size = New System.Drawing.Size(916, 80)
        Me.griglia.TabIndex = 237
        '
        'chiusura
        '
        Me.chiusura.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chiusura.Location = New System.Drawing.Point(12, 487)
        Me.chiusura.Multiline = True
        Me.chiusura.Name = "chiusura"
        Me.chiusura.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.chiusura.Size = New System.Drawing.Size(797, 99)
        Me.chiusura.TabIndex = 238
        '
        'luogoedata
        '
        Me.luogoedata.Location = New System.Drawing.Point(483, 223)
        Me.luogoedata.Multiline = True
        Me.luogoedata.Name = "luogoedata"
        Me.luogoedata.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.luogoedata.Size = New System.Drawing.Size(447, 24)
        Me.luogoedata.TabIndex = 240
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(796, 194)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(131, 25)
        Me.Button3.TabIndex = 242
        Me.Button3.Text = "Salva testo"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(480, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(82, 40)
        Me.Button4.TabIndex = 243
        Me.Button4.Text = "PDF "
        Me.Button4.UseVisualStyleBackColor = True
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser1.Location = New System.Drawing.Point(943, 71)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(40, 515)
        Me.WebBrowser1.TabIndex = 246
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(568, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(82, 40)
        Me.Button1.TabIndex = 247
        Me.Button1.Text = "PDF  2"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button5.Location = New System.Drawing.Point(815, 487)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(113, 50)
        Me.Button5.TabIndex = 248
        Me.Button5.Text = "Chiusura e-mail html"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmpartitariosollecitopdf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(995, 614)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.luogoedata)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.chiusura)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.premessa)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.oggetto)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.intestazionecliente)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.Intestazione)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.btn_invioemail)
        Me.Controls.Add(Label33)
        Me.Controls.Add(Me.cmbstampanti)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_stampa)
        Me.Name = "frmpartitariosollecitopdf"
        Me.Text = "frmpartitariosollecito"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_stampa As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents cmbstampanti As System.Windows.Forms.ComboBox
    Friend WithEvents btn_invioemail As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Intestazione As System.Windows.Forms.TextBox
    Friend WithEvents intestazionecliente As System.Windows.Forms.TextBox
    Friend WithEvents oggetto As System.Windows.Forms.TextBox
    Friend WithEvents premessa As System.Windows.Forms.TextBox
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
    Friend WithEvents chiusura As System.Windows.Forms.TextBox
    Friend WithEvents luogoedata As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
