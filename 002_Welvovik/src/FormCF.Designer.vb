<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormCF
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdVerificaCF As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GeneraCF As System.Windows.Forms.Button
    Friend WithEvents cmdEsci As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdVerificaCF = New System.Windows.Forms.Button()
        Me.GeneraCF = New System.Windows.Forms.Button()
        Me.cmdEsci = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'cmdVerificaCF
        '
        Me.cmdVerificaCF.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVerificaCF.ForeColor = System.Drawing.Color.MediumBlue
        Me.cmdVerificaCF.Location = New System.Drawing.Point(120, 64)
        Me.cmdVerificaCF.Name = "cmdVerificaCF"
        Me.cmdVerificaCF.Size = New System.Drawing.Size(224, 64)
        Me.cmdVerificaCF.TabIndex = 15
        Me.cmdVerificaCF.Text = "Verifica Codice Fiscale"
        '
        'GeneraCF
        '
        Me.GeneraCF.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GeneraCF.ForeColor = System.Drawing.Color.MediumBlue
        Me.GeneraCF.Location = New System.Drawing.Point(120, 144)
        Me.GeneraCF.Name = "GeneraCF"
        Me.GeneraCF.Size = New System.Drawing.Size(224, 64)
        Me.GeneraCF.TabIndex = 16
        Me.GeneraCF.Text = "Genera Codice Fiscale"
        '
        'cmdEsci
        '
        Me.cmdEsci.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEsci.ForeColor = System.Drawing.Color.MediumBlue
        Me.cmdEsci.Location = New System.Drawing.Point(120, 224)
        Me.cmdEsci.Name = "cmdEsci"
        Me.cmdEsci.Size = New System.Drawing.Size(224, 64)
        Me.cmdEsci.TabIndex = 17
        Me.cmdEsci.Text = "Esci"
        '
        'FormCF
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.ClientSize = New System.Drawing.Size(472, 374)
        Me.Controls.Add(Me.cmdEsci)
        Me.Controls.Add(Me.GeneraCF)
        Me.Controls.Add(Me.cmdVerificaCF)
        Me.Name = "FormCF"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Generazione/Verifica codice fiscale"
        Me.ResumeLayout(False)

    End Sub

End Class
