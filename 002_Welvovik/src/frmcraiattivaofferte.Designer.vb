<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcraiattivaofferte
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
        Me.btn_stampa = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.grigliaarticoli = New System.Windows.Forms.DataGridView()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grigliaarticoli, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_stampa
        '
        Me.btn_stampa.Location = New System.Drawing.Point(3, 4)
        Me.btn_stampa.Name = "btn_stampa"
        Me.btn_stampa.Size = New System.Drawing.Size(106, 30)
        Me.btn_stampa.TabIndex = 60
        Me.btn_stampa.Text = "Attiva promozione"
        Me.btn_stampa.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(3, 128)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(106, 30)
        Me.btn_chiudi.TabIndex = 61
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 40)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(106, 45)
        Me.Button1.TabIndex = 62
        Me.Button1.Text = "Disattiva promozione"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglia.Location = New System.Drawing.Point(115, 4)
        Me.griglia.Name = "griglia"
        Me.griglia.RowHeadersVisible = False
        Me.griglia.Size = New System.Drawing.Size(235, 278)
        Me.griglia.TabIndex = 65
        '
        'grigliaarticoli
        '
        Me.grigliaarticoli.AllowUserToAddRows = False
        Me.grigliaarticoli.AllowUserToDeleteRows = False
        Me.grigliaarticoli.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grigliaarticoli.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grigliaarticoli.Location = New System.Drawing.Point(356, 4)
        Me.grigliaarticoli.Name = "grigliaarticoli"
        Me.grigliaarticoli.RowHeadersVisible = False
        Me.grigliaarticoli.Size = New System.Drawing.Size(523, 278)
        Me.grigliaarticoli.TabIndex = 66
        '
        'frmcraiattivaofferte
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(891, 294)
        Me.Controls.Add(Me.grigliaarticoli)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_stampa)
        Me.Name = "frmcraiattivaofferte"
        Me.Text = "Attiva/Disattiva promozioni"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grigliaarticoli, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_stampa As Button
    Friend WithEvents btn_chiudi As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents griglia As DataGridView
    Friend WithEvents grigliaarticoli As DataGridView
End Class
