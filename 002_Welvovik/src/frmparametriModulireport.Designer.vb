<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmparametriModulireport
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
        Me.btnsalva = New System.Windows.Forms.Button()
        Me.txt_trova = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_trova = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.textbox1 = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnsalva
        '
        Me.btnsalva.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnsalva.Location = New System.Drawing.Point(0, 1)
        Me.btnsalva.Name = "btnsalva"
        Me.btnsalva.Size = New System.Drawing.Size(133, 23)
        Me.btnsalva.TabIndex = 1
        Me.btnsalva.Text = "Salva e chiudi"
        Me.btnsalva.UseVisualStyleBackColor = True
        '
        'txt_trova
        '
        Me.txt_trova.Location = New System.Drawing.Point(212, 4)
        Me.txt_trova.Name = "txt_trova"
        Me.txt_trova.Size = New System.Drawing.Size(123, 20)
        Me.txt_trova.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(167, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Trova"
        '
        'btn_trova
        '
        Me.btn_trova.Location = New System.Drawing.Point(341, 4)
        Me.btn_trova.Name = "btn_trova"
        Me.btn_trova.Size = New System.Drawing.Size(75, 23)
        Me.btn_trova.TabIndex = 5
        Me.btn_trova.Text = "Trova"
        Me.btn_trova.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(422, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(37, 23)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = ">>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'textbox1
        '
        Me.textbox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.textbox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textbox1.Location = New System.Drawing.Point(0, 33)
        Me.textbox1.Multiline = True
        Me.textbox1.Name = "textbox1"
        Me.textbox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.textbox1.Size = New System.Drawing.Size(704, 311)
        Me.textbox1.TabIndex = 8
        '
        'frmparametriModulireport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(707, 356)
        Me.Controls.Add(Me.textbox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btn_trova)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_trova)
        Me.Controls.Add(Me.btnsalva)
        Me.Name = "frmparametriModulireport"
        Me.ShowInTaskbar = False
        Me.Text = "frmparametriModuli"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnsalva As Button
    Friend WithEvents txt_trova As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btn_trova As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents textbox1 As TextBox
End Class
