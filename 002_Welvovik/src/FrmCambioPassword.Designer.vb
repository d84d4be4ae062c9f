<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCambioPassword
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
        Dim Label2 As System.Windows.Forms.Label
        Me.Aggiorna = New System.Windows.Forms.Button()
        Me.confermapassword = New Welvovik.TestoG()
        Me.Nuovapassword = New Welvovik.TestoG()
        Me.Vecchiapassword = New Welvovik.TestoG()
        Me.Button1 = New System.Windows.Forms.Button()
        LblPassword = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LblPassword
        '
        LblPassword.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        LblPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        LblPassword.Location = New System.Drawing.Point(12, 9)
        LblPassword.Name = "LblPassword"
        LblPassword.Size = New System.Drawing.Size(119, 20)
        LblPassword.TabIndex = 28
        LblPassword.Text = "Vecchi password"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 52)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(119, 20)
        Label1.TabIndex = 27
        Label1.Text = "Nuova password"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(12, 80)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(119, 20)
        Label2.TabIndex = 30
        Label2.Text = "Conferma password"
        '
        'Aggiorna
        '
        Me.Aggiorna.Location = New System.Drawing.Point(286, 7)
        Me.Aggiorna.Name = "Aggiorna"
        Me.Aggiorna.Size = New System.Drawing.Size(133, 32)
        Me.Aggiorna.TabIndex = 3
        Me.Aggiorna.Text = "Cambia"
        Me.Aggiorna.UseVisualStyleBackColor = True
        '
        'confermapassword
        '
        Me.confermapassword.Location = New System.Drawing.Point(137, 80)
        Me.confermapassword.Name = "confermapassword"
        Me.confermapassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.confermapassword.Size = New System.Drawing.Size(111, 20)
        Me.confermapassword.TabIndex = 2
        Me.confermapassword.Tipo = 0
        '
        'Nuovapassword
        '
        Me.Nuovapassword.Location = New System.Drawing.Point(137, 52)
        Me.Nuovapassword.Name = "Nuovapassword"
        Me.Nuovapassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Nuovapassword.Size = New System.Drawing.Size(111, 20)
        Me.Nuovapassword.TabIndex = 1
        Me.Nuovapassword.Tipo = 0
        '
        'Vecchiapassword
        '
        Me.Vecchiapassword.Location = New System.Drawing.Point(137, 7)
        Me.Vecchiapassword.Name = "Vecchiapassword"
        Me.Vecchiapassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Vecchiapassword.Size = New System.Drawing.Size(111, 20)
        Me.Vecchiapassword.TabIndex = 0
        Me.Vecchiapassword.Tipo = 0
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(286, 45)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(133, 32)
        Me.Button1.TabIndex = 31
        Me.Button1.Text = "Annulla"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'FrmCambioPassword
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(451, 119)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.confermapassword)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Nuovapassword)
        Me.Controls.Add(Me.Vecchiapassword)
        Me.Controls.Add(LblPassword)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.Aggiorna)
        Me.Name = "FrmCambioPassword"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cambio password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Nuovapassword As Welvovik.TestoG
    Friend WithEvents Vecchiapassword As Welvovik.TestoG
    Friend WithEvents Aggiorna As System.Windows.Forms.Button
    Friend WithEvents confermapassword As Welvovik.TestoG
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
