<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTestECR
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.indirizzo = New System.Windows.Forms.TextBox()
        Me.btn_invia = New System.Windows.Forms.Button()
        Me.comandi = New System.Windows.Forms.TextBox()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.Text = "Registratore"
        Me.Label1.AutoSize = True
        '
        'indirizzo
        '
        Me.indirizzo.Location = New System.Drawing.Point(100, 12)
        Me.indirizzo.Name = "indirizzo"
        Me.indirizzo.Size = New System.Drawing.Size(300, 20)
        Me.indirizzo.ReadOnly = True
        '
        'btn_invia
        '
        Me.btn_invia.Location = New System.Drawing.Point(410, 10)
        Me.btn_invia.Name = "btn_invia"
        Me.btn_invia.Size = New System.Drawing.Size(170, 23)
        Me.btn_invia.Text = "Invia scontrino di prova"
        '
        'comandi
        '
        Me.comandi.Location = New System.Drawing.Point(12, 45)
        Me.comandi.Name = "comandi"
        Me.comandi.Size = New System.Drawing.Size(576, 330)
        Me.comandi.Multiline = True
        Me.comandi.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.comandi.ReadOnly = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Location = New System.Drawing.Point(498, 385)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(90, 23)
        Me.btn_chiudi.Text = "Chiudi"
        '
        'frmTestECR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 420)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.comandi)
        Me.Controls.Add(Me.btn_invia)
        Me.Controls.Add(Me.indirizzo)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmTestECR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Test Ecr XonXoff"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents indirizzo As System.Windows.Forms.TextBox
    Friend WithEvents btn_invia As System.Windows.Forms.Button
    Friend WithEvents comandi As System.Windows.Forms.TextBox
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
End Class
