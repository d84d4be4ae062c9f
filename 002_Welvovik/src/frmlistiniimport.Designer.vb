<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmlistiniimport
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
        Dim Label16 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nomefiletxt = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.chk_eliminasenzaprefisso = New System.Windows.Forms.CheckBox()
        Me.famiglia = New Welvovik.TestoG()
        Me.prefissocodice = New Welvovik.TestoG()
        Me.sconto4 = New Welvovik.TestoG()
        Me.sconto3 = New Welvovik.TestoG()
        Me.sconto2 = New Welvovik.TestoG()
        Me.sconto1 = New Welvovik.TestoG()
        Me.ricarica3 = New Welvovik.TestoG()
        Me.ricarica2 = New Welvovik.TestoG()
        Me.ricarica1 = New Welvovik.TestoG()
        Me.marca = New Welvovik.TestoG()
        Label16 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(12, 78)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(156, 20)
        Label16.TabIndex = 223
        Label16.Text = "Marca"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 107)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(156, 20)
        Label1.TabIndex = 225
        Label1.Text = "Ricarica 1"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(12, 136)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(156, 20)
        Label2.TabIndex = 227
        Label2.Text = "Ricarica 2"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(12, 166)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(156, 20)
        Label3.TabIndex = 229
        Label3.Text = "Ricarica 3"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(295, 109)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(115, 20)
        Label4.TabIndex = 243
        Label4.Text = "Sconto"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(295, 138)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(115, 20)
        Label6.TabIndex = 248
        Label6.Text = "Famiglia"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(416, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(84, 20)
        Me.Label5.TabIndex = 245
        Me.Label5.Text = "Prefisso codice"
        '
        'nomefiletxt
        '
        Me.nomefiletxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nomefiletxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nomefiletxt.Location = New System.Drawing.Point(12, 38)
        Me.nomefiletxt.Name = "nomefiletxt"
        Me.nomefiletxt.Size = New System.Drawing.Size(508, 20)
        Me.nomefiletxt.TabIndex = 56
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(179, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Selezione file xlsx"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 296)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(179, 41)
        Me.Button2.TabIndex = 230
        Me.Button2.Text = "Import"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(-1, 357)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(804, 17)
        Me.ProgressBar1.TabIndex = 231
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglia.Location = New System.Drawing.Point(12, 189)
        Me.griglia.Name = "griglia"
        Me.griglia.Size = New System.Drawing.Size(778, 101)
        Me.griglia.TabIndex = 232
        '
        'chk_eliminasenzaprefisso
        '
        Me.chk_eliminasenzaprefisso.AutoSize = True
        Me.chk_eliminasenzaprefisso.Location = New System.Drawing.Point(537, 41)
        Me.chk_eliminasenzaprefisso.Name = "chk_eliminasenzaprefisso"
        Me.chk_eliminasenzaprefisso.Size = New System.Drawing.Size(218, 17)
        Me.chk_eliminasenzaprefisso.TabIndex = 246
        Me.chk_eliminasenzaprefisso.Text = "Elimina articoli con codice senza prefisso"
        Me.chk_eliminasenzaprefisso.UseVisualStyleBackColor = True
        '
        'famiglia
        '
        Me.famiglia.Location = New System.Drawing.Point(416, 138)
        Me.famiglia.Name = "famiglia"
        Me.famiglia.Size = New System.Drawing.Size(84, 20)
        Me.famiglia.TabIndex = 247
        Me.famiglia.Tipo = 0
        '
        'prefissocodice
        '
        Me.prefissocodice.BackColor = System.Drawing.Color.White
        Me.prefissocodice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.prefissocodice.Location = New System.Drawing.Point(506, 78)
        Me.prefissocodice.Name = "prefissocodice"
        Me.prefissocodice.Size = New System.Drawing.Size(84, 20)
        Me.prefissocodice.TabIndex = 244
        Me.prefissocodice.Tipo = 0
        '
        'sconto4
        '
        Me.sconto4.Location = New System.Drawing.Point(551, 109)
        Me.sconto4.Name = "sconto4"
        Me.sconto4.Size = New System.Drawing.Size(39, 20)
        Me.sconto4.TabIndex = 242
        Me.sconto4.Tipo = 0
        '
        'sconto3
        '
        Me.sconto3.Location = New System.Drawing.Point(506, 109)
        Me.sconto3.Name = "sconto3"
        Me.sconto3.Size = New System.Drawing.Size(39, 20)
        Me.sconto3.TabIndex = 241
        Me.sconto3.Tipo = 0
        '
        'sconto2
        '
        Me.sconto2.Location = New System.Drawing.Point(461, 109)
        Me.sconto2.Name = "sconto2"
        Me.sconto2.Size = New System.Drawing.Size(39, 20)
        Me.sconto2.TabIndex = 240
        Me.sconto2.Tipo = 0
        '
        'sconto1
        '
        Me.sconto1.Location = New System.Drawing.Point(416, 109)
        Me.sconto1.Name = "sconto1"
        Me.sconto1.Size = New System.Drawing.Size(39, 20)
        Me.sconto1.TabIndex = 239
        Me.sconto1.Tipo = 0
        '
        'ricarica3
        '
        Me.ricarica3.BackColor = System.Drawing.Color.White
        Me.ricarica3.Location = New System.Drawing.Point(174, 166)
        Me.ricarica3.Name = "ricarica3"
        Me.ricarica3.Size = New System.Drawing.Size(90, 20)
        Me.ricarica3.TabIndex = 228
        Me.ricarica3.Tipo = 0
        '
        'ricarica2
        '
        Me.ricarica2.BackColor = System.Drawing.Color.White
        Me.ricarica2.Location = New System.Drawing.Point(174, 136)
        Me.ricarica2.Name = "ricarica2"
        Me.ricarica2.Size = New System.Drawing.Size(90, 20)
        Me.ricarica2.TabIndex = 226
        Me.ricarica2.Tipo = 0
        '
        'ricarica1
        '
        Me.ricarica1.BackColor = System.Drawing.Color.White
        Me.ricarica1.Location = New System.Drawing.Point(174, 107)
        Me.ricarica1.Name = "ricarica1"
        Me.ricarica1.Size = New System.Drawing.Size(90, 20)
        Me.ricarica1.TabIndex = 224
        Me.ricarica1.Tipo = 0
        '
        'marca
        '
        Me.marca.BackColor = System.Drawing.Color.White
        Me.marca.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.marca.Location = New System.Drawing.Point(174, 78)
        Me.marca.Name = "marca"
        Me.marca.Size = New System.Drawing.Size(236, 20)
        Me.marca.TabIndex = 222
        Me.marca.Tipo = 0
        '
        'frmlistiniimport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(802, 372)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.famiglia)
        Me.Controls.Add(Me.chk_eliminasenzaprefisso)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.prefissocodice)
        Me.Controls.Add(Me.sconto4)
        Me.Controls.Add(Me.sconto3)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.sconto2)
        Me.Controls.Add(Me.sconto1)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.ricarica3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.ricarica2)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.ricarica1)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Me.marca)
        Me.Controls.Add(Me.nomefiletxt)
        Me.Controls.Add(Me.Button1)
        Me.Name = "frmlistiniimport"
        Me.Text = "frmlistiniimport"
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Button1 As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents marca As TestoG
    Friend WithEvents ricarica1 As TestoG
    Friend WithEvents ricarica2 As TestoG
    Friend WithEvents ricarica3 As TestoG
    Friend WithEvents Button2 As Button
    Friend WithEvents nomefiletxt As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents griglia As DataGridView
    Friend WithEvents sconto4 As TestoG
    Friend WithEvents sconto3 As TestoG
    Friend WithEvents sconto2 As TestoG
    Friend WithEvents sconto1 As TestoG
    Friend WithEvents prefissocodice As TestoG
    Friend WithEvents Label5 As Label
    Friend WithEvents chk_eliminasenzaprefisso As CheckBox
    Friend WithEvents famiglia As TestoG
End Class
