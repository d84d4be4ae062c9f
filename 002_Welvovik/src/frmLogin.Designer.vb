<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
        Dim LblUtente As System.Windows.Forms.Label
        Dim LblPassword As System.Windows.Forms.Label
        Me.utente = New Welvovik.TestoG()
        Me.password = New Welvovik.TestoG()
        Me.btn_accedi = New System.Windows.Forms.Button()
        Me.btn_annulla = New System.Windows.Forms.Button()
        LblUtente = New System.Windows.Forms.Label()
        LblPassword = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LblUtente
        '
        LblUtente.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        LblUtente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        LblUtente.Location = New System.Drawing.Point(12, 12)
        LblUtente.Name = "LblUtente"
        LblUtente.Size = New System.Drawing.Size(119, 20)
        LblUtente.TabIndex = 10
        LblUtente.Text = "Utente"
        '
        'LblPassword
        '
        LblPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        LblPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        LblPassword.Location = New System.Drawing.Point(12, 45)
        LblPassword.Name = "LblPassword"
        LblPassword.Size = New System.Drawing.Size(119, 20)
        LblPassword.TabIndex = 11
        LblPassword.Text = "Password"
        '
        'utente
        '
        Me.utente.Location = New System.Drawing.Point(137, 12)
        Me.utente.Name = "utente"
        Me.utente.Size = New System.Drawing.Size(140, 20)
        Me.utente.TabIndex = 0
        Me.utente.Tipo = 0
        '
        'password
        '
        Me.password.Location = New System.Drawing.Point(137, 45)
        Me.password.Name = "password"
        Me.password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.password.Size = New System.Drawing.Size(140, 20)
        Me.password.TabIndex = 1
        Me.password.Tipo = 0
        '
        'btn_accedi
        '
        Me.btn_accedi.Location = New System.Drawing.Point(296, 7)
        Me.btn_accedi.Name = "btn_accedi"
        Me.btn_accedi.Size = New System.Drawing.Size(133, 32)
        Me.btn_accedi.TabIndex = 2
        Me.btn_accedi.Text = "Accedi"
        Me.btn_accedi.UseVisualStyleBackColor = True
        '
        'btn_annulla
        '
        Me.btn_annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_annulla.Location = New System.Drawing.Point(296, 45)
        Me.btn_annulla.Name = "btn_annulla"
        Me.btn_annulla.Size = New System.Drawing.Size(133, 32)
        Me.btn_annulla.TabIndex = 3
        Me.btn_annulla.Text = "Annulla"
        Me.btn_annulla.UseVisualStyleBackColor = True
        '
        'frmLogin
        '
        Me.AcceptButton = Me.btn_accedi
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelButton = Me.btn_annulla
        Me.ClientSize = New System.Drawing.Size(451, 89)
        Me.Controls.Add(Me.btn_annulla)
        Me.Controls.Add(Me.btn_accedi)
        Me.Controls.Add(Me.password)
        Me.Controls.Add(Me.utente)
        Me.Controls.Add(LblPassword)
        Me.Controls.Add(LblUtente)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Accesso"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents utente As Welvovik.TestoG
    Friend WithEvents password As Welvovik.TestoG
    Friend WithEvents btn_accedi As System.Windows.Forms.Button
    Friend WithEvents btn_annulla As System.Windows.Forms.Button
End Class
