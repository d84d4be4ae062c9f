<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmpartitariopagam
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
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Me.id = New System.Windows.Forms.Label()
        Me.assegno = New System.Windows.Forms.CheckBox()
        Me.btn_salva = New System.Windows.Forms.Button()
        Me.Btn_chiudi = New System.Windows.Forms.Button()
        Me.data = New Welvovik.TestoG()
        Me.importo = New Welvovik.TestoG()
        Me.TipoPagamento = New Welvovik.TestoG()
        Me.datascadenza = New Welvovik.TestoG()
        Me.dataversamento = New Welvovik.TestoG()
        Me.banca = New Welvovik.TestoG()
        Me.note = New Welvovik.TestoG()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 37)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(129, 20)
        Label1.TabIndex = 201
        Label1.Text = "Data pagamento"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(12, 65)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(129, 20)
        Label2.TabIndex = 202
        Label2.Text = "Importo"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(12, 93)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(129, 20)
        Label3.TabIndex = 203
        Label3.Text = "Tipo pagamento"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(12, 121)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(129, 20)
        Label4.TabIndex = 204
        Label4.Text = "Data scadenza"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(12, 149)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(129, 20)
        Label5.TabIndex = 205
        Label5.Text = "Data versamento"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(12, 177)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(129, 20)
        Label6.TabIndex = 206
        Label6.Text = "Banca"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(12, 205)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(129, 20)
        Label7.TabIndex = 207
        Label7.Text = "Note"
        '
        'data
        '
        Me.data.Location = New System.Drawing.Point(147, 37)
        Me.data.Name = "data"
        Me.data.Size = New System.Drawing.Size(100, 20)
        Me.data.TabIndex = 1
        '
        'importo
        '
        Me.importo.Location = New System.Drawing.Point(147, 65)
        Me.importo.Name = "importo"
        Me.importo.Size = New System.Drawing.Size(100, 20)
        Me.importo.TabIndex = 2
        '
        'TipoPagamento
        '
        Me.TipoPagamento.Location = New System.Drawing.Point(147, 93)
        Me.TipoPagamento.Name = "TipoPagamento"
        Me.TipoPagamento.Size = New System.Drawing.Size(200, 20)
        Me.TipoPagamento.TabIndex = 3
        '
        'datascadenza
        '
        Me.datascadenza.Location = New System.Drawing.Point(147, 121)
        Me.datascadenza.Name = "datascadenza"
        Me.datascadenza.Size = New System.Drawing.Size(100, 20)
        Me.datascadenza.TabIndex = 4
        '
        'dataversamento
        '
        Me.dataversamento.Location = New System.Drawing.Point(147, 149)
        Me.dataversamento.Name = "dataversamento"
        Me.dataversamento.Size = New System.Drawing.Size(100, 20)
        Me.dataversamento.TabIndex = 5
        '
        'banca
        '
        Me.banca.Location = New System.Drawing.Point(147, 177)
        Me.banca.Name = "banca"
        Me.banca.Size = New System.Drawing.Size(250, 20)
        Me.banca.TabIndex = 6
        '
        'note
        '
        Me.note.Location = New System.Drawing.Point(147, 205)
        Me.note.Name = "note"
        Me.note.Size = New System.Drawing.Size(300, 20)
        Me.note.TabIndex = 7
        '
        'id
        '
        Me.id.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.id.Location = New System.Drawing.Point(147, 9)
        Me.id.Name = "id"
        Me.id.Size = New System.Drawing.Size(100, 20)
        Me.id.TabIndex = 220
        '
        'assegno
        '
        Me.assegno.AutoSize = True
        Me.assegno.Location = New System.Drawing.Point(147, 233)
        Me.assegno.Name = "assegno"
        Me.assegno.Size = New System.Drawing.Size(66, 17)
        Me.assegno.TabIndex = 8
        Me.assegno.Text = "Assegno"
        Me.assegno.UseVisualStyleBackColor = True
        '
        'btn_salva
        '
        Me.btn_salva.Location = New System.Drawing.Point(12, 263)
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(120, 30)
        Me.btn_salva.TabIndex = 9
        Me.btn_salva.Text = "Salva"
        Me.btn_salva.UseVisualStyleBackColor = True
        '
        'Btn_chiudi
        '
        Me.Btn_chiudi.Location = New System.Drawing.Point(327, 263)
        Me.Btn_chiudi.Name = "Btn_chiudi"
        Me.Btn_chiudi.Size = New System.Drawing.Size(120, 30)
        Me.Btn_chiudi.TabIndex = 10
        Me.Btn_chiudi.Text = "Chiudi"
        Me.Btn_chiudi.UseVisualStyleBackColor = True
        '
        'frmpartitariopagam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 305)
        Me.Controls.Add(Me.Btn_chiudi)
        Me.Controls.Add(Me.btn_salva)
        Me.Controls.Add(Me.assegno)
        Me.Controls.Add(Me.id)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.importo)
        Me.Controls.Add(Me.TipoPagamento)
        Me.Controls.Add(Me.datascadenza)
        Me.Controls.Add(Me.dataversamento)
        Me.Controls.Add(Me.banca)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Label7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmpartitariopagam"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scheda assegno"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents id As System.Windows.Forms.Label
    Friend WithEvents assegno As System.Windows.Forms.CheckBox
    Friend WithEvents btn_salva As System.Windows.Forms.Button
    Friend WithEvents Btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents data As Welvovik.TestoG
    Friend WithEvents importo As Welvovik.TestoG
    Friend WithEvents TipoPagamento As Welvovik.TestoG
    Friend WithEvents datascadenza As Welvovik.TestoG
    Friend WithEvents dataversamento As Welvovik.TestoG
    Friend WithEvents banca As Welvovik.TestoG
    Friend WithEvents note As Welvovik.TestoG
End Class
