<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmProtez1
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
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Me.ragionesociale = New Welvovik.TestoG()
        Me.partitaiva = New Welvovik.TestoG()
        Me.codiceattivazione = New Welvovik.TestoG()
        Me.btn_attiva = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 12)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(119, 20)
        Label1.TabIndex = 10
        Label1.Text = "Ragione sociale"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(12, 40)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(119, 20)
        Label2.TabIndex = 11
        Label2.Text = "Partita IVA"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(12, 68)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(119, 20)
        Label3.TabIndex = 12
        Label3.Text = "Codice attivazione"
        '
        'ragionesociale
        '
        Me.ragionesociale.Location = New System.Drawing.Point(137, 12)
        Me.ragionesociale.Name = "ragionesociale"
        Me.ragionesociale.ReadOnly = True
        Me.ragionesociale.Size = New System.Drawing.Size(250, 20)
        Me.ragionesociale.TabIndex = 3
        Me.ragionesociale.TabStop = False
        Me.ragionesociale.Tipo = 0
        '
        'partitaiva
        '
        Me.partitaiva.Location = New System.Drawing.Point(137, 40)
        Me.partitaiva.Name = "partitaiva"
        Me.partitaiva.ReadOnly = True
        Me.partitaiva.Size = New System.Drawing.Size(140, 20)
        Me.partitaiva.TabIndex = 4
        Me.partitaiva.TabStop = False
        Me.partitaiva.Tipo = 0
        '
        'codiceattivazione
        '
        Me.codiceattivazione.Location = New System.Drawing.Point(137, 68)
        Me.codiceattivazione.Name = "codiceattivazione"
        Me.codiceattivazione.Size = New System.Drawing.Size(140, 20)
        Me.codiceattivazione.TabIndex = 0
        Me.codiceattivazione.Tipo = 0
        '
        'btn_attiva
        '
        Me.btn_attiva.Location = New System.Drawing.Point(400, 7)
        Me.btn_attiva.Name = "btn_attiva"
        Me.btn_attiva.Size = New System.Drawing.Size(133, 32)
        Me.btn_attiva.TabIndex = 1
        Me.btn_attiva.Text = "Attiva"
        Me.btn_attiva.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(400, 45)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(133, 32)
        Me.btn_chiudi.TabIndex = 2
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'FrmProtez1
        '
        Me.AcceptButton = Me.btn_attiva
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(545, 100)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_attiva)
        Me.Controls.Add(Me.codiceattivazione)
        Me.Controls.Add(Me.partitaiva)
        Me.Controls.Add(Me.ragionesociale)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmProtez1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Attivazione software"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ragionesociale As Welvovik.TestoG
    Friend WithEvents partitaiva As Welvovik.TestoG
    Friend WithEvents codiceattivazione As Welvovik.TestoG
    Friend WithEvents btn_attiva As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
End Class
