<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmchiusuramagazzino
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
        Dim Label2 As System.Windows.Forms.Label
        Me.btnchiudi = New System.Windows.Forms.Button()
        Me.btn_chiusuraa = New System.Windows.Forms.Button()
        Me.annoriferimento = New Welvovik.TestoG()
        Me.TestoG1 = New Welvovik.TestoG()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Button1 = New System.Windows.Forms.Button()
        Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(12, 9)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(156, 20)
        Label2.TabIndex = 56
        Label2.Text = "Anno di chiusura"
        '
        'btnchiudi
        '
        Me.btnchiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnchiudi.Location = New System.Drawing.Point(12, 193)
        Me.btnchiudi.Name = "btnchiudi"
        Me.btnchiudi.Size = New System.Drawing.Size(123, 34)
        Me.btnchiudi.TabIndex = 13
        Me.btnchiudi.Text = "Chiudi"
        Me.btnchiudi.UseVisualStyleBackColor = True
        '
        'btn_chiusuraa
        '
        Me.btn_chiusuraa.Location = New System.Drawing.Point(12, 61)
        Me.btn_chiusuraa.Name = "btn_chiusuraa"
        Me.btn_chiusuraa.Size = New System.Drawing.Size(123, 34)
        Me.btn_chiusuraa.TabIndex = 12
        Me.btn_chiusuraa.Text = "Chiusura A"
        Me.btn_chiusuraa.UseVisualStyleBackColor = True
        '
        'annoriferimento
        '
        Me.annoriferimento.Location = New System.Drawing.Point(172, 9)
        Me.annoriferimento.Name = "annoriferimento"
        Me.annoriferimento.Size = New System.Drawing.Size(62, 20)
        Me.annoriferimento.TabIndex = 14
        Me.annoriferimento.Tipo = 0
        '
        'TestoG1
        '
        Me.TestoG1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TestoG1.Location = New System.Drawing.Point(156, 61)
        Me.TestoG1.Multiline = True
        Me.TestoG1.Name = "TestoG1"
        Me.TestoG1.ReadOnly = True
        Me.TestoG1.Size = New System.Drawing.Size(279, 78)
        Me.TestoG1.TabIndex = 58
        Me.TestoG1.Text = "Chiusura di magazzino" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Lo storico movimenti " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "vie" &
    "ne mantenuto in linea." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Calcolo della giacenza iniziale" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.TestoG1.Tipo = 0
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(-1, 242)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(449, 23)
        Me.ProgressBar1.TabIndex = 59
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 142)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 34)
        Me.Button1.TabIndex = 60
        Me.Button1.Text = "Elimina storico movimenti"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmchiusuramagazzino
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnchiudi
        Me.ClientSize = New System.Drawing.Size(447, 262)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.TestoG1)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.annoriferimento)
        Me.Controls.Add(Me.btnchiudi)
        Me.Controls.Add(Me.btn_chiusuraa)
        Me.Name = "frmchiusuramagazzino"
        Me.Text = "frmchiusuramagazzino"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnchiudi As System.Windows.Forms.Button
    Friend WithEvents btn_chiusuraa As System.Windows.Forms.Button
    Friend WithEvents annoriferimento As TestoG
    Friend WithEvents TestoG1 As TestoG
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Button1 As Button
End Class
