<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmcontassegnipart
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
        Dim Label5 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Btn_chiudi = New System.Windows.Forms.Button()
        Me.btn_salva = New System.Windows.Forms.Button()
        Me.idregistrazione = New Welvovik.TestoG()
        Me.banca = New Welvovik.TestoG()
        Me.dataversamento = New Welvovik.TestoG()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.alladata = New Welvovik.TestoG()
        Me.totale = New Welvovik.TestoG()
        Me.chk_tutti = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chk_clienti = New System.Windows.Forms.CheckBox()
        Me.chk_fornitori = New System.Windows.Forms.CheckBox()
        Label5 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(111, 10)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(125, 20)
        Label5.TabIndex = 261
        Label5.Text = "Data versamento"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(111, 35)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(125, 20)
        Label2.TabIndex = 275
        Label2.Text = "Banca"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(614, 9)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(125, 20)
        Label7.TabIndex = 307
        Label7.Text = "Id. registrazione"
        '
        'Label1
        '
        Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(5, 307)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(125, 20)
        Label1.TabIndex = 317
        Label1.Text = "Alla data"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Location = New System.Drawing.Point(3, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(102, 20)
        Me.Label10.TabIndex = 303
        '
        'Btn_chiudi
        '
        Me.Btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_chiudi.Location = New System.Drawing.Point(3, 81)
        Me.Btn_chiudi.Name = "Btn_chiudi"
        Me.Btn_chiudi.Size = New System.Drawing.Size(102, 30)
        Me.Btn_chiudi.TabIndex = 302
        Me.Btn_chiudi.Text = "Chiudi"
        Me.Btn_chiudi.UseVisualStyleBackColor = True
        '
        'btn_salva
        '
        Me.btn_salva.Location = New System.Drawing.Point(3, 4)
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(102, 51)
        Me.btn_salva.TabIndex = 300
        Me.btn_salva.Text = "Conferma versamento"
        Me.btn_salva.UseVisualStyleBackColor = True
        '
        'idregistrazione
        '
        Me.idregistrazione.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.idregistrazione.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.idregistrazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.idregistrazione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idregistrazione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idregistrazione.Enabled = False
        Me.idregistrazione.Location = New System.Drawing.Point(745, 9)
        Me.idregistrazione.Name = "idregistrazione"
        Me.idregistrazione.Size = New System.Drawing.Size(71, 20)
        Me.idregistrazione.TabIndex = 306
        Me.idregistrazione.Tipo = Welvovik.TestoG.TipoCampo.Testo
        '
        'banca
        '
        Me.banca.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.banca.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.banca.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.banca.Location = New System.Drawing.Point(242, 35)
        Me.banca.Name = "banca"
        Me.banca.Size = New System.Drawing.Size(337, 20)
        Me.banca.TabIndex = 274
        Me.banca.Tipo = Welvovik.TestoG.TipoCampo.Testo
        '
        'dataversamento
        '
        Me.dataversamento.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.dataversamento.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.dataversamento.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dataversamento.Location = New System.Drawing.Point(242, 10)
        Me.dataversamento.Name = "dataversamento"
        Me.dataversamento.Size = New System.Drawing.Size(93, 20)
        Me.dataversamento.TabIndex = 260
        Me.dataversamento.Tipo = Welvovik.TestoG.TipoCampo.Data
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.AllowUserToOrderColumns = True
        Me.griglia.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Lavender
        Me.griglia.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.griglia.DefaultCellStyle = DataGridViewCellStyle3
        Me.griglia.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.griglia.Location = New System.Drawing.Point(5, 128)
        Me.griglia.Name = "griglia"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.griglia.RowHeadersVisible = False
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.griglia.Size = New System.Drawing.Size(825, 166)
        Me.griglia.TabIndex = 315
        '
        'alladata
        '
        Me.alladata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.alladata.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.alladata.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.alladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.alladata.Location = New System.Drawing.Point(136, 307)
        Me.alladata.Name = "alladata"
        Me.alladata.Size = New System.Drawing.Size(93, 20)
        Me.alladata.TabIndex = 316
        Me.alladata.Tipo = Welvovik.TestoG.TipoCampo.Data
        '
        'totale
        '
        Me.totale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.totale.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.totale.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.totale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.totale.Enabled = False
        Me.totale.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.totale.ForeColor = System.Drawing.Color.Red
        Me.totale.Location = New System.Drawing.Point(111, 85)
        Me.totale.Name = "totale"
        Me.totale.Size = New System.Drawing.Size(125, 26)
        Me.totale.TabIndex = 318
        Me.totale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.totale.Tipo = Welvovik.TestoG.TipoCampo.Testo
        '
        'chk_tutti
        '
        Me.chk_tutti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chk_tutti.AutoSize = True
        Me.chk_tutti.Location = New System.Drawing.Point(254, 310)
        Me.chk_tutti.Name = "chk_tutti"
        Me.chk_tutti.Size = New System.Drawing.Size(170, 17)
        Me.chk_tutti.TabIndex = 319
        Me.chk_tutti.Text = "Visualizza versati e non versati"
        Me.chk_tutti.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(712, 99)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(118, 23)
        Me.Button1.TabIndex = 320
        Me.Button1.Text = "Scheda assegno"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'chk_clienti
        '
        Me.chk_clienti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chk_clienti.AutoSize = True
        Me.chk_clienti.Checked = True
        Me.chk_clienti.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_clienti.Location = New System.Drawing.Point(444, 310)
        Me.chk_clienti.Name = "chk_clienti"
        Me.chk_clienti.Size = New System.Drawing.Size(54, 17)
        Me.chk_clienti.TabIndex = 321
        Me.chk_clienti.Text = "Clienti"
        Me.chk_clienti.UseVisualStyleBackColor = True
        '
        'chk_fornitori
        '
        Me.chk_fornitori.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chk_fornitori.AutoSize = True
        Me.chk_fornitori.Checked = True
        Me.chk_fornitori.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_fornitori.Location = New System.Drawing.Point(516, 310)
        Me.chk_fornitori.Name = "chk_fornitori"
        Me.chk_fornitori.Size = New System.Drawing.Size(63, 17)
        Me.chk_fornitori.TabIndex = 322
        Me.chk_fornitori.Text = "Fornitori"
        Me.chk_fornitori.UseVisualStyleBackColor = True
        '
        'frmcontassegnipart
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_chiudi
        Me.ClientSize = New System.Drawing.Size(835, 345)
        Me.Controls.Add(Me.chk_fornitori)
        Me.Controls.Add(Me.chk_clienti)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chk_tutti)
        Me.Controls.Add(Me.totale)
        Me.Controls.Add(Me.alladata)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.idregistrazione)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Btn_chiudi)
        Me.Controls.Add(Me.btn_salva)
        Me.Controls.Add(Me.banca)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.dataversamento)
        Me.Controls.Add(Label5)
        Me.Name = "frmcontassegnipart"
        Me.Text = "frmcontassegni"
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dataversamento As Welvovik.TestoG
    Friend WithEvents banca As Welvovik.TestoG
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents btn_salva As System.Windows.Forms.Button
    Friend WithEvents idregistrazione As Welvovik.TestoG
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
    Friend WithEvents alladata As Welvovik.TestoG
    Friend WithEvents totale As Welvovik.TestoG
    Friend WithEvents chk_tutti As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chk_clienti As System.Windows.Forms.CheckBox
    Friend WithEvents chk_fornitori As System.Windows.Forms.CheckBox
End Class
