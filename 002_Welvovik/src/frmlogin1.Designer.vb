<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmlogin1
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
        Me.password = New Welvovik.TestoG()
        Me.btn_conferma = New System.Windows.Forms.Button()
        Me.btn_annulla = New System.Windows.Forms.Button()
        LblPassword = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LblPassword
        '
        LblPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        LblPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        LblPassword.Location = New System.Drawing.Point(12, 12)
        LblPassword.Name = "LblPassword"
        LblPassword.Size = New System.Drawing.Size(150, 20)
        LblPassword.TabIndex = 10
        LblPassword.Text = "Password amministratore"
        '
        'password
        '
        Me.password.Location = New System.Drawing.Point(168, 12)
        Me.password.Name = "password"
        Me.password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.password.Size = New System.Drawing.Size(111, 20)
        Me.password.TabIndex = 0
        Me.password.Tipo = 0
        '
        'btn_conferma
        '
        Me.btn_conferma.Location = New System.Drawing.Point(296, 7)
        Me.btn_conferma.Name = "btn_conferma"
        Me.btn_conferma.Size = New System.Drawing.Size(133, 32)
        Me.btn_conferma.TabIndex = 1
        Me.btn_conferma.Text = "Conferma"
        Me.btn_conferma.UseVisualStyleBackColor = True
        '
        'btn_annulla
        '
        Me.btn_annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_annulla.Location = New System.Drawing.Point(296, 45)
        Me.btn_annulla.Name = "btn_annulla"
        Me.btn_annulla.Size = New System.Drawing.Size(133, 32)
        Me.btn_annulla.TabIndex = 2
        Me.btn_annulla.Text = "Annulla"
        Me.btn_annulla.UseVisualStyleBackColor = True
        '
        'frmlogin1
        '
        Me.AcceptButton = Me.btn_conferma
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelButton = Me.btn_annulla
        Me.ClientSize = New System.Drawing.Size(451, 89)
        Me.Controls.Add(Me.btn_annulla)
        Me.Controls.Add(Me.btn_conferma)
        Me.Controls.Add(Me.password)
        Me.Controls.Add(LblPassword)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmlogin1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Autenticazione"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents password As Welvovik.TestoG
    Friend WithEvents btn_conferma As System.Windows.Forms.Button
    Friend WithEvents btn_annulla As System.Windows.Forms.Button
End Class
