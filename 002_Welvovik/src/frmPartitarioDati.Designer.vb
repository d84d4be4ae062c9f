<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPartitarioDati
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
        Dim Label5 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Me.btn_salva = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.cliente_d = New System.Windows.Forms.Label()
        Me.modpag = New System.Windows.Forms.Label()
        Me.iddocumento = New System.Windows.Forms.Label()
        Me.grigliascadenze = New System.Windows.Forms.DataGridView()
        Me.idcliente = New Welvovik.TestoG()
        Me.TipoAnagrafica = New Welvovik.TestoG()
        Me.data = New Welvovik.TestoG()
        Me.Nfattura = New Welvovik.TestoG()
        Me.tipodocUMENTO = New Welvovik.TestoG()
        Me.importodoc = New Welvovik.TestoG()
        Me.codpagamento = New Welvovik.TestoG()
        Me.note = New Welvovik.TestoG()
        Label5 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        CType(Me.grigliascadenze, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(117, 9)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(129, 20)
        Label5.TabIndex = 201
        Label5.Text = "Codice anagrafica"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(117, 37)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(129, 20)
        Label1.TabIndex = 202
        Label1.Text = "Tipo anagrafica"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(117, 65)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(129, 20)
        Label8.TabIndex = 203
        Label8.Text = "Data documento"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(117, 93)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(129, 20)
        Label3.TabIndex = 204
        Label3.Text = "Numero documento"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(117, 121)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(129, 20)
        Label4.TabIndex = 205
        Label4.Text = "Tipo documento"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(117, 149)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(129, 20)
        Label6.TabIndex = 206
        Label6.Text = "Importo documento"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(117, 177)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(129, 20)
        Label9.TabIndex = 207
        Label9.Text = "Mod. di pagamento"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(117, 205)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(129, 20)
        Label7.TabIndex = 208
        Label7.Text = "Note"
        '
        'idcliente
        '
        Me.idcliente.Location = New System.Drawing.Point(252, 9)
        Me.idcliente.Name = "idcliente"
        Me.idcliente.Size = New System.Drawing.Size(80, 20)
        Me.idcliente.TabIndex = 1
        '
        'TipoAnagrafica
        '
        Me.TipoAnagrafica.Location = New System.Drawing.Point(252, 37)
        Me.TipoAnagrafica.Name = "TipoAnagrafica"
        Me.TipoAnagrafica.Size = New System.Drawing.Size(40, 20)
        Me.TipoAnagrafica.TabIndex = 2
        '
        'data
        '
        Me.data.Location = New System.Drawing.Point(252, 65)
        Me.data.Name = "data"
        Me.data.Size = New System.Drawing.Size(100, 20)
        Me.data.TabIndex = 3
        '
        'Nfattura
        '
        Me.Nfattura.Location = New System.Drawing.Point(252, 93)
        Me.Nfattura.Name = "Nfattura"
        Me.Nfattura.Size = New System.Drawing.Size(100, 20)
        Me.Nfattura.TabIndex = 4
        '
        'tipodocUMENTO
        '
        Me.tipodocUMENTO.Location = New System.Drawing.Point(252, 121)
        Me.tipodocUMENTO.Name = "tipodocUMENTO"
        Me.tipodocUMENTO.Size = New System.Drawing.Size(200, 20)
        Me.tipodocUMENTO.TabIndex = 5
        '
        'importodoc
        '
        Me.importodoc.Location = New System.Drawing.Point(252, 149)
        Me.importodoc.Name = "importodoc"
        Me.importodoc.Size = New System.Drawing.Size(100, 20)
        Me.importodoc.TabIndex = 6
        '
        'codpagamento
        '
        Me.codpagamento.Location = New System.Drawing.Point(252, 177)
        Me.codpagamento.Name = "codpagamento"
        Me.codpagamento.Size = New System.Drawing.Size(60, 20)
        Me.codpagamento.TabIndex = 7
        '
        'note
        '
        Me.note.Location = New System.Drawing.Point(252, 205)
        Me.note.Name = "note"
        Me.note.Size = New System.Drawing.Size(400, 20)
        Me.note.TabIndex = 8
        '
        'cliente_d
        '
        Me.cliente_d.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cliente_d.Location = New System.Drawing.Point(338, 9)
        Me.cliente_d.Name = "cliente_d"
        Me.cliente_d.Size = New System.Drawing.Size(314, 20)
        Me.cliente_d.TabIndex = 220
        '
        'modpag
        '
        Me.modpag.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.modpag.Location = New System.Drawing.Point(318, 177)
        Me.modpag.Name = "modpag"
        Me.modpag.Size = New System.Drawing.Size(334, 20)
        Me.modpag.TabIndex = 220
        '
        'iddocumento
        '
        Me.iddocumento.Location = New System.Drawing.Point(12, 9)
        Me.iddocumento.Name = "iddocumento"
        Me.iddocumento.Size = New System.Drawing.Size(60, 20)
        Me.iddocumento.TabIndex = 221
        Me.iddocumento.Visible = False
        '
        'grigliascadenze
        '
        Me.grigliascadenze.AllowUserToAddRows = False
        Me.grigliascadenze.AllowUserToDeleteRows = False
        Me.grigliascadenze.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grigliascadenze.Location = New System.Drawing.Point(117, 233)
        Me.grigliascadenze.Name = "grigliascadenze"
        Me.grigliascadenze.RowHeadersVisible = False
        Me.grigliascadenze.Size = New System.Drawing.Size(535, 150)
        Me.grigliascadenze.TabIndex = 9
        '
        'btn_salva
        '
        Me.btn_salva.Location = New System.Drawing.Point(117, 393)
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(120, 30)
        Me.btn_salva.TabIndex = 10
        Me.btn_salva.Text = "Salva"
        Me.btn_salva.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Location = New System.Drawing.Point(532, 393)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(120, 30)
        Me.btn_chiudi.TabIndex = 11
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'frmPartitarioDati
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(670, 435)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_salva)
        Me.Controls.Add(Me.grigliascadenze)
        Me.Controls.Add(Me.iddocumento)
        Me.Controls.Add(Me.modpag)
        Me.Controls.Add(Me.cliente_d)
        Me.Controls.Add(Me.idcliente)
        Me.Controls.Add(Me.TipoAnagrafica)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.Nfattura)
        Me.Controls.Add(Me.tipodocUMENTO)
        Me.Controls.Add(Me.importodoc)
        Me.Controls.Add(Me.codpagamento)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Label7)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPartitarioDati"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nuova partita"
        CType(Me.grigliascadenze, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_salva As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents cliente_d As System.Windows.Forms.Label
    Friend WithEvents modpag As System.Windows.Forms.Label
    Friend WithEvents iddocumento As System.Windows.Forms.Label
    Friend WithEvents grigliascadenze As System.Windows.Forms.DataGridView
    Friend WithEvents idcliente As Welvovik.TestoG
    Friend WithEvents TipoAnagrafica As Welvovik.TestoG
    Friend WithEvents data As Welvovik.TestoG
    Friend WithEvents Nfattura As Welvovik.TestoG
    Friend WithEvents tipodocUMENTO As Welvovik.TestoG
    Friend WithEvents importodoc As Welvovik.TestoG
    Friend WithEvents codpagamento As Welvovik.TestoG
    Friend WithEvents note As Welvovik.TestoG
End Class
