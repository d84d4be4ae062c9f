<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmchiamatehome
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo di disposizione per pulire l'elenco dei componenti.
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
        Me.components = New System.ComponentModel.Container()
        Dim DrawTool1 As Calendar.DrawTool = New Calendar.DrawTool()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DayView1 = New Calendar.DayView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NuovoAppuntamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaAppuntamentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.monthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.label2 = New System.Windows.Forms.Label()
        Me.idchiamata = New System.Windows.Forms.Label()
        Me.button7 = New System.Windows.Forms.Button()
        Me.button1 = New System.Windows.Forms.Button()
        Me.button2 = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DayView1
        '
        DrawTool1.DayView = Me.DayView1
        Me.DayView1.ActiveTool = DrawTool1
        Me.DayView1.AllowInplaceEditing = False
        Me.DayView1.AllowNew = False
        Me.DayView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DayView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DayView1.DaysToShow = 7
        Me.DayView1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.DayView1.Location = New System.Drawing.Point(243, 2)
        Me.DayView1.Name = "DayView1"
        Me.DayView1.SelectionEnd = New Date(CType(0, Long))
        Me.DayView1.SelectionStart = New Date(CType(0, Long))
        Me.DayView1.Size = New System.Drawing.Size(510, 322)
        Me.DayView1.StartDate = New Date(CType(0, Long))
        Me.DayView1.TabIndex = 221
        Me.DayView1.Text = "DayView1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuovoAppuntamentoToolStripMenuItem, Me.ModificaAppuntamentoToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(204, 48)
        '
        'NuovoAppuntamentoToolStripMenuItem
        '
        Me.NuovoAppuntamentoToolStripMenuItem.Name = "NuovoAppuntamentoToolStripMenuItem"
        Me.NuovoAppuntamentoToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.NuovoAppuntamentoToolStripMenuItem.Text = "Nuovo appuntamento"
        '
        'ModificaAppuntamentoToolStripMenuItem
        '
        Me.ModificaAppuntamentoToolStripMenuItem.Name = "ModificaAppuntamentoToolStripMenuItem"
        Me.ModificaAppuntamentoToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.ModificaAppuntamentoToolStripMenuItem.Text = "Modifica appuntamento"
        '
        'monthCalendar1
        '
        Me.monthCalendar1.Location = New System.Drawing.Point(4, 2)
        Me.monthCalendar1.Name = "monthCalendar1"
        Me.monthCalendar1.TabIndex = 20
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(12, 390)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(73, 13)
        Me.label2.TabIndex = 30
        Me.label2.Text = "[Pointed date]"
        '
        'idchiamata
        '
        Me.idchiamata.BackColor = System.Drawing.Color.Coral
        Me.idchiamata.Location = New System.Drawing.Point(12, 416)
        Me.idchiamata.Name = "idchiamata"
        Me.idchiamata.Size = New System.Drawing.Size(55, 13)
        Me.idchiamata.TabIndex = 31
        '
        'button7
        '
        Me.button7.Location = New System.Drawing.Point(-8, 450)
        Me.button7.Name = "button7"
        Me.button7.Size = New System.Drawing.Size(75, 23)
        Me.button7.TabIndex = 34
        Me.button7.Text = "border"
        '
        'button1
        '
        Me.button1.Location = New System.Drawing.Point(73, 451)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(75, 23)
        Me.button1.TabIndex = 33
        Me.button1.Text = "color"
        '
        'button2
        '
        Me.button2.Location = New System.Drawing.Point(154, 451)
        Me.button2.Name = "button2"
        Me.button2.Size = New System.Drawing.Size(75, 23)
        Me.button2.TabIndex = 32
        Me.button2.Text = "create"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(123, 176)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(108, 29)
        Me.Button3.TabIndex = 34
        Me.Button3.Text = "Elenco chiamate"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(4, 176)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(113, 29)
        Me.Button4.TabIndex = 222
        Me.Button4.Text = "Nuova chiamata"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(4, 211)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(113, 29)
        Me.Button5.TabIndex = 223
        Me.Button5.Text = "Nuovo intervento"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(4, 246)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(113, 29)
        Me.Button6.TabIndex = 224
        Me.Button6.Text = "Nuovo apparecchio"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(123, 246)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(108, 29)
        Me.Button8.TabIndex = 225
        Me.Button8.Text = "Tecnici"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(4, 316)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(113, 29)
        Me.Button9.TabIndex = 226
        Me.Button9.Text = "Tipo intervento"
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.AllowUserToOrderColumns = True
        Me.griglia.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Lavender
        Me.griglia.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.griglia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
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
        Me.griglia.Location = New System.Drawing.Point(243, 330)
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
        Me.griglia.Size = New System.Drawing.Size(510, 111)
        Me.griglia.TabIndex = 227
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(123, 211)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(106, 29)
        Me.Button10.TabIndex = 228
        Me.Button10.Text = "Lista interventi"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(4, 281)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(113, 29)
        Me.Button11.TabIndex = 229
        Me.Button11.Text = "Foglio viaggio"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(124, 281)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(107, 29)
        Me.Button12.TabIndex = 230
        Me.Button12.Text = "Lista fogli viaggio"
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(123, 316)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(108, 29)
        Me.Button13.TabIndex = 231
        Me.Button13.Text = "Automezzi"
        '
        'frmchiamatehome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(765, 475)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.button7)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me.button2)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.idchiamata)
        Me.Controls.Add(Me.DayView1)
        Me.Controls.Add(Me.monthCalendar1)
        Me.Name = "frmchiamatehome"
        Me.Text = "frmchiamatehome"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents monthCalendar1 As System.Windows.Forms.MonthCalendar
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents idchiamata As System.Windows.Forms.Label
    Private WithEvents button7 As System.Windows.Forms.Button
    Private WithEvents button1 As System.Windows.Forms.Button
    Private WithEvents button2 As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents DayView1 As Calendar.DayView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NuovoAppuntamentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificaAppuntamentoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents Button3 As System.Windows.Forms.Button
    Private WithEvents Button4 As System.Windows.Forms.Button
    Private WithEvents Button5 As System.Windows.Forms.Button
    Private WithEvents Button6 As System.Windows.Forms.Button
    Private WithEvents Button8 As System.Windows.Forms.Button
    Private WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
    Private WithEvents Button10 As System.Windows.Forms.Button
    Private WithEvents Button11 As System.Windows.Forms.Button
    Private WithEvents Button12 As System.Windows.Forms.Button
    Private WithEvents Button13 As System.Windows.Forms.Button
End Class
