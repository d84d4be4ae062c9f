<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frmpartitariogriglia
    Inherits System.Windows.Forms.Form

    Public Flag As Integer
    ''' <summary>
    ''' Public so that a caller can set it. Nothing in this designer code assigns it.
    ''' </summary>
    Public MyForm As Frmpartitario

    ''' <summary>
    ''' InitializeComponent must run first; until it does, every control field below is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components holds only non-control items such as the tooltip. When disposing is False
        ' this runs from the finalizer, where other managed objects may already be gone, so they
        ' are released only on an explicit Dispose.
        If disposing AndAlso components IsNot Nothing Then
            ' Disposing the container also disposes ToolTip1, because InitializeComponent created
            ' it with Me.components as its container.
            components.Dispose()
        End If
        ' Runs in both cases so the base form always releases its handle and its child controls.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frmpartitariogriglia))
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.CMBSTAMPANTI = New System.Windows.Forms.ToolStripComboBox()
        Me.Orientamento = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.dimensionecarattere = New System.Windows.Forms.ToolStripTextBox()
        Me.Totaleselezioato = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.NoteF3InAlto = New System.Windows.Forms.ToolStripTextBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.UtilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AttivaModalitàModificaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetColonneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiaDatiDocumentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaRigheSelezionateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CorpoDocumentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelezionaTuttoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaSollecitoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaElencoFattureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EvidenziaPartiteScaduteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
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
        Me.griglia.Location = New System.Drawing.Point(0, 52)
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
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.griglia.Size = New System.Drawing.Size(939, 142)
        Me.griglia.TabIndex = 5
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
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
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(134, 22)
        Me.ToolStripButton1.Text = "Anteprima partitario"
        '
        'CMBSTAMPANTI
        '
        Me.CMBSTAMPANTI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMBSTAMPANTI.Name = "CMBSTAMPANTI"
        Me.CMBSTAMPANTI.Size = New System.Drawing.Size(321, 25)
        '
        'Orientamento
        '
        Me.Orientamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Orientamento.Items.AddRange(New Object() {"Verticale", "Orizzontale"})
        Me.Orientamento.Name = "Orientamento"
        Me.Orientamento.Size = New System.Drawing.Size(121, 25)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton8, Me.CMBSTAMPANTI, Me.Orientamento, Me.ToolStripLabel1, Me.dimensionecarattere, Me.Totaleselezioato, Me.ToolStripLabel2, Me.toolStripSeparator, Me.NoteF3InAlto})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(939, 25)
        Me.ToolStrip1.TabIndex = 6
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(58, 22)
        Me.ToolStripButton8.Text = "Copia"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(28, 22)
        Me.ToolStripLabel1.Text = "Car."
        '
        'dimensionecarattere
        '
        Me.dimensionecarattere.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.dimensionecarattere.Name = "dimensionecarattere"
        Me.dimensionecarattere.Size = New System.Drawing.Size(30, 25)
        Me.dimensionecarattere.Text = "8"
        Me.dimensionecarattere.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Totaleselezioato
        '
        Me.Totaleselezioato.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Totaleselezioato.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Totaleselezioato.ForeColor = System.Drawing.Color.Red
        Me.Totaleselezioato.Name = "Totaleselezioato"
        Me.Totaleselezioato.Size = New System.Drawing.Size(37, 22)
        Me.Totaleselezioato.Text = "0.00"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripLabel2.Text = " Nota"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'NoteF3InAlto
        '
        Me.NoteF3InAlto.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.NoteF3InAlto.Name = "NoteF3InAlto"
        Me.NoteF3InAlto.Size = New System.Drawing.Size(200, 23)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UtilityToolStripMenuItem, Me.StampaToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(939, 24)
        Me.MenuStrip1.TabIndex = 7
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'UtilityToolStripMenuItem
        '
        Me.UtilityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AttivaModalitàModificaToolStripMenuItem, Me.ResetColonneToolStripMenuItem, Me.CopiaDatiDocumentiToolStripMenuItem, Me.EliminaRigheSelezionateToolStripMenuItem, Me.CorpoDocumentoToolStripMenuItem, Me.ToolStripMenuItem5, Me.SelezionaTuttoToolStripMenuItem, Me.EvidenziaPartiteScaduteToolStripMenuItem})
        Me.UtilityToolStripMenuItem.Name = "UtilityToolStripMenuItem"
        Me.UtilityToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.UtilityToolStripMenuItem.Text = "Utility"
        '
        'AttivaModalitàModificaToolStripMenuItem
        '
        Me.AttivaModalitàModificaToolStripMenuItem.Name = "AttivaModalitàModificaToolStripMenuItem"
        Me.AttivaModalitàModificaToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.AttivaModalitàModificaToolStripMenuItem.Text = "Attiva modalità modifica"
        '
        'ResetColonneToolStripMenuItem
        '
        Me.ResetColonneToolStripMenuItem.Name = "ResetColonneToolStripMenuItem"
        Me.ResetColonneToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.ResetColonneToolStripMenuItem.Text = "Reset colonne"
        '
        'CopiaDatiDocumentiToolStripMenuItem
        '
        Me.CopiaDatiDocumentiToolStripMenuItem.Name = "CopiaDatiDocumentiToolStripMenuItem"
        Me.CopiaDatiDocumentiToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.CopiaDatiDocumentiToolStripMenuItem.Text = "Copia dati documenti"
        '
        'EliminaRigheSelezionateToolStripMenuItem
        '
        Me.EliminaRigheSelezionateToolStripMenuItem.Name = "EliminaRigheSelezionateToolStripMenuItem"
        Me.EliminaRigheSelezionateToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.EliminaRigheSelezionateToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.EliminaRigheSelezionateToolStripMenuItem.Text = "Elimina righe selezionate"
        '
        'CorpoDocumentoToolStripMenuItem
        '
        Me.CorpoDocumentoToolStripMenuItem.Name = "CorpoDocumentoToolStripMenuItem"
        Me.CorpoDocumentoToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.CorpoDocumentoToolStripMenuItem.Text = "Corpo documento"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(244, 22)
        Me.ToolStripMenuItem5.Text = "Ristampa documento"
        '
        'SelezionaTuttoToolStripMenuItem
        '
        Me.SelezionaTuttoToolStripMenuItem.Name = "SelezionaTuttoToolStripMenuItem"
        Me.SelezionaTuttoToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.SelezionaTuttoToolStripMenuItem.Text = "Seleziona tutto"
        '
        'StampaToolStripMenuItem
        '
        Me.StampaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.StampaSollecitoToolStripMenuItem1, Me.ToolStripMenuItem4, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.StampaElencoFattureToolStripMenuItem})
        Me.StampaToolStripMenuItem.Name = "StampaToolStripMenuItem"
        Me.StampaToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.StampaToolStripMenuItem.Text = "Stampa"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(246, 22)
        Me.ToolStripMenuItem3.Text = "Stampa partitario"
        '
        'StampaSollecitoToolStripMenuItem1
        '
        Me.StampaSollecitoToolStripMenuItem1.Name = "StampaSollecitoToolStripMenuItem1"
        Me.StampaSollecitoToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.StampaSollecitoToolStripMenuItem1.Size = New System.Drawing.Size(246, 22)
        Me.StampaSollecitoToolStripMenuItem1.Text = "Apri scheda sollecito"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(246, 22)
        Me.ToolStripMenuItem4.Text = "Stampa sollecito per tutti"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(246, 22)
        Me.ToolStripMenuItem1.Text = "Visualizza Fattura elettronica"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(246, 22)
        Me.ToolStripMenuItem2.Text = "Invia fattura elettronica via email"
        '
        'StampaElencoFattureToolStripMenuItem
        '
        Me.StampaElencoFattureToolStripMenuItem.Name = "StampaElencoFattureToolStripMenuItem"
        Me.StampaElencoFattureToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.StampaElencoFattureToolStripMenuItem.Text = "Stampa elenco fatture"
        '
        'EvidenziaPartiteScaduteToolStripMenuItem
        '
        Me.EvidenziaPartiteScaduteToolStripMenuItem.Name = "EvidenziaPartiteScaduteToolStripMenuItem"
        Me.EvidenziaPartiteScaduteToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.EvidenziaPartiteScaduteToolStripMenuItem.Text = "Evidenzia partite scadute"
        '
        'Frmpartitariogriglia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(939, 253)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.griglia)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frmpartitariogriglia"
        Me.Text = "Report"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these fields; renaming or removing one detaches
    ''' its handlers.
    ''' </summary>
    Friend WithEvents griglia As DataGridView
    ''' <summary>
    ''' Nothing here links it to PrintPreviewDialog1, so the preview's Document must be set at run
    ''' time before the preview is shown.
    ''' </summary>
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents PrintDialog1 As PrintDialog
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents ToolTip1 As ToolTip
    ''' <summary>
    ''' FileName starts as the literal "OpenFileDialog1", so the dialog opens with that text in its
    ''' name box unless code clears it first.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents ToolStripButton1 As ToolStripButton
    ''' <summary>
    ''' It is a drop-down list with no items added here, so it has no selection until code fills it
    ''' at run time.
    ''' </summary>
    Friend WithEvents CMBSTAMPANTI As ToolStripComboBox
    ''' <summary>
    ''' No item is preselected, so SelectedIndex stays -1 until set; index 0 is "Verticale", 1 is
    ''' "Orizzontale".
    ''' </summary>
    Friend WithEvents Orientamento As ToolStripComboBox
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ToolStripButton8 As ToolStripButton
    ''' <summary>
    ''' The label starts at "0.00" and shows in bold red on a pale yellow background.
    ''' </summary>
    Friend WithEvents Totaleselezioato As ToolStripLabel
    Friend WithEvents toolStripSeparator As ToolStripSeparator
    ''' <summary>
    ''' It is a free-text box that starts at "8", so any code that reads it as a font size must cope
    ''' with text that is not a number.
    ''' </summary>
    Friend WithEvents dimensionecarattere As ToolStripTextBox
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents UtilityToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AttivaModalitàModificaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ResetColonneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopiaDatiDocumentiToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Delete is a menu shortcut and the grid forbids user row deletion, so this item is the only
    ''' way to delete rows from the keyboard. Because the menu strip handles shortcut keys first,
    ''' Delete fires this item even while NoteF3InAlto has focus.
    ''' </summary>
    Friend WithEvents EliminaRigheSelezionateToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CorpoDocumentoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StampaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StampaElencoFattureToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StampaSollecitoToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents NoteF3InAlto As ToolStripTextBox
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    ''' <summary>
    ''' F4 is bound to this item, and F7 to StampaSollecitoToolStripMenuItem1.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents SelezionaTuttoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents EvidenziaPartiteScaduteToolStripMenuItem As ToolStripMenuItem
End Class
