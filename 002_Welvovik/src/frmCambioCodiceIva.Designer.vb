<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCambioCodiceIva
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
        Dim Label3 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Me.Vecchiocodiceiva = New Welvovik.TestoG()
        Me.descrIva1 = New System.Windows.Forms.Label()
        Me.NuovoCodiceIva = New Welvovik.TestoG()
        Me.descrIva2 = New System.Windows.Forms.Label()
        Me.btn_conversione = New System.Windows.Forms.Button()
        Me.btn_prezzi = New System.Windows.Forms.Button()
        Me.Btn_chiudi = New System.Windows.Forms.Button()
        Me.aliquota2 = New System.Windows.Forms.Label()
        Me.aliquota1 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(12, 9)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(106, 20)
        Label3.TabIndex = 66
        Label3.Text = "Codice iva"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 40)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(106, 20)
        Label1.TabIndex = 69
        Label1.Text = "Codice iva"
        '
        'Vecchiocodiceiva
        '
        Me.Vecchiocodiceiva.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Vecchiocodiceiva.Location = New System.Drawing.Point(126, 9)
        Me.Vecchiocodiceiva.Name = "Vecchiocodiceiva"
        Me.Vecchiocodiceiva.Size = New System.Drawing.Size(45, 20)
        Me.Vecchiocodiceiva.TabIndex = 65
        Me.Vecchiocodiceiva.Tipo = 0
        '
        'descrIva1
        '
        Me.descrIva1.AllowDrop = True
        Me.descrIva1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.descrIva1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.descrIva1.Location = New System.Drawing.Point(177, 9)
        Me.descrIva1.Name = "descrIva1"
        Me.descrIva1.Size = New System.Drawing.Size(363, 20)
        Me.descrIva1.TabIndex = 67
        '
        'NuovoCodiceIva
        '
        Me.NuovoCodiceIva.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.NuovoCodiceIva.Location = New System.Drawing.Point(126, 40)
        Me.NuovoCodiceIva.Name = "NuovoCodiceIva"
        Me.NuovoCodiceIva.Size = New System.Drawing.Size(45, 20)
        Me.NuovoCodiceIva.TabIndex = 68
        Me.NuovoCodiceIva.Tipo = 0
        '
        'descrIva2
        '
        Me.descrIva2.AllowDrop = True
        Me.descrIva2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.descrIva2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.descrIva2.Location = New System.Drawing.Point(177, 40)
        Me.descrIva2.Name = "descrIva2"
        Me.descrIva2.Size = New System.Drawing.Size(363, 20)
        Me.descrIva2.TabIndex = 70
        '
        'btn_conversione
        '
        Me.btn_conversione.Enabled = False
        Me.btn_conversione.Location = New System.Drawing.Point(12, 87)
        Me.btn_conversione.Name = "btn_conversione"
        Me.btn_conversione.Size = New System.Drawing.Size(159, 40)
        Me.btn_conversione.TabIndex = 71
        Me.btn_conversione.Text = "Converti codici iva"
        Me.btn_conversione.UseVisualStyleBackColor = True
        '
        'btn_prezzi
        '
        Me.btn_prezzi.Enabled = False
        Me.btn_prezzi.Location = New System.Drawing.Point(191, 87)
        Me.btn_prezzi.Name = "btn_prezzi"
        Me.btn_prezzi.Size = New System.Drawing.Size(159, 40)
        Me.btn_prezzi.TabIndex = 72
        Me.btn_prezzi.Text = "Modiica prezzi vendita per cambio aliuota"
        Me.btn_prezzi.UseVisualStyleBackColor = True
        '
        'Btn_chiudi
        '
        Me.Btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_chiudi.Location = New System.Drawing.Point(518, 87)
        Me.Btn_chiudi.Name = "Btn_chiudi"
        Me.Btn_chiudi.Size = New System.Drawing.Size(159, 40)
        Me.Btn_chiudi.TabIndex = 73
        Me.Btn_chiudi.Text = "Chiudi"
        Me.Btn_chiudi.UseVisualStyleBackColor = True
        '
        'aliquota2
        '
        Me.aliquota2.AllowDrop = True
        Me.aliquota2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.aliquota2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.aliquota2.Location = New System.Drawing.Point(558, 40)
        Me.aliquota2.Name = "aliquota2"
        Me.aliquota2.Size = New System.Drawing.Size(51, 20)
        Me.aliquota2.TabIndex = 75
        '
        'aliquota1
        '
        Me.aliquota1.AllowDrop = True
        Me.aliquota1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.aliquota1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.aliquota1.Location = New System.Drawing.Point(558, 9)
        Me.aliquota1.Name = "aliquota1"
        Me.aliquota1.Size = New System.Drawing.Size(51, 20)
        Me.aliquota1.TabIndex = 74
        '
        'frmCambioCodiceIva
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_chiudi
        Me.ClientSize = New System.Drawing.Size(689, 143)
        Me.Controls.Add(Me.aliquota2)
        Me.Controls.Add(Me.aliquota1)
        Me.Controls.Add(Me.Btn_chiudi)
        Me.Controls.Add(Me.btn_prezzi)
        Me.Controls.Add(Me.btn_conversione)
        Me.Controls.Add(Me.NuovoCodiceIva)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.descrIva2)
        Me.Controls.Add(Me.Vecchiocodiceiva)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.descrIva1)
        Me.Name = "frmCambioCodiceIva"
        Me.Text = "CambioCodiceIva"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Vecchiocodiceiva As TestoG
    Friend WithEvents descrIva1 As System.Windows.Forms.Label
    Friend WithEvents NuovoCodiceIva As TestoG
    Friend WithEvents descrIva2 As System.Windows.Forms.Label
    Friend WithEvents btn_conversione As System.Windows.Forms.Button
    Friend WithEvents btn_prezzi As System.Windows.Forms.Button
    Friend WithEvents Btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents aliquota2 As System.Windows.Forms.Label
    Friend WithEvents aliquota1 As System.Windows.Forms.Label
End Class
