<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmpreenzedipendenti
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim Label2 As System.Windows.Forms.Label
        Dim lblanno As System.Windows.Forms.Label
        Dim Label1 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmpreenzedipendenti))
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ClienteDescrizione = New System.Windows.Forms.Label()
        Me.totale = New System.Windows.Forms.Label()
        Me.id = New System.Windows.Forms.Label()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.datario = New System.Windows.Forms.DataGridView()
        Me.OliveKg1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OliveTara1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.OliveNetto1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grigliariepilogo = New System.Windows.Forms.DataGridView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.grigliaannuale = New System.Windows.Forms.DataGridView()
        Me.promemoria = New System.Windows.Forms.TextBox()
        Me.totalemese = New System.Windows.Forms.Label()
        Me.totaleanno = New System.Windows.Forms.Label()
        Me.idanagrafica = New Welvovik.TestoG()
        Me.Mese = New Welvovik.TestoG()
        Me.anno = New Welvovik.TestoG()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MenùToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PresenzeTipoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FestivitàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Label2 = New System.Windows.Forms.Label()
        lblanno = New System.Windows.Forms.Label()
        Label1 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        CType(Me.datario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grigliariepilogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grigliaannuale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(12, 34)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(104, 20)
        Label2.TabIndex = 221
        Label2.Text = "Id anagrafica"
        '
        'lblanno
        '
        lblanno.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblanno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblanno.Location = New System.Drawing.Point(12, 86)
        lblanno.Name = "lblanno"
        lblanno.Size = New System.Drawing.Size(104, 20)
        lblanno.TabIndex = 230
        lblanno.Text = "Anno"
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 60)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(104, 20)
        Label1.TabIndex = 233
        Label1.Text = "Mese"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(342, 102)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(215, 20)
        Label3.TabIndex = 236
        Label3.Text = "Riepilogo mensile"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(342, 332)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(215, 20)
        Label4.TabIndex = 238
        Label4.Text = "Riepilogo annuale"
        '
        'ClienteDescrizione
        '
        Me.ClienteDescrizione.AllowDrop = True
        Me.ClienteDescrizione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClienteDescrizione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ClienteDescrizione.Location = New System.Drawing.Point(202, 34)
        Me.ClienteDescrizione.Name = "ClienteDescrizione"
        Me.ClienteDescrizione.Size = New System.Drawing.Size(357, 22)
        Me.ClienteDescrizione.TabIndex = 225
        Me.ClienteDescrizione.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'totale
        '
        Me.totale.AllowDrop = True
        Me.totale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.totale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.totale.Location = New System.Drawing.Point(449, 63)
        Me.totale.Name = "totale"
        Me.totale.Size = New System.Drawing.Size(108, 22)
        Me.totale.TabIndex = 219
        Me.totale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'id
        '
        Me.id.AllowDrop = True
        Me.id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.id.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.id.Location = New System.Drawing.Point(299, 60)
        Me.id.Name = "id"
        Me.id.Size = New System.Drawing.Size(74, 22)
        Me.id.TabIndex = 218
        Me.id.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'datario
        '
        Me.datario.AllowUserToAddRows = False
        Me.datario.AllowUserToDeleteRows = False
        Me.datario.AllowUserToOrderColumns = True
        Me.datario.AllowUserToResizeRows = False
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.GhostWhite
        Me.datario.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle19
        Me.datario.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.datario.BackgroundColor = System.Drawing.Color.White
        Me.datario.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.datario.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.OliveKg1, Me.OliveTara1, Me.OliveNetto1})
        Me.datario.Location = New System.Drawing.Point(563, 18)
        Me.datario.MultiSelect = False
        Me.datario.Name = "datario"
        Me.datario.RowHeadersVisible = False
        Me.datario.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.datario.Size = New System.Drawing.Size(352, 509)
        Me.datario.TabIndex = 5
        '
        'OliveKg1
        '
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.OliveKg1.DefaultCellStyle = DataGridViewCellStyle20
        Me.OliveKg1.HeaderText = "Data"
        Me.OliveKg1.Name = "OliveKg1"
        Me.OliveKg1.ReadOnly = True
        Me.OliveKg1.Width = 80
        '
        'OliveTara1
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.OliveTara1.DefaultCellStyle = DataGridViewCellStyle21
        Me.OliveTara1.HeaderText = "Tara"
        Me.OliveTara1.Name = "OliveTara1"
        Me.OliveTara1.Width = 50
        '
        'OliveNetto1
        '
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.OliveNetto1.DefaultCellStyle = DataGridViewCellStyle22
        Me.OliveNetto1.HeaderText = "Netto"
        Me.OliveNetto1.Name = "OliveNetto1"
        Me.OliveNetto1.Width = 50
        '
        'grigliariepilogo
        '
        Me.grigliariepilogo.AllowUserToAddRows = False
        Me.grigliariepilogo.AllowUserToDeleteRows = False
        Me.grigliariepilogo.AllowUserToOrderColumns = True
        Me.grigliariepilogo.AllowUserToResizeColumns = False
        Me.grigliariepilogo.AllowUserToResizeRows = False
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.GhostWhite
        Me.grigliariepilogo.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle23
        Me.grigliariepilogo.BackgroundColor = System.Drawing.Color.White
        Me.grigliariepilogo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grigliariepilogo.Location = New System.Drawing.Point(342, 125)
        Me.grigliariepilogo.MultiSelect = False
        Me.grigliariepilogo.Name = "grigliariepilogo"
        Me.grigliariepilogo.ReadOnly = True
        Me.grigliariepilogo.RowHeadersVisible = False
        Me.grigliariepilogo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grigliariepilogo.Size = New System.Drawing.Size(215, 188)
        Me.grigliariepilogo.TabIndex = 234
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 125)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(122, 49)
        Me.Button1.TabIndex = 235
        Me.Button1.Text = "Stampa"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'grigliaannuale
        '
        Me.grigliaannuale.AllowUserToAddRows = False
        Me.grigliaannuale.AllowUserToDeleteRows = False
        Me.grigliaannuale.AllowUserToOrderColumns = True
        Me.grigliaannuale.AllowUserToResizeColumns = False
        Me.grigliaannuale.AllowUserToResizeRows = False
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.GhostWhite
        Me.grigliaannuale.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle24
        Me.grigliaannuale.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grigliaannuale.BackgroundColor = System.Drawing.Color.White
        Me.grigliaannuale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grigliaannuale.Location = New System.Drawing.Point(342, 355)
        Me.grigliaannuale.MultiSelect = False
        Me.grigliaannuale.Name = "grigliaannuale"
        Me.grigliaannuale.ReadOnly = True
        Me.grigliaannuale.RowHeadersVisible = False
        Me.grigliaannuale.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grigliaannuale.Size = New System.Drawing.Size(215, 172)
        Me.grigliaannuale.TabIndex = 237
        '
        'promemoria
        '
        Me.promemoria.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.promemoria.Location = New System.Drawing.Point(167, 355)
        Me.promemoria.Multiline = True
        Me.promemoria.Name = "promemoria"
        Me.promemoria.Size = New System.Drawing.Size(169, 172)
        Me.promemoria.TabIndex = 240
        '
        'totalemese
        '
        Me.totalemese.AllowDrop = True
        Me.totalemese.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.totalemese.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.totalemese.Location = New System.Drawing.Point(483, 101)
        Me.totalemese.Name = "totalemese"
        Me.totalemese.Size = New System.Drawing.Size(74, 22)
        Me.totalemese.TabIndex = 241
        Me.totalemese.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'totaleanno
        '
        Me.totaleanno.AllowDrop = True
        Me.totaleanno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.totaleanno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.totaleanno.Location = New System.Drawing.Point(483, 332)
        Me.totaleanno.Name = "totaleanno"
        Me.totaleanno.Size = New System.Drawing.Size(74, 22)
        Me.totaleanno.TabIndex = 242
        Me.totaleanno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'idanagrafica
        '
        Me.idanagrafica.Location = New System.Drawing.Point(122, 32)
        Me.idanagrafica.Name = "idanagrafica"
        Me.idanagrafica.Size = New System.Drawing.Size(74, 20)
        Me.idanagrafica.TabIndex = 0
        Me.idanagrafica.Tipo = 0
        '
        'Mese
        '
        Me.Mese.Location = New System.Drawing.Point(122, 58)
        Me.Mese.Name = "Mese"
        Me.Mese.Size = New System.Drawing.Size(74, 20)
        Me.Mese.TabIndex = 1
        Me.Mese.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Mese.Tipo = 0
        '
        'anno
        '
        Me.anno.Location = New System.Drawing.Point(122, 84)
        Me.anno.Name = "anno"
        Me.anno.Size = New System.Drawing.Size(74, 20)
        Me.anno.TabIndex = 2
        Me.anno.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.anno.Tipo = 0
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(12, 180)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(122, 34)
        Me.btn_chiudi.TabIndex = 244
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenùToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(909, 24)
        Me.MenuStrip1.TabIndex = 245
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MenùToolStripMenuItem
        '
        Me.MenùToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PresenzeTipoToolStripMenuItem, Me.FestivitàToolStripMenuItem})
        Me.MenùToolStripMenuItem.Name = "MenùToolStripMenuItem"
        Me.MenùToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.MenùToolStripMenuItem.Text = "Menù"
        '
        'PresenzeTipoToolStripMenuItem
        '
        Me.PresenzeTipoToolStripMenuItem.Name = "PresenzeTipoToolStripMenuItem"
        Me.PresenzeTipoToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.PresenzeTipoToolStripMenuItem.Text = "Presenze tipo"
        '
        'FestivitàToolStripMenuItem
        '
        Me.FestivitàToolStripMenuItem.Name = "FestivitàToolStripMenuItem"
        Me.FestivitàToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.FestivitàToolStripMenuItem.Text = "Anagrafica"
        '
        'frmpreenzedipendenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(909, 539)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.totaleanno)
        Me.Controls.Add(Me.totalemese)
        Me.Controls.Add(Me.promemoria)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.grigliaannuale)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.grigliariepilogo)
        Me.Controls.Add(Me.idanagrafica)
        Me.Controls.Add(Me.Mese)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.datario)
        Me.Controls.Add(Me.anno)
        Me.Controls.Add(lblanno)
        Me.Controls.Add(Me.ClienteDescrizione)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.totale)
        Me.Controls.Add(Me.id)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmpreenzedipendenti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Scheda operazione"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.datario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grigliariepilogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grigliaannuale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnEliminaCliente As Button
    Friend WithEvents ClienteDescrizione As Label
    Friend WithEvents totale As Label
    Friend WithEvents id As Label
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents PrintDocument1 As Drawing.Printing.PrintDocument
    Friend WithEvents anno As TestoG
    Friend WithEvents datario As DataGridView
    Friend WithEvents Mese As TestoG
    Friend WithEvents OliveKg1 As DataGridViewTextBoxColumn
    Friend WithEvents OliveTara1 As DataGridViewTextBoxColumn
    Friend WithEvents OliveNetto1 As DataGridViewTextBoxColumn
    Friend WithEvents idanagrafica As TestoG
    Friend WithEvents grigliariepilogo As DataGridView
    Friend WithEvents Button1 As Button
    Friend WithEvents grigliaannuale As DataGridView
    Friend WithEvents promemoria As TextBox
    Friend WithEvents totalemese As Label
    Friend WithEvents totaleanno As Label
    Friend WithEvents btn_chiudi As Button
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents MenùToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PresenzeTipoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FestivitàToolStripMenuItem As ToolStripMenuItem
End Class
