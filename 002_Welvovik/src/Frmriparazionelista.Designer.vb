<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frmriparazionelista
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
        Dim lblCodice As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim Label4 As System.Windows.Forms.Label
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Codice = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Descrizione = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Costo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.riparati = New System.Windows.Forms.CheckBox()
        Me.ritirati = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.numero = New Welvovik.TestoG()
        Me.idcliente = New Welvovik.TestoG()
        Me.cliente_d = New Welvovik.TestoG()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.riferimento = New Welvovik.TestoG()
        Me.nonriparati = New System.Windows.Forms.CheckBox()
        Me.nonritirati = New System.Windows.Forms.CheckBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.barcode = New Welvovik.TestoG()
        Me.serialnumber = New Welvovik.TestoG()
        lblCodice = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblCodice
        '
        lblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice.Location = New System.Drawing.Point(137, 16)
        lblCodice.Name = "lblCodice"
        lblCodice.Size = New System.Drawing.Size(129, 20)
        lblCodice.TabIndex = 30
        lblCodice.Text = "Codice cliente"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(331, 16)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(129, 20)
        Label3.TabIndex = 104
        Label3.Text = "Num. documento"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(581, 16)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(79, 20)
        Label1.TabIndex = 107
        Label1.Text = "Stringa"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(581, 44)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(79, 20)
        Label2.TabIndex = 112
        Label2.Text = "Barcode"
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(3, 102)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(118, 35)
        Me.btn_chiudi.TabIndex = 96
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.AllowUserToOrderColumns = True
        Me.griglia.AllowUserToResizeRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.GhostWhite
        Me.griglia.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglia.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id, Me.Codice, Me.Descrizione, Me.Costo})
        Me.griglia.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.griglia.Location = New System.Drawing.Point(3, 143)
        Me.griglia.Name = "griglia"
        Me.griglia.RowHeadersVisible = False
        Me.griglia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.griglia.Size = New System.Drawing.Size(837, 247)
        Me.griglia.TabIndex = 99
        '
        'id
        '
        Me.id.HeaderText = "id"
        Me.id.Name = "id"
        '
        'Codice
        '
        Me.Codice.HeaderText = "Codice"
        Me.Codice.Name = "Codice"
        '
        'Descrizione
        '
        Me.Descrizione.HeaderText = "Descrizione"
        Me.Descrizione.Name = "Descrizione"
        Me.Descrizione.ReadOnly = True
        '
        'Costo
        '
        Me.Costo.HeaderText = "Costo"
        Me.Costo.Name = "Costo"
        Me.Costo.ReadOnly = True
        '
        'riparati
        '
        Me.riparati.AutoSize = True
        Me.riparati.Checked = True
        Me.riparati.CheckState = System.Windows.Forms.CheckState.Checked
        Me.riparati.Location = New System.Drawing.Point(127, 53)
        Me.riparati.Name = "riparati"
        Me.riparati.Size = New System.Drawing.Size(62, 17)
        Me.riparati.TabIndex = 100
        Me.riparati.Text = "Riparati"
        Me.riparati.UseVisualStyleBackColor = True
        '
        'ritirati
        '
        Me.ritirati.AutoSize = True
        Me.ritirati.Location = New System.Drawing.Point(127, 80)
        Me.ritirati.Name = "ritirati"
        Me.ritirati.Size = New System.Drawing.Size(55, 17)
        Me.ritirati.TabIndex = 101
        Me.ritirati.Text = "Ritirati"
        Me.ritirati.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 51)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(118, 45)
        Me.Button1.TabIndex = 102
        Me.Button1.Text = "Aggiorna"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'numero
        '
        Me.numero.BackColor = System.Drawing.Color.White
        Me.numero.Location = New System.Drawing.Point(466, 16)
        Me.numero.Name = "numero"
        Me.numero.Size = New System.Drawing.Size(100, 20)
        Me.numero.TabIndex = 103
        Me.numero.Tipo = 0
        '
        'idcliente
        '
        Me.idcliente.BackColor = System.Drawing.Color.White
        Me.idcliente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idcliente.Location = New System.Drawing.Point(272, 16)
        Me.idcliente.Name = "idcliente"
        Me.idcliente.Size = New System.Drawing.Size(53, 20)
        Me.idcliente.TabIndex = 29
        Me.idcliente.Tipo = 0
        '
        'cliente_d
        '
        Me.cliente_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cliente_d.Location = New System.Drawing.Point(272, 42)
        Me.cliente_d.Multiline = True
        Me.cliente_d.Name = "cliente_d"
        Me.cliente_d.Size = New System.Drawing.Size(303, 80)
        Me.cliente_d.TabIndex = 31
        Me.cliente_d.Tipo = 0
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(639, 106)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(118, 31)
        Me.Button2.TabIndex = 105
        Me.Button2.Text = "Elimina"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'riferimento
        '
        Me.riferimento.BackColor = System.Drawing.Color.White
        Me.riferimento.Location = New System.Drawing.Point(666, 16)
        Me.riferimento.Name = "riferimento"
        Me.riferimento.Size = New System.Drawing.Size(174, 20)
        Me.riferimento.TabIndex = 106
        Me.riferimento.Tipo = 0
        '
        'nonriparati
        '
        Me.nonriparati.AutoSize = True
        Me.nonriparati.Checked = True
        Me.nonriparati.CheckState = System.Windows.Forms.CheckState.Checked
        Me.nonriparati.Location = New System.Drawing.Point(195, 53)
        Me.nonriparati.Name = "nonriparati"
        Me.nonriparati.Size = New System.Drawing.Size(80, 17)
        Me.nonriparati.TabIndex = 108
        Me.nonriparati.Text = "Non riparati"
        Me.nonriparati.UseVisualStyleBackColor = True
        '
        'nonritirati
        '
        Me.nonritirati.AutoSize = True
        Me.nonritirati.Checked = True
        Me.nonritirati.CheckState = System.Windows.Forms.CheckState.Checked
        Me.nonritirati.Location = New System.Drawing.Point(195, 80)
        Me.nonritirati.Name = "nonritirati"
        Me.nonritirati.Size = New System.Drawing.Size(73, 17)
        Me.nonritirati.TabIndex = 109
        Me.nonritirati.Text = "Non ritirati"
        Me.nonritirati.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(3, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(118, 45)
        Me.Button3.TabIndex = 110
        Me.Button3.Text = "Nuova scheda"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'barcode
        '
        Me.barcode.BackColor = System.Drawing.Color.White
        Me.barcode.Location = New System.Drawing.Point(666, 44)
        Me.barcode.Name = "barcode"
        Me.barcode.Size = New System.Drawing.Size(174, 20)
        Me.barcode.TabIndex = 111
        Me.barcode.Tipo = 0
        '
        'serialnumber
        '
        Me.serialnumber.BackColor = System.Drawing.Color.White
        Me.serialnumber.Location = New System.Drawing.Point(668, 71)
        Me.serialnumber.Name = "serialnumber"
        Me.serialnumber.Size = New System.Drawing.Size(174, 20)
        Me.serialnumber.TabIndex = 113
        Me.serialnumber.Tipo = 0
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(583, 71)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(79, 20)
        Label4.TabIndex = 114
        Label4.Text = "Seriale"
        '
        'Frmriparazionelista
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(852, 435)
        Me.Controls.Add(Me.serialnumber)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.barcode)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.nonritirati)
        Me.Controls.Add(Me.nonriparati)
        Me.Controls.Add(Me.riferimento)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.numero)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ritirati)
        Me.Controls.Add(Me.riparati)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.idcliente)
        Me.Controls.Add(Me.cliente_d)
        Me.Controls.Add(lblCodice)
        Me.Name = "Frmriparazionelista"
        Me.Text = "FrmOrdine"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents idcliente As TestoG
    Friend WithEvents cliente_d As TestoG
    Friend WithEvents btn_chiudi As Button
    Friend WithEvents griglia As DataGridView
    Friend WithEvents id As DataGridViewTextBoxColumn
    Friend WithEvents Codice As DataGridViewTextBoxColumn
    Friend WithEvents Descrizione As DataGridViewTextBoxColumn
    Friend WithEvents Costo As DataGridViewTextBoxColumn
    Friend WithEvents riparati As CheckBox
    Friend WithEvents ritirati As CheckBox
    Friend WithEvents Button1 As Button
    Friend WithEvents numero As TestoG
    Friend WithEvents Button2 As Button
    Friend WithEvents riferimento As TestoG
    Friend WithEvents nonriparati As CheckBox
    Friend WithEvents nonritirati As CheckBox
    Friend WithEvents Button3 As Button
    Friend WithEvents barcode As TestoG
    Friend WithEvents serialnumber As TestoG
End Class
