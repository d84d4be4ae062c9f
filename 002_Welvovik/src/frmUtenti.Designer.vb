<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtenti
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
        Dim Label4 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim lblCodice As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUtenti))
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btn_salva = New System.Windows.Forms.ToolStripButton()
        Me.btn_elimina = New System.Windows.Forms.ToolStripButton()
        Me.Btn_stampa = New System.Windows.Forms.ToolStripButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Ruolo = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.nomeagente = New Welvovik.TestoG()
        Me.CodAgente = New Welvovik.TestoG()
        Me.PasswordWeb = New Welvovik.TestoG()
        Me.email = New Welvovik.TestoG()
        Me.idcausaleacquisto = New Welvovik.TestoG()
        Me.idcausalevendita = New Welvovik.TestoG()
        Me.Magazzino = New Welvovik.TestoG()
        Me.codiceoperatore = New Welvovik.TestoG()
        Me.tipo = New Welvovik.TestoG()
        Me.Nomeutente = New Welvovik.TestoG()
        Me.Password = New Welvovik.TestoG()
        Me.Id = New Welvovik.TestoG()
        Me.codiceoperatore2 = New Welvovik.TestoG()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        lblCodice = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(3, 130)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(113, 20)
        Label3.TabIndex = 654
        Label3.Text = "Codice operatore"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(3, 151)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(113, 20)
        Label4.TabIndex = 660
        Label4.Text = "Magazzino"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(3, 84)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(113, 20)
        Label1.TabIndex = 18
        Label1.Text = "Password"
        '
        'lblCodice
        '
        lblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice.Location = New System.Drawing.Point(3, 35)
        lblCodice.Name = "lblCodice"
        lblCodice.Size = New System.Drawing.Size(113, 20)
        lblCodice.TabIndex = 17
        lblCodice.Text = "Id"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(3, 60)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(113, 20)
        Label5.TabIndex = 633
        Label5.Text = "Nome utente"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(3, 107)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(113, 20)
        Label2.TabIndex = 27
        Label2.Text = "Tipo (1/2)"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(3, 174)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(113, 20)
        Label6.TabIndex = 662
        Label6.Text = "Cod. causale scarico"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(3, 197)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(113, 20)
        Label7.TabIndex = 664
        Label7.Text = "Cod. causale carico"
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(3, 220)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(113, 20)
        Label8.TabIndex = 666
        Label8.Text = "Email"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(678, 246)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(113, 20)
        Label9.TabIndex = 668
        Label9.Text = "Password web"
        Label9.Visible = False
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(3, 244)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(113, 20)
        Label10.TabIndex = 671
        Label10.Text = "Ruolo"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(3, 268)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(113, 20)
        Label11.TabIndex = 675
        Label11.Text = "Cod. agente"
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
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Griglia.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.Griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Griglia.DefaultCellStyle = DataGridViewCellStyle5
        Me.Griglia.Location = New System.Drawing.Point(3, 344)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Griglia.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.Griglia.RowHeadersVisible = False
        Me.Griglia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Griglia.Size = New System.Drawing.Size(1045, 73)
        Me.Griglia.TabIndex = 23
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_salva, Me.btn_elimina, Me.Btn_stampa})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1053, 25)
        Me.ToolStrip1.TabIndex = 636
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btn_salva
        '
        Me.btn_salva.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn_salva.Image = CType(resources.GetObject("btn_salva.Image"), System.Drawing.Image)
        Me.btn_salva.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(61, 22)
        Me.btn_salva.Text = "Salva (F9)"
        '
        'btn_elimina
        '
        Me.btn_elimina.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn_elimina.Image = CType(resources.GetObject("btn_elimina.Image"), System.Drawing.Image)
        Me.btn_elimina.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_elimina.Name = "btn_elimina"
        Me.btn_elimina.Size = New System.Drawing.Size(50, 22)
        Me.btn_elimina.Text = "Elimina"
        '
        'Btn_stampa
        '
        Me.Btn_stampa.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Btn_stampa.Image = CType(resources.GetObject("Btn_stampa.Image"), System.Drawing.Image)
        Me.Btn_stampa.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Btn_stampa.Name = "Btn_stampa"
        Me.Btn_stampa.Size = New System.Drawing.Size(51, 22)
        Me.Btn_stampa.Text = "Stampa"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(501, 247)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(130, 28)
        Me.Button1.TabIndex = 657
        Me.Button1.Text = "Reset password"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Ruolo
        '
        Me.Ruolo.FormattingEnabled = True
        Me.Ruolo.Items.AddRange(New Object() {"", "Admin", "Operatore", "Agente"})
        Me.Ruolo.Location = New System.Drawing.Point(122, 244)
        Me.Ruolo.Name = "Ruolo"
        Me.Ruolo.Size = New System.Drawing.Size(129, 21)
        Me.Ruolo.TabIndex = 672
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(257, 244)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(216, 21)
        Me.Button2.TabIndex = 673
        Me.Button2.Text = "Reset password web (PW: 12345678)"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.ColumnWidth = 200
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(384, 33)
        Me.CheckedListBox1.MultiColumn = True
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(543, 199)
        Me.CheckedListBox1.TabIndex = 680
        '
        'nomeagente
        '
        Me.nomeagente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nomeagente.Location = New System.Drawing.Point(177, 268)
        Me.nomeagente.Name = "nomeagente"
        Me.nomeagente.ReadOnly = True
        Me.nomeagente.Size = New System.Drawing.Size(296, 20)
        Me.nomeagente.TabIndex = 676
        Me.nomeagente.Tipo = 0
        '
        'CodAgente
        '
        Me.CodAgente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CodAgente.Location = New System.Drawing.Point(122, 268)
        Me.CodAgente.Name = "CodAgente"
        Me.CodAgente.Size = New System.Drawing.Size(49, 20)
        Me.CodAgente.TabIndex = 674
        Me.CodAgente.Tipo = 0
        '
        'PasswordWeb
        '
        Me.PasswordWeb.Location = New System.Drawing.Point(797, 247)
        Me.PasswordWeb.Name = "PasswordWeb"
        Me.PasswordWeb.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordWeb.Size = New System.Drawing.Size(111, 20)
        Me.PasswordWeb.TabIndex = 667
        Me.PasswordWeb.Tipo = 0
        Me.PasswordWeb.Visible = False
        '
        'email
        '
        Me.email.Location = New System.Drawing.Point(122, 221)
        Me.email.Name = "email"
        Me.email.Size = New System.Drawing.Size(257, 20)
        Me.email.TabIndex = 665
        Me.email.Tipo = 0
        '
        'idcausaleacquisto
        '
        Me.idcausaleacquisto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idcausaleacquisto.Location = New System.Drawing.Point(122, 197)
        Me.idcausaleacquisto.Name = "idcausaleacquisto"
        Me.idcausaleacquisto.Size = New System.Drawing.Size(49, 20)
        Me.idcausaleacquisto.TabIndex = 663
        Me.idcausaleacquisto.Tipo = 0
        '
        'idcausalevendita
        '
        Me.idcausalevendita.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.idcausalevendita.Location = New System.Drawing.Point(122, 175)
        Me.idcausalevendita.Name = "idcausalevendita"
        Me.idcausalevendita.Size = New System.Drawing.Size(49, 20)
        Me.idcausalevendita.TabIndex = 661
        Me.idcausalevendita.Tipo = 0
        '
        'Magazzino
        '
        Me.Magazzino.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Magazzino.Location = New System.Drawing.Point(122, 151)
        Me.Magazzino.Name = "Magazzino"
        Me.Magazzino.Size = New System.Drawing.Size(49, 20)
        Me.Magazzino.TabIndex = 659
        Me.Magazzino.Tipo = 0
        '
        'codiceoperatore
        '
        Me.codiceoperatore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codiceoperatore.Location = New System.Drawing.Point(122, 130)
        Me.codiceoperatore.Name = "codiceoperatore"
        Me.codiceoperatore.Size = New System.Drawing.Size(49, 20)
        Me.codiceoperatore.TabIndex = 3
        Me.codiceoperatore.Tipo = 0
        '
        'tipo
        '
        Me.tipo.Location = New System.Drawing.Point(122, 107)
        Me.tipo.Name = "tipo"
        Me.tipo.Size = New System.Drawing.Size(49, 20)
        Me.tipo.TabIndex = 2
        Me.tipo.Tipo = 0
        '
        'Nomeutente
        '
        Me.Nomeutente.Location = New System.Drawing.Point(122, 61)
        Me.Nomeutente.Name = "Nomeutente"
        Me.Nomeutente.Size = New System.Drawing.Size(149, 20)
        Me.Nomeutente.TabIndex = 0
        Me.Nomeutente.Tipo = 0
        '
        'Password
        '
        Me.Password.Location = New System.Drawing.Point(122, 85)
        Me.Password.Name = "Password"
        Me.Password.Size = New System.Drawing.Size(149, 20)
        Me.Password.TabIndex = 1
        Me.Password.Tipo = 0
        Me.Password.Visible = False
        '
        'Id
        '
        Me.Id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Id.Location = New System.Drawing.Point(122, 35)
        Me.Id.Name = "Id"
        Me.Id.Size = New System.Drawing.Size(65, 20)
        Me.Id.TabIndex = 25
        Me.Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Id.Tipo = 0
        '
        'codiceoperatore2
        '
        Me.codiceoperatore2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codiceoperatore2.Location = New System.Drawing.Point(177, 130)
        Me.codiceoperatore2.Name = "codiceoperatore2"
        Me.codiceoperatore2.Size = New System.Drawing.Size(49, 20)
        Me.codiceoperatore2.TabIndex = 681
        Me.codiceoperatore2.Tipo = 0
        '
        'frmUtenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1053, 429)
        Me.Controls.Add(Me.codiceoperatore2)
        Me.Controls.Add(Me.CheckedListBox1)
        Me.Controls.Add(Me.nomeagente)
        Me.Controls.Add(Me.CodAgente)
        Me.Controls.Add(Label11)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Ruolo)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Me.PasswordWeb)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Me.email)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.idcausaleacquisto)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.idcausalevendita)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.Magazzino)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.codiceoperatore)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.tipo)
        Me.Controls.Add(Me.Nomeutente)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.Password)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(Me.Griglia)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblCodice)
        Me.KeyPreview = True
        Me.Name = "frmUtenti"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Archivio utenti"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Griglia As System.Windows.Forms.DataGridView
    Friend WithEvents Id As TestoG
    Friend WithEvents Password As TestoG
    Friend WithEvents Nomeutente As TestoG
    Friend WithEvents tipo As TestoG
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btn_salva As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_elimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents Btn_stampa As System.Windows.Forms.ToolStripButton
    Friend WithEvents codiceoperatore As TestoG
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Magazzino As TestoG
    Friend WithEvents idcausalevendita As TestoG
    Friend WithEvents idcausaleacquisto As TestoG
    Friend WithEvents email As TestoG
    Friend WithEvents PasswordWeb As TestoG
    Friend WithEvents Ruolo As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CodAgente As Welvovik.TestoG
    Friend WithEvents nomeagente As Welvovik.TestoG
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents codiceoperatore2 As TestoG
End Class
