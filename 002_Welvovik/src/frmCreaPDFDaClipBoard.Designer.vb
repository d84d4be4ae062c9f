<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreaPDFDaClipBoard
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
        Me.nomefile = New System.Windows.Forms.TextBox()
        Me.btn_creapdf = New System.Windows.Forms.Button()
        Me.testo = New System.Windows.Forms.TextBox()
        Me.immagine = New System.Windows.Forms.PictureBox()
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
        Me.Label1.Size = New System.Drawing.Size(50, 13)
        Me.Label1.Text = "File PDF"
        Me.Label1.AutoSize = True
        '
        'nomefile
        '
        Me.nomefile.Location = New System.Drawing.Point(230, 12)
        Me.nomefile.Name = "nomefile"
        Me.nomefile.Size = New System.Drawing.Size(350, 20)
        '
        'btn_creapdf
        '
        Me.btn_creapdf.Location = New System.Drawing.Point(590, 10)
        Me.btn_creapdf.Name = "btn_creapdf"
        Me.btn_creapdf.Size = New System.Drawing.Size(98, 23)
        Me.btn_creapdf.Text = "Crea PDF"
        '
        'testo
        '
        Me.testo.Location = New System.Drawing.Point(12, 45)
        Me.testo.Name = "testo"
        Me.testo.Size = New System.Drawing.Size(330, 430)
        Me.testo.Multiline = True
        Me.testo.ScrollBars = System.Windows.Forms.ScrollBars.Both
        '
        'immagine
        '
        Me.immagine.Location = New System.Drawing.Point(358, 45)
        Me.immagine.Name = "immagine"
        Me.immagine.Size = New System.Drawing.Size(330, 430)
        Me.immagine.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.immagine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Location = New System.Drawing.Point(598, 485)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(90, 23)
        Me.btn_chiudi.Text = "Chiudi"
        '
        'frmCreaPDFDaClipBoard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 520)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.immagine)
        Me.Controls.Add(Me.testo)
        Me.Controls.Add(Me.btn_creapdf)
        Me.Controls.Add(Me.nomefile)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btn_incolla)
        Me.Name = "frmCreaPDFDaClipBoard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Crea PDF da appunti"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn_incolla As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nomefile As System.Windows.Forms.TextBox
    Friend WithEvents btn_creapdf As System.Windows.Forms.Button
    Friend WithEvents testo As System.Windows.Forms.TextBox
    Friend WithEvents immagine As System.Windows.Forms.PictureBox
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
End Class
