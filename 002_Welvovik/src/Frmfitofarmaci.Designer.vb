<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frmfitofarmaci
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
        Dim LblPassword As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim lblCodice As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frmfitofarmaci))
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.Id = New Welvovik.TestoG()
        Me.clifor = New Welvovik.TestoG()
        Me.quantitacarico = New Welvovik.TestoG()
        Me.quantitascarico = New Welvovik.TestoG()
        Me.datacaricoscarico = New Welvovik.TestoG()
        Me.btn_salva = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.tipomov = New Welvovik.TestoG()
        Me.idarticolo = New System.Windows.Forms.Label()
        Me.Nomearticolo = New System.Windows.Forms.Label()
        Me.ricercatext = New Welvovik.TestoG()
        Me.anagrafica_desc = New System.Windows.Forms.Label()
        Me.idanagrafica = New Welvovik.TestoG()
        Me.modulovendita = New Welvovik.TestoG()
        Me.Button2 = New System.Windows.Forms.Button()
        LblPassword = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        lblCodice = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LblPassword
        '
        LblPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        LblPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        LblPassword.Location = New System.Drawing.Point(113, 54)
        LblPassword.Name = "LblPassword"
        LblPassword.Size = New System.Drawing.Size(147, 20)
        LblPassword.TabIndex = 19
        LblPassword.Text = "Articolo"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(113, 101)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(147, 20)
        Label1.TabIndex = 18
        Label1.Text = "Sottoconto"
        '
        'lblCodice
        '
        lblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice.Location = New System.Drawing.Point(113, 31)
        lblCodice.Name = "lblCodice"
        lblCodice.Size = New System.Drawing.Size(147, 20)
        lblCodice.TabIndex = 17
        lblCodice.Text = "Data"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(113, 161)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(147, 20)
        Label5.TabIndex = 47
        Label5.Text = "Quantità carico"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(113, 136)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(147, 20)
        Label6.TabIndex = 46
        Label6.Text = "Quantità scarico"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(113, 78)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(147, 20)
        Label7.TabIndex = 49
        Label7.Text = "Cliente"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(113, 9)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(147, 20)
        Label2.TabIndex = 50
        Label2.Text = "Tipo mov. (1=Sc - 2=Car.)"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(113, 181)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(147, 20)
        Label4.TabIndex = 264
        Label4.Text = "Modulo vendita"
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
        Me.Id.Location = New System.Drawing.Point(372, 10)
        Me.Id.Name = "Id"
        Me.Id.Size = New System.Drawing.Size(78, 20)
        Me.Id.TabIndex = 25
        Me.Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Id.Tipo = Welvovik.TestoG.Stringa
        '
        'clifor
        '
        Me.clifor.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.clifor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.clifor.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.clifor.Location = New System.Drawing.Point(269, 102)
        Me.clifor.Name = "clifor"
        Me.clifor.Size = New System.Drawing.Size(260, 20)
        Me.clifor.TabIndex = 3
        Me.clifor.Tipo = Welvovik.TestoG.Stringa
        '
        'quantitacarico
        '
        Me.quantitacarico.Location = New System.Drawing.Point(269, 162)
        Me.quantitacarico.Name = "quantitacarico"
        Me.quantitacarico.Size = New System.Drawing.Size(93, 20)
        Me.quantitacarico.TabIndex = 5
        Me.quantitacarico.Tipo = Welvovik.TestoG.Stringa
        '
        'quantitascarico
        '
        Me.quantitascarico.Location = New System.Drawing.Point(269, 137)
        Me.quantitascarico.Name = "quantitascarico"
        Me.quantitascarico.Size = New System.Drawing.Size(93, 20)
        Me.quantitascarico.TabIndex = 4
        Me.quantitascarico.Tipo = Welvovik.TestoG.Stringa
        '
        'datacaricoscarico
        '
        Me.datacaricoscarico.Location = New System.Drawing.Point(266, 33)
        Me.datacaricoscarico.Name = "datacaricoscarico"
        Me.datacaricoscarico.Size = New System.Drawing.Size(100, 20)
        Me.datacaricoscarico.TabIndex = 0
        Me.datacaricoscarico.Tipo = Welvovik.TestoG.Data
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
        Me.btn_chiudi.Location = New System.Drawing.Point(2, 157)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(105, 44)
        Me.btn_chiudi.TabIndex = 11
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'tipomov
        '
        Me.tipomov.Location = New System.Drawing.Point(266, 9)
        Me.tipomov.Name = "tipomov"
        Me.tipomov.Size = New System.Drawing.Size(100, 20)
        Me.tipomov.TabIndex = 51
        Me.tipomov.Tipo = Welvovik.TestoG.Stringa
        '
        'idarticolo
        '
        Me.idarticolo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.idarticolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.idarticolo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idarticolo.Location = New System.Drawing.Point(675, 53)
        Me.idarticolo.Name = "idarticolo"
        Me.idarticolo.Size = New System.Drawing.Size(55, 23)
        Me.idarticolo.TabIndex = 120
        '
        'Nomearticolo
        '
        Me.Nomearticolo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Nomearticolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Nomearticolo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nomearticolo.Location = New System.Drawing.Point(372, 53)
        Me.Nomearticolo.Name = "Nomearticolo"
        Me.Nomearticolo.Size = New System.Drawing.Size(297, 23)
        Me.Nomearticolo.TabIndex = 119
        '
        'ricercatext
        '
        Me.ricercatext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ricercatext.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.ricercatext.Location = New System.Drawing.Point(266, 53)
        Me.ricercatext.Name = "ricercatext"
        Me.ricercatext.Size = New System.Drawing.Size(100, 20)
        Me.ricercatext.TabIndex = 118
        Me.ricercatext.Tipo = Welvovik.TestoG.Stringa
        '
        'anagrafica_desc
        '
        Me.anagrafica_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.anagrafica_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.anagrafica_desc.Location = New System.Drawing.Point(372, 79)
        Me.anagrafica_desc.Name = "anagrafica_desc"
        Me.anagrafica_desc.Size = New System.Drawing.Size(303, 20)
        Me.anagrafica_desc.TabIndex = 262
        Me.anagrafica_desc.Text = " "
        Me.anagrafica_desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'idanagrafica
        '
        Me.idanagrafica.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idanagrafica.Location = New System.Drawing.Point(266, 79)
        Me.idanagrafica.Name = "idanagrafica"
        Me.idanagrafica.Size = New System.Drawing.Size(100, 20)
        Me.idanagrafica.TabIndex = 261
        Me.idanagrafica.Tipo = Welvovik.TestoG.Stringa
        '
        'modulovendita
        '
        Me.modulovendita.Location = New System.Drawing.Point(269, 182)
        Me.modulovendita.Name = "modulovendita"
        Me.modulovendita.Size = New System.Drawing.Size(93, 20)
        Me.modulovendita.TabIndex = 263
        Me.modulovendita.Tipo = Welvovik.TestoG.Stringa
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(2, 108)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(105, 44)
        Me.Button2.TabIndex = 265
        Me.Button2.Text = "Scheda articolo"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Frmfitofarmaci
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGray
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(867, 300)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.modulovendita)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.anagrafica_desc)
        Me.Controls.Add(Me.idanagrafica)
        Me.Controls.Add(Me.idarticolo)
        Me.Controls.Add(Me.Nomearticolo)
        Me.Controls.Add(Me.ricercatext)
        Me.Controls.Add(Me.tipomov)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btn_salva)
        Me.Controls.Add(Me.datacaricoscarico)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.quantitacarico)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.quantitascarico)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.clifor)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(LblPassword)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblCodice)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frmfitofarmaci"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents clifor As Welvovik.TestoG
    Friend WithEvents Id As Welvovik.TestoG
    Friend WithEvents quantitacarico As Welvovik.TestoG
    Friend WithEvents quantitascarico As Welvovik.TestoG
    Friend WithEvents datacaricoscarico As Welvovik.TestoG
    Friend WithEvents btn_salva As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents tipomov As Welvovik.TestoG
    Friend WithEvents idarticolo As System.Windows.Forms.Label
    Friend WithEvents Nomearticolo As System.Windows.Forms.Label
    Friend WithEvents ricercatext As Welvovik.TestoG
    Friend WithEvents anagrafica_desc As System.Windows.Forms.Label
    Friend WithEvents idanagrafica As Welvovik.TestoG
    Friend WithEvents modulovendita As Welvovik.TestoG
    Friend WithEvents Button2 As Button
End Class
