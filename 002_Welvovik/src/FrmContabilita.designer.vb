<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmContabilita
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim LblPassword As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim lblCodice As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmContabilita))
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.Id = New Welvovik.TestoG()
        Me.Note = New Welvovik.TestoG()
        Me.Uscita = New Welvovik.TestoG()
        Me.Entrata = New Welvovik.TestoG()
        Me.clifor = New Welvovik.TestoG()
        Me.conto = New Welvovik.TestoG()
        Me.numdoc = New Welvovik.TestoG()
        Me.datadoc = New Welvovik.TestoG()
        Me.Causale = New Welvovik.TestoG()
        Me.data = New Welvovik.TestoG()
        Me.btn_salva = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.saldo = New Welvovik.TestoG()
        Me.Verde = New System.Windows.Forms.CheckBox()
        LblPassword = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        lblCodice = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LblPassword
        '
        LblPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        LblPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        LblPassword.Location = New System.Drawing.Point(113, 32)
        LblPassword.Name = "LblPassword"
        LblPassword.Size = New System.Drawing.Size(122, 20)
        LblPassword.TabIndex = 19
        LblPassword.Text = "Conto"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(113, 79)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(122, 20)
        Label1.TabIndex = 18
        Label1.Text = "Sottoconto"
        '
        'lblCodice
        '
        lblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice.Location = New System.Drawing.Point(113, 9)
        lblCodice.Name = "lblCodice"
        lblCodice.Size = New System.Drawing.Size(122, 20)
        lblCodice.TabIndex = 17
        lblCodice.Text = "Data"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(113, 177)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(122, 20)
        Label2.TabIndex = 22
        Label2.Text = "Entrata"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(113, 202)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(122, 20)
        Label3.TabIndex = 28
        Label3.Text = "Uscita"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(113, 227)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(122, 20)
        Label4.TabIndex = 30
        Label4.Text = "Note"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(113, 139)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(122, 20)
        Label5.TabIndex = 47
        Label5.Text = "Numero documento"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(113, 114)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(122, 20)
        Label6.TabIndex = 46
        Label6.Text = "Data documento"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(113, 56)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(122, 20)
        Label7.TabIndex = 49
        Label7.Text = "Causale"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(708, 10)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(117, 20)
        Label8.TabIndex = 51
        Label8.Text = "Saldo"
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'Id
        '
        Me.Id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Id.Enabled = False
        Me.Id.Location = New System.Drawing.Point(370, 10)
        Me.Id.Name = "Id"
        Me.Id.Size = New System.Drawing.Size(55, 20)
        Me.Id.TabIndex = 25
        Me.Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Id.Tipo = Welvovik.TestoG.TIPO_ENUM.TESTO
        '
        'Note
        '
        Me.Note.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Note.Location = New System.Drawing.Point(241, 225)
        Me.Note.MaxLength = 255
        Me.Note.Multiline = True
        Me.Note.Name = "Note"
        Me.Note.Size = New System.Drawing.Size(546, 63)
        Me.Note.TabIndex = 8
        Me.Note.Tipo = Welvovik.TestoG.TIPO_ENUM.TESTO
        '
        'Uscita
        '
        Me.Uscita.Location = New System.Drawing.Point(241, 200)
        Me.Uscita.Name = "Uscita"
        Me.Uscita.Size = New System.Drawing.Size(93, 20)
        Me.Uscita.TabIndex = 7
        Me.Uscita.Tipo = Welvovik.TestoG.TIPO_ENUM.VALUTA
        '
        'Entrata
        '
        Me.Entrata.Location = New System.Drawing.Point(241, 175)
        Me.Entrata.Name = "Entrata"
        Me.Entrata.Size = New System.Drawing.Size(93, 20)
        Me.Entrata.TabIndex = 6
        Me.Entrata.Tipo = Welvovik.TestoG.TIPO_ENUM.VALUTA
        '
        'clifor
        '
        Me.clifor.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.clifor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.clifor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.clifor.Location = New System.Drawing.Point(241, 79)
        Me.clifor.Name = "clifor"
        Me.clifor.Size = New System.Drawing.Size(260, 20)
        Me.clifor.TabIndex = 3
        Me.clifor.Tipo = Welvovik.TestoG.TIPO_ENUM.TESTO
        '
        'conto
        '
        Me.conto.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.conto.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.conto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.conto.Location = New System.Drawing.Point(241, 32)
        Me.conto.Name = "conto"
        Me.conto.Size = New System.Drawing.Size(260, 20)
        Me.conto.TabIndex = 1
        Me.conto.Tipo = Welvovik.TestoG.TIPO_ENUM.TESTO
        '
        'numdoc
        '
        Me.numdoc.Location = New System.Drawing.Point(241, 139)
        Me.numdoc.Name = "numdoc"
        Me.numdoc.Size = New System.Drawing.Size(93, 20)
        Me.numdoc.TabIndex = 5
        Me.numdoc.Tipo = Welvovik.TestoG.TIPO_ENUM.TESTO
        '
        'datadoc
        '
        Me.datadoc.Location = New System.Drawing.Point(241, 114)
        Me.datadoc.Name = "datadoc"
        Me.datadoc.Size = New System.Drawing.Size(93, 20)
        Me.datadoc.TabIndex = 4
        Me.datadoc.Tipo = Welvovik.TestoG.TIPO_ENUM.DATA8
        '
        'Causale
        '
        Me.Causale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Causale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.Causale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Causale.Location = New System.Drawing.Point(241, 56)
        Me.Causale.Name = "Causale"
        Me.Causale.Size = New System.Drawing.Size(260, 20)
        Me.Causale.TabIndex = 2
        Me.Causale.Tipo = Welvovik.TestoG.TIPO_ENUM.TESTO
        '
        'data
        '
        Me.data.Location = New System.Drawing.Point(238, 10)
        Me.data.Name = "data"
        Me.data.Size = New System.Drawing.Size(100, 20)
        Me.data.TabIndex = 0
        Me.data.Tipo = Welvovik.TestoG.TIPO_ENUM.DATA8
        '
        'btn_salva
        '
        Me.btn_salva.Location = New System.Drawing.Point(2, 8)
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(105, 44)
        Me.btn_salva.TabIndex = 9
        Me.btn_salva.Text = "Salva"
        Me.btn_salva.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(2, 58)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(105, 44)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Elimina"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(2, 108)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(105, 44)
        Me.btn_chiudi.TabIndex = 11
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'saldo
        '
        Me.saldo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.saldo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.saldo.Location = New System.Drawing.Point(708, 32)
        Me.saldo.Name = "saldo"
        Me.saldo.ReadOnly = True
        Me.saldo.Size = New System.Drawing.Size(117, 26)
        Me.saldo.TabIndex = 50
        Me.saldo.Tipo = Welvovik.TestoG.TIPO_ENUM.VALUTA
        '
        'Verde
        '
        Me.Verde.AutoSize = True
        Me.Verde.Location = New System.Drawing.Point(344, 202)
        Me.Verde.Name = "Verde"
        Me.Verde.Size = New System.Drawing.Size(54, 17)
        Me.Verde.TabIndex = 52
        Me.Verde.Text = "Verde"
        Me.Verde.UseVisualStyleBackColor = True
        '
        'FrmContabilita
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(867, 300)
        Me.Controls.Add(Me.Verde)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.saldo)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btn_salva)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.Causale)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.numdoc)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.datadoc)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.Note)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.Uscita)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.Entrata)
        Me.Controls.Add(Me.clifor)
        Me.Controls.Add(Me.conto)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(Label2)
        Me.Controls.Add(LblPassword)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblCodice)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmContabilita"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents conto As Welvovik.TestoG
    Friend WithEvents clifor As Welvovik.TestoG
    Friend WithEvents Entrata As Welvovik.TestoG
    Friend WithEvents Uscita As Welvovik.TestoG
    Friend WithEvents Note As Welvovik.TestoG
    Friend WithEvents Id As Welvovik.TestoG
    Friend WithEvents numdoc As Welvovik.TestoG
    Friend WithEvents datadoc As Welvovik.TestoG
    Friend WithEvents Causale As Welvovik.TestoG
    Friend WithEvents data As Welvovik.TestoG
    Friend WithEvents btn_salva As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents saldo As Welvovik.TestoG
    Friend WithEvents Verde As CheckBox
End Class
