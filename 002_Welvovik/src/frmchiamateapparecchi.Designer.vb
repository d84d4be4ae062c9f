<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmchiamateapparecchi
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
        Dim lblCodice As Label
        Dim Label3 As Label
        Dim Label1 As Label
        Dim Label2 As Label
        Dim Label4 As Label
        Dim Label5 As Label
        Dim Label6 As Label
        Dim Label7 As Label
        Dim Label8 As Label
        Dim Label9 As Label
        Dim Label10 As Label
        Dim Label11 As Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmchiamateapparecchi))
        Me.Button3 = New System.Windows.Forms.Button()
        Me.idcliente = New Welvovik.TestoG()
        Me.cliente_d = New Welvovik.TestoG()
        Me.marca = New Welvovik.TestoG()
        Me.modello = New Welvovik.TestoG()
        Me.tipoapparecchio = New Welvovik.TestoG()
        Me.matricola = New Welvovik.TestoG()
        Me.note = New Welvovik.TestoG()
        Me.scadenzagaranzia = New Welvovik.TestoG()
        Me.dataacquisto = New Welvovik.TestoG()
        Me.datainstallazione = New Welvovik.TestoG()
        Me.scadenzacontratto = New Welvovik.TestoG()
        Me.noteaggiuntive = New Welvovik.TestoG()
        Me.idfornitore = New Welvovik.TestoG()
        Me.fornitore_d = New Welvovik.TestoG()
        Me.BtnChiudi = New System.Windows.Forms.Button()
        Me.btnEliminaCliente = New System.Windows.Forms.Button()
        Me.Salvabutt = New System.Windows.Forms.Button()
        Me.id = New Welvovik.TestoG()
        lblCodice = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblCodice
        '
        lblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice.Location = New System.Drawing.Point(149, 9)
        lblCodice.Name = "lblCodice"
        lblCodice.Size = New System.Drawing.Size(129, 20)
        lblCodice.TabIndex = 201
        lblCodice.Text = "Codice cliente"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(150, 130)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(128, 20)
        Label3.TabIndex = 205
        Label3.Text = "Marca"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(150, 159)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(128, 20)
        Label1.TabIndex = 207
        Label1.Text = "Modello"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(150, 191)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(128, 20)
        Label2.TabIndex = 209
        Label2.Text = "Tipo apparecchio"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(150, 220)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(128, 20)
        Label4.TabIndex = 211
        Label4.Text = "Matricola"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(150, 246)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(128, 20)
        Label5.TabIndex = 213
        Label5.Text = "Note"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(149, 323)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(128, 20)
        Label6.TabIndex = 215
        Label6.Text = "Scad. garanzia"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(401, 325)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(128, 20)
        Label7.TabIndex = 217
        Label7.Text = "Data acquisto"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(655, 327)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(128, 20)
        Label8.TabIndex = 219
        Label8.Text = "Data installazione"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(148, 354)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(128, 20)
        Label9.TabIndex = 221
        Label9.Text = "Scad. contratto"
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(149, 384)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(128, 20)
        Label10.TabIndex = 223
        Label10.Text = "Note aggiuntive"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(150, 269)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(129, 20)
        Label11.TabIndex = 225
        Label11.Text = "Codice fornitore"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(343, 9)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 203
        Me.Button3.Text = "Anagrafica"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'idcliente
        '
        Me.idcliente.BackColor = System.Drawing.Color.White
        Me.idcliente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idcliente.Location = New System.Drawing.Point(284, 9)
        Me.idcliente.Name = "idcliente"
        Me.idcliente.Size = New System.Drawing.Size(53, 20)
        Me.idcliente.TabIndex = 200
        Me.idcliente.Tipo = 0
        '
        'cliente_d
        '
        Me.cliente_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cliente_d.Location = New System.Drawing.Point(284, 35)
        Me.cliente_d.Multiline = True
        Me.cliente_d.Name = "cliente_d"
        Me.cliente_d.Size = New System.Drawing.Size(357, 80)
        Me.cliente_d.TabIndex = 202
        Me.cliente_d.TabStop = False
        Me.cliente_d.Tipo = 0
        '
        'marca
        '
        Me.marca.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.marca.Location = New System.Drawing.Point(284, 130)
        Me.marca.Name = "marca"
        Me.marca.Size = New System.Drawing.Size(333, 20)
        Me.marca.TabIndex = 204
        Me.marca.Tipo = 0
        '
        'modello
        '
        Me.modello.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.modello.Location = New System.Drawing.Point(284, 159)
        Me.modello.Name = "modello"
        Me.modello.Size = New System.Drawing.Size(333, 20)
        Me.modello.TabIndex = 206
        Me.modello.Tipo = 0
        '
        'tipoapparecchio
        '
        Me.tipoapparecchio.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tipoapparecchio.Location = New System.Drawing.Point(284, 191)
        Me.tipoapparecchio.Name = "tipoapparecchio"
        Me.tipoapparecchio.Size = New System.Drawing.Size(333, 20)
        Me.tipoapparecchio.TabIndex = 208
        Me.tipoapparecchio.Tipo = 0
        '
        'matricola
        '
        Me.matricola.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.matricola.Location = New System.Drawing.Point(284, 220)
        Me.matricola.Name = "matricola"
        Me.matricola.Size = New System.Drawing.Size(333, 20)
        Me.matricola.TabIndex = 210
        Me.matricola.Tipo = 0
        '
        'note
        '
        Me.note.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.note.Location = New System.Drawing.Point(284, 246)
        Me.note.Name = "note"
        Me.note.Size = New System.Drawing.Size(333, 20)
        Me.note.TabIndex = 212
        Me.note.Tipo = 0
        '
        'scadenzagaranzia
        '
        Me.scadenzagaranzia.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.scadenzagaranzia.Location = New System.Drawing.Point(283, 323)
        Me.scadenzagaranzia.Name = "scadenzagaranzia"
        Me.scadenzagaranzia.Size = New System.Drawing.Size(103, 20)
        Me.scadenzagaranzia.TabIndex = 214
        Me.scadenzagaranzia.Tipo = 1
        '
        'dataacquisto
        '
        Me.dataacquisto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dataacquisto.Location = New System.Drawing.Point(535, 325)
        Me.dataacquisto.Name = "dataacquisto"
        Me.dataacquisto.Size = New System.Drawing.Size(103, 20)
        Me.dataacquisto.TabIndex = 216
        Me.dataacquisto.Tipo = 1
        '
        'datainstallazione
        '
        Me.datainstallazione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.datainstallazione.Location = New System.Drawing.Point(789, 327)
        Me.datainstallazione.Name = "datainstallazione"
        Me.datainstallazione.Size = New System.Drawing.Size(103, 20)
        Me.datainstallazione.TabIndex = 218
        Me.datainstallazione.Tipo = 1
        '
        'scadenzacontratto
        '
        Me.scadenzacontratto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.scadenzacontratto.Location = New System.Drawing.Point(282, 354)
        Me.scadenzacontratto.Name = "scadenzacontratto"
        Me.scadenzacontratto.Size = New System.Drawing.Size(103, 20)
        Me.scadenzacontratto.TabIndex = 220
        Me.scadenzacontratto.Tipo = 1
        '
        'noteaggiuntive
        '
        Me.noteaggiuntive.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.noteaggiuntive.Location = New System.Drawing.Point(283, 384)
        Me.noteaggiuntive.MaxLength = 255
        Me.noteaggiuntive.Multiline = True
        Me.noteaggiuntive.Name = "noteaggiuntive"
        Me.noteaggiuntive.Size = New System.Drawing.Size(333, 80)
        Me.noteaggiuntive.TabIndex = 222
        Me.noteaggiuntive.Tipo = 0
        '
        'idfornitore
        '
        Me.idfornitore.BackColor = System.Drawing.Color.White
        Me.idfornitore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idfornitore.Location = New System.Drawing.Point(285, 269)
        Me.idfornitore.Name = "idfornitore"
        Me.idfornitore.Size = New System.Drawing.Size(53, 20)
        Me.idfornitore.TabIndex = 224
        Me.idfornitore.Tipo = 0
        '
        'fornitore_d
        '
        Me.fornitore_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.fornitore_d.Location = New System.Drawing.Point(343, 269)
        Me.fornitore_d.Multiline = True
        Me.fornitore_d.Name = "fornitore_d"
        Me.fornitore_d.Size = New System.Drawing.Size(357, 20)
        Me.fornitore_d.TabIndex = 226
        Me.fornitore_d.Tipo = 0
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
        'id
        '
        Me.id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.id.Location = New System.Drawing.Point(593, 11)
        Me.id.Multiline = True
        Me.id.Name = "id"
        Me.id.Size = New System.Drawing.Size(45, 20)
        Me.id.TabIndex = 230
        Me.id.Tipo = 0
        '
        'frmapparecchi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.BtnChiudi
        Me.ClientSize = New System.Drawing.Size(940, 496)
        Me.Controls.Add(Me.id)
        Me.Controls.Add(Me.BtnChiudi)
        Me.Controls.Add(Me.btnEliminaCliente)
        Me.Controls.Add(Me.Salvabutt)
        Me.Controls.Add(Me.idfornitore)
        Me.Controls.Add(Me.fornitore_d)
        Me.Controls.Add(Label11)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Me.noteaggiuntive)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Me.scadenzacontratto)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.datainstallazione)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.dataacquisto)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.scadenzagaranzia)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.matricola)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.tipoapparecchio)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.modello)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.marca)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.idcliente)
        Me.Controls.Add(Me.cliente_d)
        Me.Controls.Add(lblCodice)
        Me.Name = "frmapparecchi"
        Me.Text = "frmapparecchi"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button3 As Button
    Friend WithEvents idcliente As TestoG
    Friend WithEvents cliente_d As TestoG
    Friend WithEvents marca As TestoG
    Friend WithEvents modello As TestoG
    Friend WithEvents tipoapparecchio As TestoG
    Friend WithEvents matricola As TestoG
    Friend WithEvents note As TestoG
    Friend WithEvents scadenzagaranzia As TestoG
    Friend WithEvents dataacquisto As TestoG
    Friend WithEvents datainstallazione As TestoG
    Friend WithEvents scadenzacontratto As TestoG
    Friend WithEvents noteaggiuntive As TestoG
    Friend WithEvents idfornitore As TestoG
    Friend WithEvents fornitore_d As TestoG
    Friend WithEvents BtnChiudi As Button
    Friend WithEvents btnEliminaCliente As Button
    Friend WithEvents Salvabutt As Button
    Friend WithEvents id As TestoG
End Class
