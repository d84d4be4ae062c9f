<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContPiano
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
        Dim Label1 As System.Windows.Forms.Label
        Me.filtro = New Welvovik.TestoG()
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Btn_chiudi = New System.Windows.Forms.Button()
        Label1 = New System.Windows.Forms.Label()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 12)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(125, 20)
        Label1.TabIndex = 0
        Label1.Text = "Filtro"
        '
        'filtro
        '
        Me.filtro.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.filtro.Location = New System.Drawing.Point(143, 12)
        Me.filtro.Name = "filtro"
        Me.filtro.Size = New System.Drawing.Size(250, 20)
        Me.filtro.TabIndex = 1
        Me.filtro.Tipo = Welvovik.TestoG.TC.NORMALETXT
        '
        'Griglia
        '
        Me.Griglia.AllowUserToAddRows = True
        Me.Griglia.AllowUserToDeleteRows = False
        Me.Griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Griglia.Location = New System.Drawing.Point(12, 40)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.Size = New System.Drawing.Size(860, 500)
        Me.Griglia.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(878, 40)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(102, 30)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Stampa"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Btn_chiudi
        '
        Me.Btn_chiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_chiudi.Location = New System.Drawing.Point(878, 76)
        Me.Btn_chiudi.Name = "Btn_chiudi"
        Me.Btn_chiudi.Size = New System.Drawing.Size(102, 30)
        Me.Btn_chiudi.TabIndex = 4
        Me.Btn_chiudi.Text = "Chiudi"
        Me.Btn_chiudi.UseVisualStyleBackColor = True
        '
        'frmContPiano
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_chiudi
        Me.ClientSize = New System.Drawing.Size(992, 552)
        Me.Controls.Add(Me.Btn_chiudi)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Griglia)
        Me.Controls.Add(Me.filtro)
        Me.Controls.Add(Label1)
        Me.KeyPreview = True
        Me.Name = "frmContPiano"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Piano dei conti"
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents filtro As Welvovik.TestoG
    Friend WithEvents Griglia As System.Windows.Forms.DataGridView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Btn_chiudi As System.Windows.Forms.Button
End Class
