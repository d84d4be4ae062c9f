<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmfatturericevutemodifica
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
        Dim lblId As System.Windows.Forms.Label
        Dim lblNumdoc As System.Windows.Forms.Label
        Dim lblDatadoc As System.Windows.Forms.Label
        Me.Id = New Welvovik.TestoG()
        Me.numdoc = New Welvovik.TestoG()
        Me.datadoc = New Welvovik.TestoG()
        Me.btn_salva = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        lblId = New System.Windows.Forms.Label()
        lblNumdoc = New System.Windows.Forms.Label()
        lblDatadoc = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblId
        '
        lblId.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblId.Location = New System.Drawing.Point(12, 12)
        lblId.Name = "lblId"
        lblId.Size = New System.Drawing.Size(102, 20)
        lblId.Text = "Id"
        '
        'lblNumdoc
        '
        lblNumdoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblNumdoc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblNumdoc.Location = New System.Drawing.Point(12, 38)
        lblNumdoc.Name = "lblNumdoc"
        lblNumdoc.Size = New System.Drawing.Size(102, 20)
        lblNumdoc.Text = "Numero"
        '
        'lblDatadoc
        '
        lblDatadoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblDatadoc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblDatadoc.Location = New System.Drawing.Point(12, 64)
        lblDatadoc.Name = "lblDatadoc"
        lblDatadoc.Size = New System.Drawing.Size(102, 20)
        lblDatadoc.Text = "Data"
        '
        'Id
        '
        Me.Id.Location = New System.Drawing.Point(120, 12)
        Me.Id.Name = "Id"
        Me.Id.ReadOnly = True
        Me.Id.Size = New System.Drawing.Size(80, 20)
        Me.Id.TabIndex = 0
        Me.Id.Tipo = Welvovik.TestoG.TipoDati.Numerico
        '
        'numdoc
        '
        Me.numdoc.Location = New System.Drawing.Point(120, 38)
        Me.numdoc.Name = "numdoc"
        Me.numdoc.Size = New System.Drawing.Size(120, 20)
        Me.numdoc.TabIndex = 1
        '
        'datadoc
        '
        Me.datadoc.Location = New System.Drawing.Point(120, 64)
        Me.datadoc.Name = "datadoc"
        Me.datadoc.Size = New System.Drawing.Size(120, 20)
        Me.datadoc.TabIndex = 2
        Me.datadoc.Tipo = Welvovik.TestoG.TipoDati.Data
        '
        'btn_salva
        '
        Me.btn_salva.Location = New System.Drawing.Point(12, 100)
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(110, 30)
        Me.btn_salva.TabIndex = 3
        Me.btn_salva.Text = "Salva"
        Me.btn_salva.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(130, 100)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(110, 30)
        Me.btn_chiudi.TabIndex = 4
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'frmfatturericevutemodifica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(260, 142)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_salva)
        Me.Controls.Add(Me.datadoc)
        Me.Controls.Add(Me.numdoc)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(lblDatadoc)
        Me.Controls.Add(lblNumdoc)
        Me.Controls.Add(lblId)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmfatturericevutemodifica"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Modifica documento ricevuto"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Id As Welvovik.TestoG
    Friend WithEvents numdoc As Welvovik.TestoG
    Friend WithEvents datadoc As Welvovik.TestoG
    Friend WithEvents btn_salva As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
End Class
