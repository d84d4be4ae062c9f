<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMagazzinoAnagrafica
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
        Dim lblCodice As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMagazzinoAnagrafica))
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NuovoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SalvaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.TagliaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.StampaToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Id = New Welvovik.TestoG()
        Me.Costo = New Welvovik.TestoG()
        Me.Descrizione = New Welvovik.TestoG()
        Me.Prezzo = New Welvovik.TestoG()
        Me.Quantità = New Welvovik.TestoG()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.categoria = New Welvovik.TestoG()
        Me.codiceiva = New Welvovik.TestoG()
        Me.codiceiva_d = New Welvovik.TestoG()
        Me.UM = New Welvovik.TestoG()
        Me.UM_R_O = New Welvovik.TestoG()
        Me.quantitaequivalente = New Welvovik.TestoG()
        Me.codice = New Welvovik.TestoG()
        Me.Button1 = New System.Windows.Forms.Button()
        Label1 = New System.Windows.Forms.Label()
        lblCodice = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(3, 61)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(102, 20)
        Label1.TabIndex = 18
        Label1.Text = "Descrizione"
        '
        'lblCodice
        '
        lblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice.Location = New System.Drawing.Point(3, 35)
        lblCodice.Name = "lblCodice"
        lblCodice.Size = New System.Drawing.Size(102, 20)
        lblCodice.TabIndex = 17
        lblCodice.Text = "Codice"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(3, 84)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(102, 20)
        Label2.TabIndex = 27
        Label2.Text = "Costo"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(3, 107)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(102, 20)
        Label3.TabIndex = 29
        Label3.Text = "Prezzo"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(3, 130)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(102, 20)
        Label4.TabIndex = 31
        Label4.Text = "Quantità"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(3, 153)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(102, 20)
        Label5.TabIndex = 633
        Label5.Text = "Codice iva"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(217, 131)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(35, 20)
        Label6.TabIndex = 636
        Label6.Text = "UM"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(325, 129)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(101, 20)
        Label7.TabIndex = 638
        Label7.Text = "UM Registro olio"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(484, 129)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(101, 20)
        Label9.TabIndex = 642
        Label9.Text = "Quant. equivalente"
        '
        'Griglia
        '
        Me.Griglia.AllowUserToAddRows = False
        Me.Griglia.AllowUserToDeleteRows = False
        Me.Griglia.AllowUserToOrderColumns = True
        Me.Griglia.AllowUserToResizeRows = False
        Me.Griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.Griglia.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.Griglia.Location = New System.Drawing.Point(3, 266)
        Me.Griglia.Name = "Griglia"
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
        Me.Griglia.Size = New System.Drawing.Size(668, 151)
        Me.Griglia.TabIndex = 23
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoToolStripButton, Me.SalvaToolStripButton, Me.TagliaToolStripButton, Me.StampaToolStripButton, Me.toolStripSeparator, Me.toolStripSeparator1, Me.toolStripSeparator3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(676, 25)
        Me.ToolStrip1.TabIndex = 24
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NuovoToolStripButton
        '
        Me.NuovoToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.NuovoToolStripButton.Image = CType(resources.GetObject("NuovoToolStripButton.Image"), System.Drawing.Image)
        Me.NuovoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuovoToolStripButton.Name = "NuovoToolStripButton"
        Me.NuovoToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.NuovoToolStripButton.Text = "&Nuovo"
        '
        'SalvaToolStripButton
        '
        Me.SalvaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SalvaToolStripButton.Image = CType(resources.GetObject("SalvaToolStripButton.Image"), System.Drawing.Image)
        Me.SalvaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SalvaToolStripButton.Name = "SalvaToolStripButton"
        Me.SalvaToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SalvaToolStripButton.Text = "&Salva"
        '
        'TagliaToolStripButton
        '
        Me.TagliaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TagliaToolStripButton.Image = CType(resources.GetObject("TagliaToolStripButton.Image"), System.Drawing.Image)
        Me.TagliaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TagliaToolStripButton.Name = "TagliaToolStripButton"
        Me.TagliaToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.TagliaToolStripButton.Text = "&Taglia"
        '
        'StampaToolStripButton
        '
        Me.StampaToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.StampaToolStripButton.Image = CType(resources.GetObject("StampaToolStripButton.Image"), System.Drawing.Image)
        Me.StampaToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.StampaToolStripButton.Name = "StampaToolStripButton"
        Me.StampaToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.StampaToolStripButton.Text = "&Stampa"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'toolStripSeparator1
        '
        Me.toolStripSeparator1.Name = "toolStripSeparator1"
        Me.toolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'toolStripSeparator3
        '
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        Me.toolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'Id
        '
        Me.Id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Id.Location = New System.Drawing.Point(217, 35)
        Me.Id.Name = "Id"
        Me.Id.Size = New System.Drawing.Size(65, 20)
        Me.Id.TabIndex = 25
        Me.Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Costo
        '
        Me.Costo.Location = New System.Drawing.Point(111, 83)
        Me.Costo.Name = "Costo"
        Me.Costo.Size = New System.Drawing.Size(100, 20)
        Me.Costo.TabIndex = 2
        Me.Costo.Tipo = 2
        '
        'Descrizione
        '
        Me.Descrizione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Descrizione.Location = New System.Drawing.Point(111, 60)
        Me.Descrizione.Name = "Descrizione"
        Me.Descrizione.Size = New System.Drawing.Size(437, 20)
        Me.Descrizione.TabIndex = 1
        Me.Descrizione.Tipo = 0
        '
        'Prezzo
        '
        Me.Prezzo.Location = New System.Drawing.Point(111, 106)
        Me.Prezzo.Name = "Prezzo"
        Me.Prezzo.Size = New System.Drawing.Size(100, 20)
        Me.Prezzo.TabIndex = 3
        Me.Prezzo.Tipo = 2
        '
        'Quantità
        '
        Me.Quantità.Location = New System.Drawing.Point(111, 129)
        Me.Quantità.Name = "Quantità"
        Me.Quantità.Size = New System.Drawing.Size(100, 20)
        Me.Quantità.TabIndex = 4
        Me.Quantità.Tipo = 0
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label23.Location = New System.Drawing.Point(3, 202)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(102, 20)
        Me.Label23.TabIndex = 631
        Me.Label23.Text = "Categoria"
        '
        'categoria
        '
        Me.categoria.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.categoria.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.categoria.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.categoria.Location = New System.Drawing.Point(111, 202)
        Me.categoria.Name = "categoria"
        Me.categoria.Size = New System.Drawing.Size(194, 20)
        Me.categoria.TabIndex = 9
        Me.categoria.Tipo = 0
        '
        'codiceiva
        '
        Me.codiceiva.Location = New System.Drawing.Point(111, 152)
        Me.codiceiva.Name = "codiceiva"
        Me.codiceiva.Size = New System.Drawing.Size(48, 20)
        Me.codiceiva.TabIndex = 8
        Me.codiceiva.Tipo = 0
        '
        'codiceiva_d
        '
        Me.codiceiva_d.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.codiceiva_d.Location = New System.Drawing.Point(165, 153)
        Me.codiceiva_d.Name = "codiceiva_d"
        Me.codiceiva_d.Size = New System.Drawing.Size(313, 20)
        Me.codiceiva_d.TabIndex = 634
        '
        'UM
        '
        Me.UM.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.UM.Location = New System.Drawing.Point(258, 131)
        Me.UM.Name = "UM"
        Me.UM.Size = New System.Drawing.Size(47, 20)
        Me.UM.TabIndex = 5
        Me.UM.Tipo = 0
        '
        'UM_R_O
        '
        Me.UM_R_O.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.UM_R_O.Location = New System.Drawing.Point(431, 129)
        Me.UM_R_O.Name = "UM_R_O"
        Me.UM_R_O.Size = New System.Drawing.Size(47, 20)
        Me.UM_R_O.TabIndex = 6
        Me.UM_R_O.Tipo = 0
        '
        'quantitaequivalente
        '
        Me.quantitaequivalente.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.quantitaequivalente.Location = New System.Drawing.Point(590, 129)
        Me.quantitaequivalente.Name = "quantitaequivalente"
        Me.quantitaequivalente.Size = New System.Drawing.Size(47, 20)
        Me.quantitaequivalente.TabIndex = 7
        Me.quantitaequivalente.Tipo = 0
        '
        'codice
        '
        Me.codice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codice.Location = New System.Drawing.Point(111, 35)
        Me.codice.Name = "codice"
        Me.codice.Size = New System.Drawing.Size(100, 20)
        Me.codice.TabIndex = 0
        Me.codice.Tipo = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(288, 35)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(53, 23)
        Me.Button1.TabIndex = 643
        Me.Button1.Text = "Primo"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmMagazzinoAnagrafica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(676, 429)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.codice)
        Me.Controls.Add(Me.quantitaequivalente)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Me.UM_R_O)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.UM)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.codiceiva_d)
        Me.Controls.Add(Me.codiceiva)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.categoria)
        Me.Controls.Add(Me.Quantità)
        Me.Controls.Add(Me.Prezzo)
        Me.Controls.Add(Me.Costo)
        Me.Controls.Add(Me.Descrizione)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Griglia)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblCodice)
        Me.KeyPreview = True
        Me.Name = "frmMagazzinoAnagrafica"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Magazzino"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Griglia As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuovoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents SalvaToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents StampaToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Id As Welvovik.TestoG
    Friend WithEvents Costo As Welvovik.TestoG
    Friend WithEvents Descrizione As Welvovik.TestoG
    Friend WithEvents Prezzo As Welvovik.TestoG
    Friend WithEvents Quantità As Welvovik.TestoG
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents categoria As Welvovik.TestoG
    Friend WithEvents TagliaToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents codiceiva As Welvovik.TestoG
    Friend WithEvents codiceiva_d As Welvovik.TestoG
    Friend WithEvents UM As Welvovik.TestoG
    Friend WithEvents UM_R_O As Welvovik.TestoG
    Friend WithEvents quantitaequivalente As Welvovik.TestoG
    Friend WithEvents codice As Welvovik.TestoG
    Friend WithEvents Button1 As Button
End Class
