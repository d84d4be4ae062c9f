<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmclientiestrattoconto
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
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Me.codice = New Welvovik.TestoG()
        Me.sottoconto = New Welvovik.TestoG()
        Me.descrizione = New Welvovik.TestoG()
        Me.dalladata = New Welvovik.TestoG()
        Me.alladata = New Welvovik.TestoG()
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.Aggiorna = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Btn_chiudi = New System.Windows.Forms.Button()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(12, 12)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(125, 20)
        Label1.TabIndex = 100
        Label1.Text = "Conto"
        '
        'codice
        '
        Me.codice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.codice.Location = New System.Drawing.Point(143, 12)
        Me.codice.Name = "codice"
        Me.codice.Size = New System.Drawing.Size(93, 20)
        Me.codice.TabIndex = 0
        Me.codice.Tipo = Welvovik.TestoG.TC.NORMALETXT
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(12, 38)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(125, 20)
        Label2.TabIndex = 101
        Label2.Text = "Sottoconto"
        '
        'sottoconto
        '
        Me.sottoconto.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.sottoconto.Location = New System.Drawing.Point(143, 38)
        Me.sottoconto.Name = "sottoconto"
        Me.sottoconto.Size = New System.Drawing.Size(93, 20)
        Me.sottoconto.TabIndex = 1
        Me.sottoconto.Tipo = Welvovik.TestoG.TC.NORMALETXT
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(12, 64)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(125, 20)
        Label3.TabIndex = 102
        Label3.Text = "Descrizione"
        '
        'descrizione
        '
        Me.descrizione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.descrizione.Location = New System.Drawing.Point(143, 64)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.Size = New System.Drawing.Size(400, 20)
        Me.descrizione.TabIndex = 2
        Me.descrizione.Tipo = Welvovik.TestoG.TC.NORMALETXT
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(12, 90)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(125, 20)
        Label4.TabIndex = 103
        Label4.Text = "Dalla data"
        '
        'dalladata
        '
        Me.dalladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dalladata.Location = New System.Drawing.Point(143, 90)
        Me.dalladata.Name = "dalladata"
        Me.dalladata.Size = New System.Drawing.Size(93, 20)
        Me.dalladata.TabIndex = 3
        Me.dalladata.Tipo = Welvovik.TestoG.TC.DATACAL
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(12, 116)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(125, 20)
        Label5.TabIndex = 104
        Label5.Text = "Alla data"
        '
        'alladata
        '
        Me.alladata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.alladata.Location = New System.Drawing.Point(143, 116)
        Me.alladata.Name = "alladata"
        Me.alladata.Size = New System.Drawing.Size(93, 20)
        Me.alladata.TabIndex = 4
        Me.alladata.Tipo = Welvovik.TestoG.TC.DATACAL
        '
        'Griglia
        '
        Me.Griglia.AllowUserToAddRows = False
        Me.Griglia.AllowUserToDeleteRows = False
        Me.Griglia.AllowUserToResizeRows = False
        Me.Griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Griglia.Location = New System.Drawing.Point(12, 148)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.ReadOnly = True
        Me.Griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Griglia.Size = New System.Drawing.Size(860, 412)
        Me.Griglia.TabIndex = 5
        '
        'Aggiorna
        '
        Me.Aggiorna.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Aggiorna.Location = New System.Drawing.Point(878, 12)
        Me.Aggiorna.Name = "Aggiorna"
        Me.Aggiorna.Size = New System.Drawing.Size(102, 30)
        Me.Aggiorna.TabIndex = 6
        Me.Aggiorna.Text = "Aggiorna"
        Me.Aggiorna.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(878, 48)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(102, 30)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Stampa"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Btn_chiudi
        '
        Me.Btn_chiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Btn_chiudi.Location = New System.Drawing.Point(878, 84)
        Me.Btn_chiudi.Name = "Btn_chiudi"
        Me.Btn_chiudi.Size = New System.Drawing.Size(102, 30)
        Me.Btn_chiudi.TabIndex = 8
        Me.Btn_chiudi.Text = "Chiudi"
        Me.Btn_chiudi.UseVisualStyleBackColor = True
        '
        'frmclientiestrattoconto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Btn_chiudi
        Me.ClientSize = New System.Drawing.Size(992, 572)
        Me.Controls.Add(Me.Btn_chiudi)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Aggiorna)
        Me.Controls.Add(Me.Griglia)
        Me.Controls.Add(Me.alladata)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.dalladata)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.sottoconto)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.codice)
        Me.Controls.Add(Label1)
        Me.KeyPreview = True
        Me.Name = "frmclientiestrattoconto"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Mastrino"
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents codice As Welvovik.TestoG
    Friend WithEvents sottoconto As Welvovik.TestoG
    Friend WithEvents descrizione As Welvovik.TestoG
    Friend WithEvents dalladata As Welvovik.TestoG
    Friend WithEvents alladata As Welvovik.TestoG
    Friend WithEvents Griglia As System.Windows.Forms.DataGridView
    Friend WithEvents Aggiorna As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Btn_chiudi As System.Windows.Forms.Button
End Class
