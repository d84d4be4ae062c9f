<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcontcausali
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
        Dim Label6 As System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Btn_chiudi = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.btn_salva = New System.Windows.Forms.Button()
        Me.idcausale = New Welvovik.TestoG()
        Me.descrizione = New Welvovik.TestoG()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.registro = New Welvovik.TestoG()
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.Btn_pianodeiconti = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.grigliadett = New System.Windows.Forms.DataGridView()
        Me.Contabilitaanalitica = New System.Windows.Forms.CheckBox()
        Label1 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grigliadett, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(111, 9)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(125, 20)
        Label1.TabIndex = 273
        Label1.Text = "Codice"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(650, 9)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(97, 20)
        Label6.TabIndex = 332
        Label6.Text = "Registro (A/V)"
        Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Location = New System.Drawing.Point(3, 207)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(102, 20)
        Me.Label10.TabIndex = 303
        '
        'Btn_chiudi
        '
        Me.Btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_chiudi.Location = New System.Drawing.Point(3, 230)
        Me.Btn_chiudi.Name = "Btn_chiudi"
        Me.Btn_chiudi.Size = New System.Drawing.Size(102, 30)
        Me.Btn_chiudi.TabIndex = 13
        Me.Btn_chiudi.Text = "Chiudi"
        Me.Btn_chiudi.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(3, 166)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(102, 38)
        Me.Button3.TabIndex = 12
        Me.Button3.Text = "Elimina"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'btn_salva
        '
        Me.btn_salva.Location = New System.Drawing.Point(3, 4)
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(102, 51)
        Me.btn_salva.TabIndex = 9
        Me.btn_salva.Text = "Salva"
        Me.btn_salva.UseVisualStyleBackColor = True
        '
        'idcausale
        '
        Me.idcausale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idcausale.Location = New System.Drawing.Point(242, 9)
        Me.idcausale.Name = "idcausale"
        Me.idcausale.Size = New System.Drawing.Size(59, 20)
        Me.idcausale.TabIndex = 0
        Me.idcausale.Tipo = 0
        '
        'descrizione
        '
        Me.descrizione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.descrizione.Location = New System.Drawing.Point(307, 9)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.Size = New System.Drawing.Size(337, 20)
        Me.descrizione.TabIndex = 1
        Me.descrizione.Tipo = 0
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(111, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(715, 10)
        Me.Label4.TabIndex = 316
        '
        'registro
        '
        Me.registro.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.registro.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.registro.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.registro.Location = New System.Drawing.Point(753, 8)
        Me.registro.Name = "registro"
        Me.registro.Size = New System.Drawing.Size(41, 20)
        Me.registro.TabIndex = 2
        Me.registro.Tipo = 0
        '
        'Griglia
        '
        Me.Griglia.AllowUserToAddRows = False
        Me.Griglia.AllowUserToDeleteRows = False
        Me.Griglia.AllowUserToOrderColumns = True
        Me.Griglia.AllowUserToResizeRows = False
        Me.Griglia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Griglia.Location = New System.Drawing.Point(3, 266)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.RowHeadersVisible = False
        Me.Griglia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Griglia.Size = New System.Drawing.Size(823, 43)
        Me.Griglia.TabIndex = 333
        '
        'Btn_pianodeiconti
        '
        Me.Btn_pianodeiconti.Location = New System.Drawing.Point(3, 61)
        Me.Btn_pianodeiconti.Name = "Btn_pianodeiconti"
        Me.Btn_pianodeiconti.Size = New System.Drawing.Size(102, 51)
        Me.Btn_pianodeiconti.TabIndex = 10
        Me.Btn_pianodeiconti.Text = "Piano dei conti"
        Me.Btn_pianodeiconti.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 114)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(102, 51)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "Stampa"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'grigliadett
        '
        Me.grigliadett.AllowUserToDeleteRows = False
        Me.grigliadett.AllowUserToOrderColumns = True
        Me.grigliadett.AllowUserToResizeRows = False
        Me.grigliadett.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grigliadett.Location = New System.Drawing.Point(111, 74)
        Me.grigliadett.Name = "grigliadett"
        Me.grigliadett.RowHeadersVisible = False
        Me.grigliadett.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grigliadett.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grigliadett.Size = New System.Drawing.Size(581, 186)
        Me.grigliadett.TabIndex = 354
        '
        'Contabilitaanalitica
        '
        Me.Contabilitaanalitica.AutoSize = True
        Me.Contabilitaanalitica.Location = New System.Drawing.Point(242, 35)
        Me.Contabilitaanalitica.Name = "Contabilitaanalitica"
        Me.Contabilitaanalitica.Size = New System.Drawing.Size(117, 17)
        Me.Contabilitaanalitica.TabIndex = 640
        Me.Contabilitaanalitica.Text = "Contabilità analitica"
        Me.Contabilitaanalitica.UseVisualStyleBackColor = True
        '
        'frmcontcausali
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_chiudi
        Me.ClientSize = New System.Drawing.Size(835, 345)
        Me.Controls.Add(Me.Contabilitaanalitica)
        Me.Controls.Add(Me.grigliadett)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Btn_pianodeiconti)
        Me.Controls.Add(Me.Griglia)
        Me.Controls.Add(Me.registro)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Btn_chiudi)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.btn_salva)
        Me.Controls.Add(Me.idcausale)
        Me.Controls.Add(Label1)
        Me.Name = "frmcontcausali"
        Me.Text = "Causali"
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grigliadett, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents idcausale As Welvovik.TestoG
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents btn_salva As System.Windows.Forms.Button
    Friend WithEvents descrizione As Welvovik.TestoG
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents registro As Welvovik.TestoG
    Friend WithEvents Griglia As System.Windows.Forms.DataGridView
    Friend WithEvents Btn_pianodeiconti As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents grigliadett As System.Windows.Forms.DataGridView
    Friend WithEvents Contabilitaanalitica As System.Windows.Forms.CheckBox
End Class
