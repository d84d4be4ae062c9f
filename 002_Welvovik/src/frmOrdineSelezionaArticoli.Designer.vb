<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrdineSelezionaArticoli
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
        Dim Label19 As System.Windows.Forms.Label
        Dim Label16 As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim label33 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle999 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.griglia = New Welvovik.DoubleBufferedDataGridView()
        Me.categoria = New Welvovik.TestoG()
        Me.categoria_desc = New System.Windows.Forms.Label()
        Me.codfornitore = New Welvovik.TestoG()
        Me.ragioneCli = New System.Windows.Forms.Label()
        Me.descrizione = New Welvovik.TestoG()
        Me.codice = New Welvovik.TestoG()
        Me.codicebarre = New Welvovik.TestoG()
        Me.chk_sottoscorta = New System.Windows.Forms.CheckBox()
        Me.selezionatutti = New System.Windows.Forms.CheckBox()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.chk_articolidelfornitore = New System.Windows.Forms.CheckBox()
        Me.chkgiacenzazero = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkquantitaindicata = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.grigliaOrdine = New Welvovik.DoubleBufferedDataGridView()
        Me.RiempimentoRapido = New System.Windows.Forms.CheckBox()
        Label19 = New System.Windows.Forms.Label()
        Label16 = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        label33 = New System.Windows.Forms.Label()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grigliaOrdine, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label19
        '
        Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label19.Location = New System.Drawing.Point(12, 33)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(106, 20)
        Label19.TabIndex = 223
        Label19.Text = "Categoria"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(12, 9)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(106, 20)
        Label16.TabIndex = 221
        Label16.Text = "Cod. anagrafica"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 82)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(106, 20)
        Label1.TabIndex = 226
        Label1.Text = "Descrizione"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(12, 59)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(106, 20)
        Label2.TabIndex = 228
        Label2.Text = "Codice"
        '
        'label33
        '
        label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        label33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        label33.Location = New System.Drawing.Point(232, 60)
        label33.Name = "label33"
        label33.Size = New System.Drawing.Size(106, 20)
        label33.TabIndex = 230
        label33.Text = "Codice a barre"
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToResizeRows = False
        DataGridViewCellStyle999.BackColor = System.Drawing.Color.LightCyan
        Me.griglia.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle999
        Me.griglia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglia.Location = New System.Drawing.Point(12, 132)
        Me.griglia.Name = "griglia"
        Me.griglia.RowHeadersVisible = False
        Me.griglia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.griglia.Size = New System.Drawing.Size(995, 111)
        Me.griglia.TabIndex = 6
        '
        'categoria
        '
        Me.categoria.BackColor = System.Drawing.Color.White
        Me.categoria.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.categoria.Location = New System.Drawing.Point(126, 34)
        Me.categoria.MaxLength = 1000
        Me.categoria.Name = "categoria"
        Me.categoria.Size = New System.Drawing.Size(100, 20)
        Me.categoria.TabIndex = 220
        Me.categoria.Tipo = Welvovik.TestoG.TipoDato.Libero
        '
        'categoria_desc
        '
        Me.categoria_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.categoria_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.categoria_desc.Location = New System.Drawing.Point(232, 33)
        Me.categoria_desc.Name = "categoria_desc"
        Me.categoria_desc.Size = New System.Drawing.Size(303, 20)
        Me.categoria_desc.TabIndex = 224
        Me.categoria_desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'codfornitore
        '
        Me.codfornitore.BackColor = System.Drawing.Color.White
        Me.codfornitore.Location = New System.Drawing.Point(126, 10)
        Me.codfornitore.Name = "codfornitore"
        Me.codfornitore.Size = New System.Drawing.Size(100, 20)
        Me.codfornitore.TabIndex = 219
        Me.codfornitore.Tipo = Welvovik.TestoG.TipoDato.Libero
        '
        'ragioneCli
        '
        Me.ragioneCli.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ragioneCli.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ragioneCli.Location = New System.Drawing.Point(232, 9)
        Me.ragioneCli.Name = "ragioneCli"
        Me.ragioneCli.Size = New System.Drawing.Size(303, 20)
        Me.ragioneCli.TabIndex = 222
        Me.ragioneCli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'descrizione
        '
        Me.descrizione.BackColor = System.Drawing.Color.White
        Me.descrizione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.descrizione.Location = New System.Drawing.Point(126, 83)
        Me.descrizione.MaxLength = 20000
        Me.descrizione.Name = "descrizione"
        Me.descrizione.Size = New System.Drawing.Size(409, 20)
        Me.descrizione.TabIndex = 225
        Me.descrizione.Tipo = Welvovik.TestoG.TipoDato.Libero
        '
        'codice
        '
        Me.codice.BackColor = System.Drawing.Color.White
        Me.codice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codice.Location = New System.Drawing.Point(126, 60)
        Me.codice.MaxLength = 32767
        Me.codice.Name = "codice"
        Me.codice.Size = New System.Drawing.Size(100, 20)
        Me.codice.TabIndex = 227
        Me.codice.Tipo = Welvovik.TestoG.TipoDato.Libero
        '
        'codicebarre
        '
        Me.codicebarre.BackColor = System.Drawing.Color.White
        Me.codicebarre.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codicebarre.Location = New System.Drawing.Point(346, 61)
        Me.codicebarre.MaxLength = 32767
        Me.codicebarre.Name = "codicebarre"
        Me.codicebarre.Size = New System.Drawing.Size(131, 20)
        Me.codicebarre.TabIndex = 229
        Me.codicebarre.Tipo = Welvovik.TestoG.TipoDato.Libero
        '
        'chk_sottoscorta
        '
        Me.chk_sottoscorta.AutoSize = True
        Me.chk_sottoscorta.Location = New System.Drawing.Point(83, 109)
        Me.chk_sottoscorta.Name = "chk_sottoscorta"
        Me.chk_sottoscorta.Size = New System.Drawing.Size(80, 17)
        Me.chk_sottoscorta.TabIndex = 231
        Me.chk_sottoscorta.Text = "Sottoscorta"
        Me.chk_sottoscorta.UseVisualStyleBackColor = True
        '
        'selezionatutti
        '
        Me.selezionatutti.AutoSize = True
        Me.selezionatutti.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.selezionatutti.Location = New System.Drawing.Point(12, 109)
        Me.selezionatutti.Name = "selezionatutti"
        Me.selezionatutti.Size = New System.Drawing.Size(65, 17)
        Me.selezionatutti.TabIndex = 233
        Me.selezionatutti.Text = "Tutti a 1"
        Me.selezionatutti.UseVisualStyleBackColor = False
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(12, 255)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(106, 23)
        Me.btn_chiudi.TabIndex = 234
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'chk_articolidelfornitore
        '
        Me.chk_articolidelfornitore.AutoSize = True
        Me.chk_articolidelfornitore.Checked = True
        Me.chk_articolidelfornitore.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_articolidelfornitore.Location = New System.Drawing.Point(169, 109)
        Me.chk_articolidelfornitore.Name = "chk_articolidelfornitore"
        Me.chk_articolidelfornitore.Size = New System.Drawing.Size(115, 17)
        Me.chk_articolidelfornitore.TabIndex = 235
        Me.chk_articolidelfornitore.Text = "Articoli del fornitore"
        Me.chk_articolidelfornitore.UseVisualStyleBackColor = True
        '
        'chkgiacenzazero
        '
        Me.chkgiacenzazero.AutoSize = True
        Me.chkgiacenzazero.Location = New System.Drawing.Point(290, 109)
        Me.chkgiacenzazero.Name = "chkgiacenzazero"
        Me.chkgiacenzazero.Size = New System.Drawing.Size(109, 17)
        Me.chkgiacenzazero.TabIndex = 236
        Me.chkgiacenzazero.Text = "Giacenza <= zero"
        Me.chkgiacenzazero.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(541, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(111, 44)
        Me.Button1.TabIndex = 237
        Me.Button1.Text = "Aggiungi articoli"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'chkquantitaindicata
        '
        Me.chkquantitaindicata.AutoSize = True
        Me.chkquantitaindicata.Location = New System.Drawing.Point(399, 109)
        Me.chkquantitaindicata.Name = "chkquantitaindicata"
        Me.chkquantitaindicata.Size = New System.Drawing.Size(148, 17)
        Me.chkquantitaindicata.TabIndex = 238
        Me.chkquantitaindicata.Text = "Fitro con quantità indicata"
        Me.chkquantitaindicata.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(541, 61)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(111, 42)
        Me.Button2.TabIndex = 239
        Me.Button2.Text = "Anagrafica articolo"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'grigliaOrdine
        '
        Me.grigliaOrdine.AllowUserToAddRows = False
        Me.grigliaOrdine.AllowUserToResizeRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.LightCyan
        Me.grigliaOrdine.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.grigliaOrdine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grigliaOrdine.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grigliaOrdine.Location = New System.Drawing.Point(678, 10)
        Me.grigliaOrdine.Name = "grigliaOrdine"
        Me.grigliaOrdine.RowHeadersVisible = False
        Me.grigliaOrdine.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grigliaOrdine.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grigliaOrdine.Size = New System.Drawing.Size(329, 111)
        Me.grigliaOrdine.TabIndex = 240
        '
        'RiempimentoRapido
        '
        Me.RiempimentoRapido.AutoSize = True
        Me.RiempimentoRapido.Location = New System.Drawing.Point(553, 109)
        Me.RiempimentoRapido.Name = "RiempimentoRapido"
        Me.RiempimentoRapido.Size = New System.Drawing.Size(119, 17)
        Me.RiempimentoRapido.TabIndex = 241
        Me.RiempimentoRapido.Text = "Riempimento rapido"
        Me.RiempimentoRapido.UseVisualStyleBackColor = True
        '
        'frmOrdineSelezionaArticoli
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(1009, 290)
        Me.Controls.Add(Me.RiempimentoRapido)
        Me.Controls.Add(Me.grigliaOrdine)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.chkquantitaindicata)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chkgiacenzazero)
        Me.Controls.Add(Me.chk_articolidelfornitore)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.selezionatutti)
        Me.Controls.Add(Me.chk_sottoscorta)
        Me.Controls.Add(label33)
        Me.Controls.Add(Me.codicebarre)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.codice)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Label19)
        Me.Controls.Add(Me.categoria)
        Me.Controls.Add(Me.categoria_desc)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Me.codfornitore)
        Me.Controls.Add(Me.ragioneCli)
        Me.Controls.Add(Me.griglia)
        Me.Name = "frmOrdineSelezionaArticoli"
        Me.Text = "Seleziona articoli da aggiungere"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grigliaOrdine, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents categoria As Welvovik.TestoG
    Friend WithEvents categoria_desc As System.Windows.Forms.Label
    Friend WithEvents codfornitore As Welvovik.TestoG
    Friend WithEvents ragioneCli As System.Windows.Forms.Label
    Friend WithEvents descrizione As Welvovik.TestoG
    Friend WithEvents codice As Welvovik.TestoG
    Friend WithEvents codicebarre As Welvovik.TestoG
    Friend WithEvents chk_sottoscorta As System.Windows.Forms.CheckBox
    Friend WithEvents selezionatutti As System.Windows.Forms.CheckBox
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents chk_articolidelfornitore As System.Windows.Forms.CheckBox
    Friend WithEvents chkgiacenzazero As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkquantitaindicata As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents grigliaOrdine As Welvovik.DoubleBufferedDataGridView
    Friend WithEvents griglia As Welvovik.DoubleBufferedDataGridView
    Friend WithEvents RiempimentoRapido As System.Windows.Forms.CheckBox
End Class
