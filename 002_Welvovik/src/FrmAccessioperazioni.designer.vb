<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmaccessioperazioni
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
        Me.destinatario = New Welvovik.TestoG()
        Me.Tipooperazione = New Welvovik.TestoG()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.btn_verifica = New System.Windows.Forms.Button()
        Me.alladata = New Welvovik.TestoG()
        Me.dalladata = New Welvovik.TestoG()
        Me.Button1 = New System.Windows.Forms.Button()
        Dim Label3 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label2 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim LblPassword As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label1 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(156, 87)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(122, 20)
        Label3.TabIndex = 49
        Label3.Text = "Note"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(156, 64)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(122, 20)
        Label2.TabIndex = 47
        Label2.Text = "Tipo operazione"
        '
        'LblPassword
        '
        LblPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        LblPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        LblPassword.Location = New System.Drawing.Point(156, 12)
        LblPassword.Name = "LblPassword"
        LblPassword.Size = New System.Drawing.Size(122, 20)
        LblPassword.TabIndex = 42
        LblPassword.Text = "Dalla data"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(156, 38)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(122, 20)
        Label1.TabIndex = 41
        Label1.Text = "Alla data"
        '
        'destinatario
        '
        Me.destinatario.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.destinatario.Location = New System.Drawing.Point(284, 85)
        Me.destinatario.Name = "destinatario"
        Me.destinatario.Size = New System.Drawing.Size(372, 20)
        Me.destinatario.TabIndex = 48
        Me.destinatario.Tipo = 0
        '
        'Tipooperazione
        '
        Me.Tipooperazione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Tipooperazione.Location = New System.Drawing.Point(284, 62)
        Me.Tipooperazione.Name = "Tipooperazione"
        Me.Tipooperazione.Size = New System.Drawing.Size(372, 20)
        Me.Tipooperazione.TabIndex = 46
        Me.Tipooperazione.Tipo = 0
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 216)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(872, 23)
        Me.ProgressBar1.TabIndex = 45
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(12, 130)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(118, 34)
        Me.btn_chiudi.TabIndex = 44
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'btn_verifica
        '
        Me.btn_verifica.Location = New System.Drawing.Point(12, 12)
        Me.btn_verifica.Name = "btn_verifica"
        Me.btn_verifica.Size = New System.Drawing.Size(118, 34)
        Me.btn_verifica.TabIndex = 43
        Me.btn_verifica.Text = "Ok"
        Me.btn_verifica.UseVisualStyleBackColor = True
        '
        'alladata
        '
        Me.alladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.alladata.Location = New System.Drawing.Point(284, 36)
        Me.alladata.Name = "alladata"
        Me.alladata.Size = New System.Drawing.Size(88, 20)
        Me.alladata.TabIndex = 40
        Me.alladata.Tipo = 1
        '
        'dalladata
        '
        Me.dalladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dalladata.Location = New System.Drawing.Point(284, 10)
        Me.dalladata.Name = "dalladata"
        Me.dalladata.Size = New System.Drawing.Size(88, 20)
        Me.dalladata.TabIndex = 39
        Me.dalladata.Tipo = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 54)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(118, 34)
        Me.Button1.TabIndex = 50
        Me.Button1.Text = "Svuota registrazioni"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmaccessioperazioni
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(876, 240)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.destinatario)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.Tipooperazione)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_verifica)
        Me.Controls.Add(Me.alladata)
        Me.Controls.Add(Me.dalladata)
        Me.Controls.Add(LblPassword)
        Me.Controls.Add(Label1)
        Me.Name = "frmaccessioperazioni"
        Me.Text = "frmaccessioperazionia"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents destinatario As Welvovik.TestoG
    Friend WithEvents Tipooperazione As Welvovik.TestoG
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents btn_verifica As System.Windows.Forms.Button
    Friend WithEvents alladata As Welvovik.TestoG
    Friend WithEvents dalladata As Welvovik.TestoG
    Friend WithEvents Button1 As Button
End Class
