<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmparametriMySql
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
        Me.server = New Welvovik.TestoG()
        Me.password = New Welvovik.TestoG()
        Me.nomedatabase = New Welvovik.TestoG()
        Me.nomeutente = New Welvovik.TestoG()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.driver = New Welvovik.TestoG()
        Dim Label17 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label1 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label3 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label18 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label2 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label17
        '
        Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label17.Location = New System.Drawing.Point(12, 89)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(89, 20)
        Label17.TabIndex = 89
        Label17.Text = "Nome database"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 60)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(89, 20)
        Label1.TabIndex = 87
        Label1.Text = "Server"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(12, 146)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(89, 20)
        Label3.TabIndex = 88
        Label3.Text = "Password"
        '
        'Label18
        '
        Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label18.Location = New System.Drawing.Point(12, 120)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(89, 20)
        Label18.TabIndex = 90
        Label18.Text = "Nome utente"
        '
        'server
        '
        Me.server.BackColor = System.Drawing.Color.White
        Me.server.Location = New System.Drawing.Point(107, 60)
        Me.server.Name = "server"
        Me.server.Size = New System.Drawing.Size(197, 20)
        Me.server.TabIndex = 1
        Me.server.Tipo = 0
        '
        'password
        '
        Me.password.Location = New System.Drawing.Point(107, 146)
        Me.password.Name = "password"
        Me.password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.password.Size = New System.Drawing.Size(197, 20)
        Me.password.TabIndex = 4
        Me.password.Tipo = 0
        '
        'nomedatabase
        '
        Me.nomedatabase.BackColor = System.Drawing.Color.White
        Me.nomedatabase.Location = New System.Drawing.Point(107, 89)
        Me.nomedatabase.Name = "nomedatabase"
        Me.nomedatabase.Size = New System.Drawing.Size(197, 20)
        Me.nomedatabase.TabIndex = 2
        Me.nomedatabase.Tipo = 0
        '
        'nomeutente
        '
        Me.nomeutente.BackColor = System.Drawing.Color.White
        Me.nomeutente.Location = New System.Drawing.Point(107, 118)
        Me.nomeutente.Name = "nomeutente"
        Me.nomeutente.Size = New System.Drawing.Size(197, 20)
        Me.nomeutente.TabIndex = 3
        Me.nomeutente.Tipo = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(107, 181)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(103, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Salva"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(12, 31)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(89, 20)
        Label2.TabIndex = 93
        Label2.Text = "Driver"
        '
        'driver
        '
        Me.driver.BackColor = System.Drawing.Color.White
        Me.driver.Location = New System.Drawing.Point(107, 31)
        Me.driver.Name = "driver"
        Me.driver.Size = New System.Drawing.Size(197, 20)
        Me.driver.TabIndex = 0
        Me.driver.Tipo = 0
        '
        'frmparametriMySql
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(324, 218)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.driver)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Label17)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.server)
        Me.Controls.Add(Me.password)
        Me.Controls.Add(Me.nomedatabase)
        Me.Controls.Add(Label18)
        Me.Controls.Add(Me.nomeutente)
        Me.Name = "frmparametriMySql"
        Me.Text = "frmparametriMySql"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents server As Welvovik.TestoG
    Friend WithEvents password As Welvovik.TestoG
    Friend WithEvents nomedatabase As Welvovik.TestoG
    Friend WithEvents nomeutente As Welvovik.TestoG
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents driver As Welvovik.TestoG
End Class
