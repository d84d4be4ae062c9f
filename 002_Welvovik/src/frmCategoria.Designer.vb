<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCategoria
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label1 As System.Windows.Forms.Label
        Dim lblCodice As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCategoria))
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.Id = New Welvovik.TestoG()
        Me.codice = New Welvovik.TestoG()
        Me.Descrizione = New Welvovik.TestoG()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btn_salva = New System.Windows.Forms.ToolStripButton()
        Me.btn_elimina = New System.Windows.Forms.ToolStripButton()
        Me.Btn_stampa = New System.Windows.Forms.ToolStripButton()
        Me.master = New Welvovik.TestoG()
        Me.desccategoriamaster = New Welvovik.TestoG()
        Label1 = New System.Windows.Forms.Label()
        lblCodice = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(3, 84)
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
        lblCodice.Text = "Id"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(3, 60)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(102, 20)
        Label5.TabIndex = 633
        Label5.Text = "Codice (CCCSS)"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(3, 109)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(102, 20)
        Label2.TabIndex = 638
        Label2.Text = "Master"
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
        Me.Griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Griglia.Location = New System.Drawing.Point(3, 145)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.ReadOnly = True
        Me.Griglia.RowHeadersVisible = False
        Me.Griglia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Griglia.Size = New System.Drawing.Size(595, 272)
        Me.Griglia.TabIndex = 23
        '
        'Id
        '
        Me.Id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Id.Location = New System.Drawing.Point(111, 33)
        Me.Id.Name = "Id"
        Me.Id.Size = New System.Drawing.Size(65, 20)
        Me.Id.TabIndex = 25
        Me.Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Id.Tipo = Welvovik.TestoG.STRING_TYPE.STRING
        '
        'codice
        '
        Me.codice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codice.Location = New System.Drawing.Point(111, 59)
        Me.codice.MaxLength = 100
        Me.codice.Name = "codice"
        Me.codice.Size = New System.Drawing.Size(212, 20)
        Me.codice.TabIndex = 0
        Me.codice.Tipo = Welvovik.TestoG.STRING_TYPE.STRING
        '
        'Descrizione
        '
        Me.Descrizione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Descrizione.Location = New System.Drawing.Point(111, 83)
        Me.Descrizione.Name = "Descrizione"
        Me.Descrizione.Size = New System.Drawing.Size(437, 20)
        Me.Descrizione.TabIndex = 1
        Me.Descrizione.Tipo = Welvovik.TestoG.STRING_TYPE.STRING
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btn_salva, Me.btn_elimina, Me.Btn_stampa})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(603, 25)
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
        'master
        '
        Me.master.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.master.Location = New System.Drawing.Point(111, 108)
        Me.master.Name = "master"
        Me.master.Size = New System.Drawing.Size(437, 20)
        Me.master.TabIndex = 2
        Me.master.Tipo = Welvovik.TestoG.STRING_TYPE.STRING
        '
        'desccategoriamaster
        '
        Me.desccategoriamaster.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.desccategoriamaster.Location = New System.Drawing.Point(329, 58)
        Me.desccategoriamaster.Name = "desccategoriamaster"
        Me.desccategoriamaster.Size = New System.Drawing.Size(219, 20)
        Me.desccategoriamaster.TabIndex = 639
        Me.desccategoriamaster.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.desccategoriamaster.Tipo = Welvovik.TestoG.STRING_TYPE.STRING
        '
        'frmCategoria
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(603, 429)
        Me.Controls.Add(Me.desccategoriamaster)
        Me.Controls.Add(Me.master)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.codice)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.Descrizione)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(Me.Griglia)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblCodice)
        Me.KeyPreview = True
        Me.Name = "frmCategoria"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tabella categorie"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Griglia As System.Windows.Forms.DataGridView
    Friend WithEvents Id As Welvovik.TestoG
    Friend WithEvents Descrizione As Welvovik.TestoG
    Friend WithEvents codice As Welvovik.TestoG
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btn_salva As System.Windows.Forms.ToolStripButton
    Friend WithEvents btn_elimina As ToolStripButton
    Friend WithEvents Btn_stampa As ToolStripButton
    Friend WithEvents master As Welvovik.TestoG
    Friend WithEvents desccategoriamaster As TestoG
End Class
