<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGestioneArchivi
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
        Dim Label2 As System.Windows.Forms.Label
        Dim Label19 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chk_minore0 = New System.Windows.Forms.CheckBox()
        Me.btnchiudi = New System.Windows.Forms.Button()
        Me.Articolo = New Welvovik.TestoG()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.categoria = New Welvovik.TestoG()
        Me.categoria_desc = New System.Windows.Forms.Label()
        Me.codfornitore = New Welvovik.TestoG()
        Me.ragioneCli = New System.Windows.Forms.Label()
        Me.chk_maggiore0 = New System.Windows.Forms.CheckBox()
        Me.chk_uguale0 = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Label2 = New System.Windows.Forms.Label()
        Label19 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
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
        'Label19
        '
        Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label19.Location = New System.Drawing.Point(141, 59)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(156, 20)
        Label19.TabIndex = 223
        Label19.Text = "Categoria"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(141, 35)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(156, 20)
        Label16.TabIndex = 221
        Label16.Text = "Cod. fornitore"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(141, 86)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(156, 20)
        Label3.TabIndex = 233
        Label3.Text = "Quantità"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 34)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Visualizza"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'chk_minore0
        '
        Me.chk_minore0.AutoSize = True
        Me.chk_minore0.Checked = True
        Me.chk_minore0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_minore0.Location = New System.Drawing.Point(303, 86)
        Me.chk_minore0.Name = "chk_minore0"
        Me.chk_minore0.Size = New System.Drawing.Size(92, 17)
        Me.chk_minore0.TabIndex = 5
        Me.chk_minore0.Text = "Minore di zero"
        Me.chk_minore0.UseVisualStyleBackColor = True
        '
        'btnchiudi
        '
        Me.btnchiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnchiudi.Location = New System.Drawing.Point(12, 99)
        Me.btnchiudi.Name = "btnchiudi"
        Me.btnchiudi.Size = New System.Drawing.Size(123, 34)
        Me.btnchiudi.TabIndex = 4
        Me.btnchiudi.Text = "Chiudi"
        Me.btnchiudi.UseVisualStyleBackColor = True
        '
        'Articolo
        '
        Me.Articolo.Location = New System.Drawing.Point(303, 12)
        Me.Articolo.Name = "Articolo"
        Me.Articolo.Size = New System.Drawing.Size(355, 20)
        Me.Articolo.TabIndex = 0
        Me.Articolo.Tipo = 0
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(1, 243)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(924, 23)
        Me.ProgressBar1.TabIndex = 61
        '
        'categoria
        '
        Me.categoria.BackColor = System.Drawing.Color.White
        Me.categoria.Location = New System.Drawing.Point(303, 59)
        Me.categoria.MaxLength = 3
        Me.categoria.Name = "categoria"
        Me.categoria.Size = New System.Drawing.Size(100, 20)
        Me.categoria.TabIndex = 2
        Me.categoria.Tipo = 0
        '
        'categoria_desc
        '
        Me.categoria_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.categoria_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.categoria_desc.Location = New System.Drawing.Point(409, 58)
        Me.categoria_desc.Name = "categoria_desc"
        Me.categoria_desc.Size = New System.Drawing.Size(303, 20)
        Me.categoria_desc.TabIndex = 224
        Me.categoria_desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'codfornitore
        '
        Me.codfornitore.BackColor = System.Drawing.Color.White
        Me.codfornitore.Location = New System.Drawing.Point(303, 35)
        Me.codfornitore.Name = "codfornitore"
        Me.codfornitore.Size = New System.Drawing.Size(100, 20)
        Me.codfornitore.TabIndex = 1
        Me.codfornitore.Tipo = 0
        '
        'ragioneCli
        '
        Me.ragioneCli.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ragioneCli.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ragioneCli.Location = New System.Drawing.Point(409, 34)
        Me.ragioneCli.Name = "ragioneCli"
        Me.ragioneCli.Size = New System.Drawing.Size(303, 20)
        Me.ragioneCli.TabIndex = 222
        Me.ragioneCli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chk_maggiore0
        '
        Me.chk_maggiore0.AutoSize = True
        Me.chk_maggiore0.Checked = True
        Me.chk_maggiore0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_maggiore0.Location = New System.Drawing.Point(519, 89)
        Me.chk_maggiore0.Name = "chk_maggiore0"
        Me.chk_maggiore0.Size = New System.Drawing.Size(104, 17)
        Me.chk_maggiore0.TabIndex = 234
        Me.chk_maggiore0.Text = "Maggiore di zero"
        Me.chk_maggiore0.UseVisualStyleBackColor = True
        '
        'chk_uguale0
        '
        Me.chk_uguale0.AutoSize = True
        Me.chk_uguale0.Checked = True
        Me.chk_uguale0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_uguale0.Location = New System.Drawing.Point(409, 89)
        Me.chk_uguale0.Name = "chk_uguale0"
        Me.chk_uguale0.Size = New System.Drawing.Size(92, 17)
        Me.chk_uguale0.TabIndex = 235
        Me.chk_uguale0.Text = "Uguale a zero"
        Me.chk_uguale0.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 45)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(123, 34)
        Me.Button2.TabIndex = 236
        Me.Button2.Text = "Elimina"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'FrmGestioneArchivi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnchiudi
        Me.ClientSize = New System.Drawing.Size(925, 265)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.chk_uguale0)
        Me.Controls.Add(Me.chk_maggiore0)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label19)
        Me.Controls.Add(Me.categoria)
        Me.Controls.Add(Me.categoria_desc)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Me.codfornitore)
        Me.Controls.Add(Me.ragioneCli)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.Articolo)
        Me.Controls.Add(Me.btnchiudi)
        Me.Controls.Add(Me.chk_minore0)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Button1)
        Me.KeyPreview = True
        Me.Name = "FrmGestioneArchivi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestione archivio articoli"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Button1 As Button
    Friend WithEvents chk_minore0 As CheckBox
    Friend WithEvents btnchiudi As Button
    Friend WithEvents Articolo As TestoG
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents categoria As TestoG
    Friend WithEvents categoria_desc As Label
    Friend WithEvents codfornitore As TestoG
    Friend WithEvents ragioneCli As Label
    Friend WithEvents chk_maggiore0 As CheckBox
    Friend WithEvents chk_uguale0 As CheckBox
    Friend WithEvents Button2 As Button
End Class
