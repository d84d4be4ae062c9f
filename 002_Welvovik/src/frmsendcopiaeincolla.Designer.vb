<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmsendcopiaeincolla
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
        Me.btn_incolla = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.attesa = New System.Windows.Forms.NumericUpDown()
        Me.btn_invia = New System.Windows.Forms.Button()
        Me.testo = New System.Windows.Forms.TextBox()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btn_incolla
        '
        Me.btn_incolla.Location = New System.Drawing.Point(12, 10)
        Me.btn_incolla.Name = "btn_incolla"
        Me.btn_incolla.Size = New System.Drawing.Size(150, 23)
        Me.btn_incolla.Text = "Incolla dagli appunti"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(175, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 13)
        Me.Label1.Text = "Attesa prima dell'invio (secondi)"
        Me.Label1.AutoSize = True
        '
        'attesa
        '
        Me.attesa.Location = New System.Drawing.Point(350, 12)
        Me.attesa.Name = "attesa"
        Me.attesa.Size = New System.Drawing.Size(50, 20)
        Me.attesa.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'btn_invia
        '
        Me.btn_invia.Location = New System.Drawing.Point(410, 10)
        Me.btn_invia.Name = "btn_invia"
        Me.btn_invia.Size = New System.Drawing.Size(90, 23)
        Me.btn_invia.Text = "Invia"
        '
        'testo
        '
        Me.testo.Location = New System.Drawing.Point(12, 45)
        Me.testo.Name = "testo"
        Me.testo.Size = New System.Drawing.Size(576, 365)
        Me.testo.Multiline = True
        Me.testo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Location = New System.Drawing.Point(498, 418)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(90, 23)
        Me.btn_chiudi.Text = "Chiudi"
        '
        'frmsendcopiaeincolla
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 450)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.testo)
        Me.Controls.Add(Me.btn_invia)
        Me.Controls.Add(Me.attesa)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn_incolla)
        Me.Name = "frmsendcopiaeincolla"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Utility copia e incolla"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_incolla As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents attesa As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_invia As System.Windows.Forms.Button
    Friend WithEvents testo As System.Windows.Forms.TextBox
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
End Class
