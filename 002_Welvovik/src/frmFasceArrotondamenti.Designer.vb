<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFasceArrotondamenti
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btn_salva = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.griglia = New System.Windows.Forms.DataGridView()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_salva
        '
        Me.btn_salva.Location = New System.Drawing.Point(3, 3)
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(104, 31)
        Me.btn_salva.TabIndex = 1
        Me.btn_salva.Text = "Salva"
        Me.btn_salva.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(113, 3)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(104, 31)
        Me.btn_chiudi.TabIndex = 2
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = True
        Me.griglia.AllowUserToDeleteRows = True
        Me.griglia.AllowUserToResizeRows = False
        Me.griglia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.griglia.Location = New System.Drawing.Point(3, 40)
        Me.griglia.Name = "griglia"
        Me.griglia.Size = New System.Drawing.Size(500, 560)
        Me.griglia.TabIndex = 3
        '
        'frmFasceArrotondamenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(506, 603)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_salva)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFasceArrotondamenti"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fasce arrotondamenti prezzi"
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_salva As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
End Class
