<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmarticolorichiamalista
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.Bt_annulla = New System.Windows.Forms.Button()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.ReadOnly = True
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglia.Location = New System.Drawing.Point(12, 12)
        Me.griglia.Name = "griglia"
        Me.griglia.Size = New System.Drawing.Size(476, 300)
        Me.griglia.TabIndex = 0
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(500, 12)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(117, 50)
        Me.btn_ok.TabIndex = 1
        Me.btn_ok.Text = "Richiama"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'Bt_annulla
        '
        Me.Bt_annulla.Location = New System.Drawing.Point(500, 283)
        Me.Bt_annulla.Name = "Bt_annulla"
        Me.Bt_annulla.Size = New System.Drawing.Size(117, 29)
        Me.Bt_annulla.TabIndex = 2
        Me.Bt_annulla.Text = "Annulla"
        Me.Bt_annulla.UseVisualStyleBackColor = True
        '
        'frmarticolorichiamalista
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 325)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.Bt_annulla)
        Me.KeyPreview = True
        Me.Name = "frmarticolorichiamalista"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Richiama lista articoli da altro terminale"
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents Bt_annulla As System.Windows.Forms.Button
End Class
