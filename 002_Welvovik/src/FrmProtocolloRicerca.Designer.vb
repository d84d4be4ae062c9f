<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProtocolloRicerca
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
        Dim Label8 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.A = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.B = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.idanagrafica_desc = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Oggetto = New Welvovik.TestoG()
        Me.idanagrafica = New Welvovik.TestoG()
        Me.Alladata = New Welvovik.TestoG()
        Me.Filtronprot = New Welvovik.TestoG()
        Me.Dalladata = New Welvovik.TestoG()
        Me.Filtro = New Welvovik.TestoG()
        Me.uscita = New System.Windows.Forms.CheckBox()
        Me.Entrata = New System.Windows.Forms.CheckBox()
        Label8 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(131, 71)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(153, 20)
        Label8.TabIndex = 56
        Label8.Text = "Progressivo"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(131, 42)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(153, 20)
        Label7.TabIndex = 54
        Label7.Text = "Dalla data"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(131, 127)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(153, 20)
        Label6.TabIndex = 52
        Label6.Text = "Filtro note"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(131, 9)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(407, 20)
        Label5.TabIndex = 50
        Label5.Text = "Filtri"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(386, 44)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(59, 20)
        Label1.TabIndex = 64
        Label1.Text = "Alla data"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(674, 49)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(92, 20)
        Label2.TabIndex = 66
        Label2.Text = "id anagrafica"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(131, 100)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(153, 20)
        Label4.TabIndex = 88
        Label4.Text = "Oggetto"
        '
        'Griglia
        '
        Me.Griglia.AllowUserToAddRows = False
        Me.Griglia.AllowUserToDeleteRows = False
        Me.Griglia.AllowUserToOrderColumns = True
        Me.Griglia.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.GhostWhite
        Me.Griglia.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.Griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Griglia.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.A, Me.B})
        Me.Griglia.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Griglia.Location = New System.Drawing.Point(12, 178)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.RowHeadersVisible = False
        Me.Griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.Griglia.Size = New System.Drawing.Size(982, 238)
        Me.Griglia.TabIndex = 48
        '
        'A
        '
        Me.A.HeaderText = "A"
        Me.A.Name = "A"
        Me.A.ReadOnly = True
        '
        'B
        '
        Me.B.HeaderText = "B"
        Me.B.Name = "B"
        Me.B.ReadOnly = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 68)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(106, 34)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Stampa"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(12, 111)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(106, 34)
        Me.btn_chiudi.TabIndex = 8
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'idanagrafica_desc
        '
        Me.idanagrafica_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.idanagrafica_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idanagrafica_desc.Location = New System.Drawing.Point(674, 74)
        Me.idanagrafica_desc.Name = "idanagrafica_desc"
        Me.idanagrafica_desc.Size = New System.Drawing.Size(244, 71)
        Me.idanagrafica_desc.TabIndex = 67
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(106, 52)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "Nuova registrazione"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(540, 44)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(92, 45)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "Aggiorna"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Oggetto
        '
        Me.Oggetto.Location = New System.Drawing.Point(290, 101)
        Me.Oggetto.Name = "Oggetto"
        Me.Oggetto.Size = New System.Drawing.Size(342, 20)
        Me.Oggetto.TabIndex = 3
        Me.Oggetto.Tipo = 0
        '
        'idanagrafica
        '
        Me.idanagrafica.Location = New System.Drawing.Point(772, 49)
        Me.idanagrafica.Name = "idanagrafica"
        Me.idanagrafica.Size = New System.Drawing.Size(66, 20)
        Me.idanagrafica.TabIndex = 65
        Me.idanagrafica.Tipo = 0
        '
        'Alladata
        '
        Me.Alladata.Location = New System.Drawing.Point(451, 44)
        Me.Alladata.Name = "Alladata"
        Me.Alladata.Size = New System.Drawing.Size(83, 20)
        Me.Alladata.TabIndex = 1
        Me.Alladata.Tipo = 1
        '
        'Filtronprot
        '
        Me.Filtronprot.Location = New System.Drawing.Point(290, 69)
        Me.Filtronprot.Name = "Filtronprot"
        Me.Filtronprot.Size = New System.Drawing.Size(83, 20)
        Me.Filtronprot.TabIndex = 2
        Me.Filtronprot.Tipo = 0
        '
        'Dalladata
        '
        Me.Dalladata.Location = New System.Drawing.Point(290, 42)
        Me.Dalladata.Name = "Dalladata"
        Me.Dalladata.Size = New System.Drawing.Size(83, 20)
        Me.Dalladata.TabIndex = 0
        Me.Dalladata.Tipo = 1
        '
        'Filtro
        '
        Me.Filtro.Location = New System.Drawing.Point(290, 127)
        Me.Filtro.Name = "Filtro"
        Me.Filtro.Size = New System.Drawing.Size(342, 20)
        Me.Filtro.TabIndex = 4
        Me.Filtro.Tipo = 0
        '
        'uscita
        '
        Me.uscita.AutoSize = True
        Me.uscita.Checked = True
        Me.uscita.CheckState = System.Windows.Forms.CheckState.Checked
        Me.uscita.Location = New System.Drawing.Point(356, 155)
        Me.uscita.Name = "uscita"
        Me.uscita.Size = New System.Drawing.Size(56, 17)
        Me.uscita.TabIndex = 94
        Me.uscita.Text = "Uscita"
        Me.uscita.UseVisualStyleBackColor = True
        '
        'Entrata
        '
        Me.Entrata.AutoSize = True
        Me.Entrata.Checked = True
        Me.Entrata.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Entrata.Location = New System.Drawing.Point(290, 155)
        Me.Entrata.Name = "Entrata"
        Me.Entrata.Size = New System.Drawing.Size(60, 17)
        Me.Entrata.TabIndex = 93
        Me.Entrata.Text = "Entrata"
        Me.Entrata.UseVisualStyleBackColor = True
        '
        'frmProtocolloRicerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(997, 453)
        Me.Controls.Add(Me.uscita)
        Me.Controls.Add(Me.Entrata)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Oggetto)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.idanagrafica_desc)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.idanagrafica)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.Alladata)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.Filtronprot)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.Dalladata)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.Filtro)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.Griglia)
        Me.Name = "frmProtocolloRicerca"
        Me.Text = "Scheda protocollo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Filtronprot As TestoG
    Friend WithEvents Dalladata As TestoG
    Friend WithEvents Filtro As TestoG
    Friend WithEvents Griglia As DataGridView
    Friend WithEvents A As DataGridViewTextBoxColumn
    Friend WithEvents B As DataGridViewTextBoxColumn
    Friend WithEvents Button1 As Button
    Friend WithEvents btn_chiudi As Button
    Friend WithEvents Alladata As TestoG
    Friend WithEvents idanagrafica As TestoG
    Friend WithEvents idanagrafica_desc As Label
    Friend WithEvents Oggetto As TestoG
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents uscita As CheckBox
    Friend WithEvents Entrata As CheckBox
End Class
