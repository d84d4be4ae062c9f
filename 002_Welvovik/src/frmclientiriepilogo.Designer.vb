<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmclientiriepilogo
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
        Dim Label7 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Me.codicearticolo = New Welvovik.TestoG()
        Me.perimporti = New System.Windows.Forms.CheckBox()
        Me.btn_ingrigliascarico = New System.Windows.Forms.Button()
        Me.alladata = New Welvovik.TestoG()
        Me.dalladata = New Welvovik.TestoG()
        Me.Articolo = New Welvovik.TestoG()
        Me.btnchiudi = New System.Windows.Forms.Button()
        Me.btn_dadocumentiemessi = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Label8 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(141, 38)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(156, 20)
        Label8.TabIndex = 283
        Label8.Text = "Codice articolo (Iniziale)"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(141, 93)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(156, 20)
        Label7.TabIndex = 281
        Label7.Text = "Alla data"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(141, 70)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(156, 20)
        Label6.TabIndex = 280
        Label6.Text = "Dalla data"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(141, 15)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(156, 20)
        Label2.TabIndex = 279
        Label2.Text = "Descrizione articolo (Iniziale)"
        '
        'codicearticolo
        '
        Me.codicearticolo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codicearticolo.Location = New System.Drawing.Point(303, 38)
        Me.codicearticolo.Name = "codicearticolo"
        Me.codicearticolo.Size = New System.Drawing.Size(355, 20)
        Me.codicearticolo.TabIndex = 273
        Me.codicearticolo.Tipo = 0
        '
        'perimporti
        '
        Me.perimporti.AutoSize = True
        Me.perimporti.Location = New System.Drawing.Point(433, 70)
        Me.perimporti.Name = "perimporti"
        Me.perimporti.Size = New System.Drawing.Size(75, 17)
        Me.perimporti.TabIndex = 282
        Me.perimporti.Text = "Per importi"
        Me.perimporti.UseVisualStyleBackColor = True
        '
        'btn_ingrigliascarico
        '
        Me.btn_ingrigliascarico.Location = New System.Drawing.Point(12, 56)
        Me.btn_ingrigliascarico.Name = "btn_ingrigliascarico"
        Me.btn_ingrigliascarico.Size = New System.Drawing.Size(123, 34)
        Me.btn_ingrigliascarico.TabIndex = 277
        Me.btn_ingrigliascarico.Text = "Da movimenti di magazzino"
        Me.btn_ingrigliascarico.UseVisualStyleBackColor = True
        '
        'alladata
        '
        Me.alladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.alladata.Location = New System.Drawing.Point(303, 93)
        Me.alladata.Name = "alladata"
        Me.alladata.Size = New System.Drawing.Size(112, 20)
        Me.alladata.TabIndex = 275
        Me.alladata.Tipo = 1
        '
        'dalladata
        '
        Me.dalladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dalladata.Location = New System.Drawing.Point(303, 70)
        Me.dalladata.Name = "dalladata"
        Me.dalladata.Size = New System.Drawing.Size(112, 20)
        Me.dalladata.TabIndex = 274
        Me.dalladata.Tipo = 1
        '
        'Articolo
        '
        Me.Articolo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Articolo.Location = New System.Drawing.Point(303, 15)
        Me.Articolo.Name = "Articolo"
        Me.Articolo.Size = New System.Drawing.Size(355, 20)
        Me.Articolo.TabIndex = 272
        Me.Articolo.Tipo = 0
        '
        'btnchiudi
        '
        Me.btnchiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnchiudi.Location = New System.Drawing.Point(12, 187)
        Me.btnchiudi.Name = "btnchiudi"
        Me.btnchiudi.Size = New System.Drawing.Size(123, 34)
        Me.btnchiudi.TabIndex = 278
        Me.btnchiudi.Text = "Chiudi"
        Me.btnchiudi.UseVisualStyleBackColor = True
        '
        'btn_dadocumentiemessi
        '
        Me.btn_dadocumentiemessi.Location = New System.Drawing.Point(12, 12)
        Me.btn_dadocumentiemessi.Name = "btn_dadocumentiemessi"
        Me.btn_dadocumentiemessi.Size = New System.Drawing.Size(123, 34)
        Me.btn_dadocumentiemessi.TabIndex = 276
        Me.btn_dadocumentiemessi.Text = "Da documenti emessi"
        Me.btn_dadocumentiemessi.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(-1, 244)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(808, 18)
        Me.ProgressBar1.TabIndex = 284
        '
        'frmclientiriepilogo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnchiudi
        Me.ClientSize = New System.Drawing.Size(807, 262)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.codicearticolo)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.perimporti)
        Me.Controls.Add(Me.btn_ingrigliascarico)
        Me.Controls.Add(Me.alladata)
        Me.Controls.Add(Me.dalladata)
        Me.Controls.Add(Me.Articolo)
        Me.Controls.Add(Me.btnchiudi)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.btn_dadocumentiemessi)
        Me.Name = "frmclientiriepilogo"
        Me.Text = "frmclientiriepilogo"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents codicearticolo As Welvovik.TestoG
    Friend WithEvents perimporti As System.Windows.Forms.CheckBox
    Friend WithEvents btn_ingrigliascarico As System.Windows.Forms.Button
    Friend WithEvents alladata As Welvovik.TestoG
    Friend WithEvents dalladata As Welvovik.TestoG
    Friend WithEvents Articolo As Welvovik.TestoG
    Friend WithEvents btnchiudi As System.Windows.Forms.Button
    Friend WithEvents btn_dadocumentiemessi As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class
