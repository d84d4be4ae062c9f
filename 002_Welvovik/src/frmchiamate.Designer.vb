<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmchiamate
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows.
    'Può essere modificata in Progettazione Windows.  
    'Non modificarla con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim lblCodice As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label49 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmchiamate))
        Me.Button3 = New System.Windows.Forms.Button()
        Me.BtnChiudi = New System.Windows.Forms.Button()
        Me.btnEliminaCliente = New System.Windows.Forms.Button()
        Me.Salvabutt = New System.Windows.Forms.Button()
        Me.statochiamata = New System.Windows.Forms.ComboBox()
        Me.esterna = New System.Windows.Forms.CheckBox()
        Me.inlaboratorio = New System.Windows.Forms.CheckBox()
        Me.preventivo = New System.Windows.Forms.CheckBox()
        Me.urgente = New System.Windows.Forms.CheckBox()
        Me.manutenzioneordinaria = New System.Windows.Forms.CheckBox()
        Me.chiusa = New System.Windows.Forms.CheckBox()
        Me.idtipointervento = New System.Windows.Forms.ComboBox()
        Me.apparecchi = New System.Windows.Forms.CheckedListBox()
        Me.orafine = New Welvovik.TestoG()
        Me.orainizio = New Welvovik.TestoG()
        Me.dataappuntamento = New Welvovik.TestoG()
        Me.Orachiamata = New Welvovik.TestoG()
        Me.datachiamata = New Welvovik.TestoG()
        Me.id = New Welvovik.TestoG()
        Me.idtecnico = New Welvovik.TestoG()
        Me.tecnico_d = New Welvovik.TestoG()
        Me.noteaggiuntive = New Welvovik.TestoG()
        Me.Motivo = New Welvovik.TestoG()
        Me.idcliente = New Welvovik.TestoG()
        Me.cliente_d = New Welvovik.TestoG()
        lblCodice = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label49 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Dim Label8 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblCodice
        '
        lblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice.Location = New System.Drawing.Point(140, 93)
        lblCodice.Name = "lblCodice"
        lblCodice.Size = New System.Drawing.Size(129, 20)
        lblCodice.TabIndex = 201
        lblCodice.Text = "Codice cliente"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(141, 214)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(128, 20)
        Label3.TabIndex = 205
        Label3.Text = "Apparecchi"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(141, 330)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(128, 20)
        Label5.TabIndex = 213
        Label5.Text = "Motivo"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(140, 449)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(128, 20)
        Label10.TabIndex = 223
        Label10.Text = "Note aggiuntive"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(140, 390)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(129, 20)
        Label11.TabIndex = 225
        Label11.Text = "Tecnico"
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(139, 9)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(128, 20)
        Label12.TabIndex = 232
        Label12.Text = "Data chiamata"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(382, 9)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(36, 20)
        Label13.TabIndex = 234
        Label13.Text = "Ora"
        '
        'Label49
        '
        Label49.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label49.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label49.Location = New System.Drawing.Point(139, 34)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(128, 20)
        Label49.TabIndex = 236
        Label49.Text = "Stato chiamata"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(141, 300)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(128, 20)
        Label1.TabIndex = 241
        Label1.Text = "Tipo intervento"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(141, 361)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(549, 20)
        Label2.TabIndex = 225
        Label2.Text = "Appuntamento"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(139, 419)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(128, 20)
        Label4.TabIndex = 243
        Label4.Text = "Data appuntamento"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(382, 419)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(61, 20)
        Label6.TabIndex = 245
        Label6.Text = "Ora inizio"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(504, 419)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(61, 20)
        Label7.TabIndex = 247
        Label7.Text = "Ora fine"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(334, 93)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 203
        Me.Button3.Text = "Anagrafica"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'BtnChiudi
        '
        Me.BtnChiudi.AutoSize = True
        Me.BtnChiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnChiudi.Image = CType(resources.GetObject("BtnChiudi.Image"), System.Drawing.Image)
        Me.BtnChiudi.Location = New System.Drawing.Point(12, 130)
        Me.BtnChiudi.Name = "BtnChiudi"
        Me.BtnChiudi.Size = New System.Drawing.Size(122, 90)
        Me.BtnChiudi.TabIndex = 229
        Me.BtnChiudi.UseVisualStyleBackColor = True
        '
        'btnEliminaCliente
        '
        Me.btnEliminaCliente.Location = New System.Drawing.Point(12, 59)
        Me.btnEliminaCliente.Name = "btnEliminaCliente"
        Me.btnEliminaCliente.Size = New System.Drawing.Size(122, 43)
        Me.btnEliminaCliente.TabIndex = 228
        Me.btnEliminaCliente.Text = "Elimina scheda"
        Me.btnEliminaCliente.UseVisualStyleBackColor = True
        '
        'Salvabutt
        '
        Me.Salvabutt.Location = New System.Drawing.Point(12, 9)
        Me.Salvabutt.Name = "Salvabutt"
        Me.Salvabutt.Size = New System.Drawing.Size(122, 47)
        Me.Salvabutt.TabIndex = 227
        Me.Salvabutt.Text = "Salva"
        Me.Salvabutt.UseVisualStyleBackColor = True
        '
        'statochiamata
        '
        Me.statochiamata.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.statochiamata.FormattingEnabled = True
        Me.statochiamata.Location = New System.Drawing.Point(273, 35)
        Me.statochiamata.Name = "statochiamata"
        Me.statochiamata.Size = New System.Drawing.Size(427, 21)
        Me.statochiamata.TabIndex = 235
        '
        'esterna
        '
        Me.esterna.AutoSize = True
        Me.esterna.Location = New System.Drawing.Point(273, 62)
        Me.esterna.Name = "esterna"
        Me.esterna.Size = New System.Drawing.Size(62, 17)
        Me.esterna.TabIndex = 237
        Me.esterna.Text = "Esterna"
        Me.esterna.UseVisualStyleBackColor = True
        '
        'inlaboratorio
        '
        Me.inlaboratorio.AutoSize = True
        Me.inlaboratorio.Location = New System.Drawing.Point(356, 62)
        Me.inlaboratorio.Name = "inlaboratorio"
        Me.inlaboratorio.Size = New System.Drawing.Size(87, 17)
        Me.inlaboratorio.TabIndex = 238
        Me.inlaboratorio.Text = "In laboratorio"
        Me.inlaboratorio.UseVisualStyleBackColor = True
        '
        'preventivo
        '
        Me.preventivo.AutoSize = True
        Me.preventivo.Location = New System.Drawing.Point(461, 62)
        Me.preventivo.Name = "preventivo"
        Me.preventivo.Size = New System.Drawing.Size(77, 17)
        Me.preventivo.TabIndex = 238
        Me.preventivo.Text = "Preventivo"
        Me.preventivo.UseVisualStyleBackColor = True
        '
        'urgente
        '
        Me.urgente.AutoSize = True
        Me.urgente.Location = New System.Drawing.Point(544, 62)
        Me.urgente.Name = "urgente"
        Me.urgente.Size = New System.Drawing.Size(64, 17)
        Me.urgente.TabIndex = 238
        Me.urgente.Text = "Urgente"
        Me.urgente.UseVisualStyleBackColor = True
        '
        'manutenzioneordinaria
        '
        Me.manutenzioneordinaria.AutoSize = True
        Me.manutenzioneordinaria.Location = New System.Drawing.Point(614, 62)
        Me.manutenzioneordinaria.Name = "manutenzioneordinaria"
        Me.manutenzioneordinaria.Size = New System.Drawing.Size(80, 17)
        Me.manutenzioneordinaria.TabIndex = 238
        Me.manutenzioneordinaria.Text = "Manut. ord."
        Me.manutenzioneordinaria.UseVisualStyleBackColor = True
        '
        'chiusa
        '
        Me.chiusa.AutoSize = True
        Me.chiusa.Location = New System.Drawing.Point(710, 62)
        Me.chiusa.Name = "chiusa"
        Me.chiusa.Size = New System.Drawing.Size(58, 17)
        Me.chiusa.TabIndex = 238
        Me.chiusa.Text = "Chiusa"
        Me.chiusa.UseVisualStyleBackColor = True
        '
        'idtipointervento
        '
        Me.idtipointervento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.idtipointervento.FormattingEnabled = True
        Me.idtipointervento.Location = New System.Drawing.Point(275, 301)
        Me.idtipointervento.Name = "idtipointervento"
        Me.idtipointervento.Size = New System.Drawing.Size(427, 21)
        Me.idtipointervento.TabIndex = 240
        '
        'apparecchi
        '
        Me.apparecchi.FormattingEnabled = True
        Me.apparecchi.Location = New System.Drawing.Point(274, 214)
        Me.apparecchi.Name = "apparecchi"
        Me.apparecchi.Size = New System.Drawing.Size(358, 79)
        Me.apparecchi.TabIndex = 248
        '
        'orafine
        '
        Me.orafine.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.orafine.Location = New System.Drawing.Point(571, 419)
        Me.orafine.Name = "orafine"
        Me.orafine.Size = New System.Drawing.Size(49, 20)
        Me.orafine.TabIndex = 246
        Me.orafine.Tipo = 0
        '
        'orainizio
        '
        Me.orainizio.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.orainizio.Location = New System.Drawing.Point(449, 419)
        Me.orainizio.Name = "orainizio"
        Me.orainizio.Size = New System.Drawing.Size(49, 20)
        Me.orainizio.TabIndex = 244
        Me.orainizio.Tipo = 0
        '
        'dataappuntamento
        '
        Me.dataappuntamento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dataappuntamento.Location = New System.Drawing.Point(273, 419)
        Me.dataappuntamento.Name = "dataappuntamento"
        Me.dataappuntamento.Size = New System.Drawing.Size(103, 20)
        Me.dataappuntamento.TabIndex = 242
        Me.dataappuntamento.Tipo = 1
        '
        'Orachiamata
        '
        Me.Orachiamata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Orachiamata.Location = New System.Drawing.Point(424, 9)
        Me.Orachiamata.Name = "Orachiamata"
        Me.Orachiamata.Size = New System.Drawing.Size(49, 20)
        Me.Orachiamata.TabIndex = 233
        Me.Orachiamata.Tipo = 0
        '
        'datachiamata
        '
        Me.datachiamata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.datachiamata.Location = New System.Drawing.Point(273, 9)
        Me.datachiamata.Name = "datachiamata"
        Me.datachiamata.Size = New System.Drawing.Size(103, 20)
        Me.datachiamata.TabIndex = 231
        Me.datachiamata.Tipo = 1
        '
        'id
        '
        Me.id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.id.Location = New System.Drawing.Point(584, 95)
        Me.id.Multiline = True
        Me.id.Name = "id"
        Me.id.Size = New System.Drawing.Size(45, 20)
        Me.id.TabIndex = 230
        Me.id.Tipo = 0
        '
        'idtecnico
        '
        Me.idtecnico.BackColor = System.Drawing.Color.White
        Me.idtecnico.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idtecnico.Location = New System.Drawing.Point(275, 390)
        Me.idtecnico.Name = "idtecnico"
        Me.idtecnico.Size = New System.Drawing.Size(53, 20)
        Me.idtecnico.TabIndex = 224
        Me.idtecnico.Tipo = 0
        '
        'tecnico_d
        '
        Me.tecnico_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tecnico_d.Location = New System.Drawing.Point(333, 390)
        Me.tecnico_d.Multiline = True
        Me.tecnico_d.Name = "tecnico_d"
        Me.tecnico_d.Size = New System.Drawing.Size(357, 20)
        Me.tecnico_d.TabIndex = 226
        Me.tecnico_d.Tipo = 0
        '
        'noteaggiuntive
        '
        Me.noteaggiuntive.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.noteaggiuntive.Location = New System.Drawing.Point(274, 449)
        Me.noteaggiuntive.MaxLength = 255
        Me.noteaggiuntive.Multiline = True
        Me.noteaggiuntive.Name = "noteaggiuntive"
        Me.noteaggiuntive.Size = New System.Drawing.Size(333, 80)
        Me.noteaggiuntive.TabIndex = 222
        Me.noteaggiuntive.Tipo = 0
        '
        'Motivo
        '
        Me.Motivo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Motivo.Location = New System.Drawing.Point(275, 330)
        Me.Motivo.Name = "Motivo"
        Me.Motivo.Size = New System.Drawing.Size(353, 20)
        Me.Motivo.TabIndex = 212
        Me.Motivo.Tipo = 0
        '
        'idcliente
        '
        Me.idcliente.BackColor = System.Drawing.Color.White
        Me.idcliente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idcliente.Location = New System.Drawing.Point(275, 93)
        Me.idcliente.Name = "idcliente"
        Me.idcliente.Size = New System.Drawing.Size(53, 20)
        Me.idcliente.TabIndex = 200
        Me.idcliente.Tipo = 0
        '
        'cliente_d
        '
        Me.cliente_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cliente_d.Location = New System.Drawing.Point(275, 119)
        Me.cliente_d.Multiline = True
        Me.cliente_d.Name = "cliente_d"
        Me.cliente_d.Size = New System.Drawing.Size(357, 80)
        Me.cliente_d.TabIndex = 202
        Me.cliente_d.TabStop = False
        Me.cliente_d.Tipo = 0
        '
        'Label8
        '
        Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label8.Location = New System.Drawing.Point(715, 22)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(213, 118)
        Label8.TabIndex = 268
        Label8.Text = "Scheda intervento"
        Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmchiamate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnChiudi
        Me.ClientSize = New System.Drawing.Size(940, 534)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.apparecchi)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.orafine)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.orainizio)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.dataappuntamento)
        Me.Controls.Add(Me.idtipointervento)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.chiusa)
        Me.Controls.Add(Me.manutenzioneordinaria)
        Me.Controls.Add(Me.urgente)
        Me.Controls.Add(Me.preventivo)
        Me.Controls.Add(Me.inlaboratorio)
        Me.Controls.Add(Me.esterna)
        Me.Controls.Add(Me.statochiamata)
        Me.Controls.Add(Label49)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Me.Orachiamata)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Me.datachiamata)
        Me.Controls.Add(Me.id)
        Me.Controls.Add(Me.BtnChiudi)
        Me.Controls.Add(Me.btnEliminaCliente)
        Me.Controls.Add(Me.Salvabutt)
        Me.Controls.Add(Me.idtecnico)
        Me.Controls.Add(Me.tecnico_d)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label11)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Me.noteaggiuntive)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.Motivo)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.idcliente)
        Me.Controls.Add(Me.cliente_d)
        Me.Controls.Add(lblCodice)
        Me.Name = "frmchiamate"
        Me.Text = "Scheda chiamata"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents idcliente As Welvovik.TestoG
    Friend WithEvents cliente_d As Welvovik.TestoG
    Friend WithEvents Motivo As Welvovik.TestoG
    Friend WithEvents noteaggiuntive As Welvovik.TestoG
    Friend WithEvents idtecnico As Welvovik.TestoG
    Friend WithEvents tecnico_d As Welvovik.TestoG
    Friend WithEvents BtnChiudi As System.Windows.Forms.Button
    Friend WithEvents btnEliminaCliente As System.Windows.Forms.Button
    Friend WithEvents Salvabutt As System.Windows.Forms.Button
    Friend WithEvents id As Welvovik.TestoG
    Friend WithEvents datachiamata As Welvovik.TestoG
    Friend WithEvents Orachiamata As Welvovik.TestoG
    Friend WithEvents statochiamata As System.Windows.Forms.ComboBox
    Friend WithEvents esterna As System.Windows.Forms.CheckBox
    Friend WithEvents inlaboratorio As System.Windows.Forms.CheckBox
    Friend WithEvents preventivo As System.Windows.Forms.CheckBox
    Friend WithEvents urgente As System.Windows.Forms.CheckBox
    Friend WithEvents manutenzioneordinaria As System.Windows.Forms.CheckBox
    Friend WithEvents chiusa As System.Windows.Forms.CheckBox
    Friend WithEvents idtipointervento As System.Windows.Forms.ComboBox
    Friend WithEvents dataappuntamento As Welvovik.TestoG
    Friend WithEvents orainizio As Welvovik.TestoG
    Friend WithEvents orafine As Welvovik.TestoG
    Friend WithEvents apparecchi As System.Windows.Forms.CheckedListBox
End Class
