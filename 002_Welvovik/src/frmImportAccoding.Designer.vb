<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportAccoding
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
        Dim Label2 As System.Windows.Forms.Label
        Me.Dallatabella = New System.Windows.Forms.ComboBox()
        Me.Allatabella = New System.Windows.Forms.ComboBox()
        Me.ListBoxdalla = New System.Windows.Forms.ListBox()
        Me.ListBoxalla = New System.Windows.Forms.ListBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.chksvuota = New System.Windows.Forms.CheckBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 15)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(125, 20)
        Label1.TabIndex = 274
        Label1.Text = "Dalla tabella"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(358, 15)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(125, 20)
        Label2.TabIndex = 276
        Label2.Text = "Alla tabella"
        '
        'Dallatabella
        '
        Me.Dallatabella.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Dallatabella.FormattingEnabled = True
        Me.Dallatabella.Location = New System.Drawing.Point(12, 38)
        Me.Dallatabella.Name = "Dallatabella"
        Me.Dallatabella.Size = New System.Drawing.Size(272, 21)
        Me.Dallatabella.TabIndex = 0
        '
        'Allatabella
        '
        Me.Allatabella.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Allatabella.FormattingEnabled = True
        Me.Allatabella.Location = New System.Drawing.Point(358, 38)
        Me.Allatabella.Name = "Allatabella"
        Me.Allatabella.Size = New System.Drawing.Size(272, 21)
        Me.Allatabella.TabIndex = 275
        '
        'ListBoxdalla
        '
        Me.ListBoxdalla.FormattingEnabled = True
        Me.ListBoxdalla.Location = New System.Drawing.Point(12, 65)
        Me.ListBoxdalla.Name = "ListBoxdalla"
        Me.ListBoxdalla.Size = New System.Drawing.Size(272, 186)
        Me.ListBoxdalla.Sorted = True
        Me.ListBoxdalla.TabIndex = 277
        '
        'ListBoxalla
        '
        Me.ListBoxalla.FormattingEnabled = True
        Me.ListBoxalla.Location = New System.Drawing.Point(358, 65)
        Me.ListBoxalla.Name = "ListBoxalla"
        Me.ListBoxalla.Size = New System.Drawing.Size(272, 186)
        Me.ListBoxalla.Sorted = True
        Me.ListBoxalla.TabIndex = 278
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(297, 124)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 33)
        Me.Button1.TabIndex = 279
        Me.Button1.Text = "<->"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglia.Location = New System.Drawing.Point(12, 277)
        Me.griglia.Name = "griglia"
        Me.griglia.RowHeadersVisible = False
        Me.griglia.Size = New System.Drawing.Size(509, 213)
        Me.griglia.TabIndex = 280
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(527, 277)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(103, 33)
        Me.Button2.TabIndex = 281
        Me.Button2.Text = "Esegui"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'chksvuota
        '
        Me.chksvuota.AutoSize = True
        Me.chksvuota.Checked = True
        Me.chksvuota.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chksvuota.Location = New System.Drawing.Point(527, 316)
        Me.chksvuota.Name = "chksvuota"
        Me.chksvuota.Size = New System.Drawing.Size(156, 17)
        Me.chksvuota.TabIndex = 282
        Me.chksvuota.Text = "Svuota tabella destinazione"
        Me.chksvuota.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(209, 9)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 283
        Me.Button3.Text = "Leggi"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'frmImportAccoding
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(706, 502)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.chksvuota)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ListBoxalla)
        Me.Controls.Add(Me.ListBoxdalla)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Allatabella)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.Dallatabella)
        Me.Name = "frmImportAccoding"
        Me.Text = "frmImportAccoding"
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Dallatabella As ComboBox
    Friend WithEvents Allatabella As ComboBox
    Friend WithEvents ListBoxdalla As ListBox
    Friend WithEvents ListBoxalla As ListBox
    Friend WithEvents Button1 As Button
    Friend WithEvents griglia As DataGridView
    Friend WithEvents Button2 As Button
    Friend WithEvents chksvuota As CheckBox
    Friend WithEvents Button3 As Button
End Class
