<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQueryDatabase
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
    'Non apportare modifiche al Codice nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.nomedatabase = New Welvovik.TestoG()
        Me.btp_apri = New System.Windows.Forms.Button()
        Me.query = New Welvovik.TestoG()
        Me.btn_esegui = New System.Windows.Forms.Button()
        Dim Label24 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Label24 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label24
        '
        Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label24.Location = New System.Drawing.Point(12, 9)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(118, 20)
        Label24.TabIndex = 277
        Label24.Text = "Database"
        '
        'nomedatabase
        '
        Me.nomedatabase.BackColor = System.Drawing.Color.White
        Me.nomedatabase.Location = New System.Drawing.Point(136, 9)
        Me.nomedatabase.Name = "nomedatabase"
        Me.nomedatabase.Size = New System.Drawing.Size(366, 20)
        Me.nomedatabase.TabIndex = 276
        Me.nomedatabase.Tipo = 0
        '
        'btp_apri
        '
        Me.btp_apri.Location = New System.Drawing.Point(508, 9)
        Me.btp_apri.Name = "btp_apri"
        Me.btp_apri.Size = New System.Drawing.Size(33, 23)
        Me.btp_apri.TabIndex = 278
        Me.btp_apri.Text = "..."
        Me.btp_apri.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 39)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(118, 20)
        Label1.TabIndex = 280
        Label1.Text = "Query"
        '
        'query
        '
        Me.query.BackColor = System.Drawing.Color.White
        Me.query.Location = New System.Drawing.Point(136, 39)
        Me.query.Multiline = True
        Me.query.Name = "query"
        Me.query.Size = New System.Drawing.Size(366, 108)
        Me.query.TabIndex = 279
        Me.query.Tipo = 0
        '
        'btn_esegui
        '
        Me.btn_esegui.Location = New System.Drawing.Point(413, 153)
        Me.btn_esegui.Name = "btn_esegui"
        Me.btn_esegui.Size = New System.Drawing.Size(89, 31)
        Me.btn_esegui.TabIndex = 281
        Me.btn_esegui.Text = "Esegui"
        Me.btn_esegui.UseVisualStyleBackColor = True
        '
        'frmQueryDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(576, 262)
        Me.Controls.Add(Me.btn_esegui)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.query)
        Me.Controls.Add(Me.btp_apri)
        Me.Controls.Add(Label24)
        Me.Controls.Add(Me.nomedatabase)
        Me.Name = "frmQueryDatabase"
        Me.Text = "frmQueryDatabase"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents nomedatabase As Welvovik.TestoG
    Friend WithEvents btp_apri As System.Windows.Forms.Button
    Friend WithEvents query As Welvovik.TestoG
    Friend WithEvents btn_esegui As Button
End Class
