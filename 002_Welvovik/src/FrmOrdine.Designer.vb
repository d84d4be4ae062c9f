<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOrdine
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label1 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Me.tipo = New Welvovik.TestoG()
        Me.numero = New Welvovik.TestoG()
        Me.data = New Welvovik.TestoG()
        Me.codcli = New Welvovik.TestoG()
        Me.ragionecli = New System.Windows.Forms.Label()
        Me.OperatoreIns = New Welvovik.TestoG()
        Me.Note = New Welvovik.TestoG()
        Me.dettaglioaprezziivaesclusa = New System.Windows.Forms.CheckBox()
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.btn_salva = New System.Windows.Forms.Button()
        Me.btn_annulla = New System.Windows.Forms.Button()
        Me.btn_articoli = New System.Windows.Forms.Button()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tipo
        '
        Me.tipo.Location = New System.Drawing.Point(110, 9)
        Me.tipo.Name = "tipo"
        Me.tipo.Size = New System.Drawing.Size(40, 20)
        Me.tipo.TabIndex = 0
        Me.tipo.Tipo = 0
        '
        'numero
        '
        Me.numero.Location = New System.Drawing.Point(110, 35)
        Me.numero.Name = "numero"
        Me.numero.Size = New System.Drawing.Size(60, 20)
        Me.numero.TabIndex = 1
        Me.numero.Tipo = 0
        '
        'data
        '
        Me.data.Location = New System.Drawing.Point(110, 61)
        Me.data.Name = "data"
        Me.data.Size = New System.Drawing.Size(84, 20)
        Me.data.TabIndex = 2
        Me.data.Tipo = 1
        '
        'codcli
        '
        Me.codcli.Location = New System.Drawing.Point(110, 87)
        Me.codcli.Name = "codcli"
        Me.codcli.Size = New System.Drawing.Size(60, 20)
        Me.codcli.TabIndex = 3
        Me.codcli.Tipo = 0
        '
        'ragionecli
        '
        Me.ragionecli.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ragionecli.Location = New System.Drawing.Point(176, 87)
        Me.ragionecli.Name = "ragionecli"
        Me.ragionecli.Size = New System.Drawing.Size(300, 20)
        '
        'OperatoreIns
        '
        Me.OperatoreIns.Location = New System.Drawing.Point(110, 113)
        Me.OperatoreIns.Name = "OperatoreIns"
        Me.OperatoreIns.Size = New System.Drawing.Size(84, 20)
        Me.OperatoreIns.TabIndex = 4
        Me.OperatoreIns.Tipo = 0
        '
        'Note
        '
        Me.Note.Location = New System.Drawing.Point(110, 139)
        Me.Note.Name = "Note"
        Me.Note.Size = New System.Drawing.Size(366, 20)
        Me.Note.TabIndex = 5
        Me.Note.Tipo = 0
        '
        'dettaglioaprezziivaesclusa
        '
        Me.dettaglioaprezziivaesclusa.Location = New System.Drawing.Point(110, 165)
        Me.dettaglioaprezziivaesclusa.Name = "dettaglioaprezziivaesclusa"
        Me.dettaglioaprezziivaesclusa.Size = New System.Drawing.Size(250, 20)
        Me.dettaglioaprezziivaesclusa.TabIndex = 6
        Me.dettaglioaprezziivaesclusa.Text = "Dettaglio a prezzi iva esclusa"
        Me.dettaglioaprezziivaesclusa.UseVisualStyleBackColor = True
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.ReadOnly = True
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglia.Location = New System.Drawing.Point(12, 195)
        Me.griglia.Name = "griglia"
        Me.griglia.Size = New System.Drawing.Size(676, 220)
        Me.griglia.TabIndex = 7
        '
        'btn_salva
        '
        Me.btn_salva.Location = New System.Drawing.Point(571, 9)
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(117, 50)
        Me.btn_salva.TabIndex = 8
        Me.btn_salva.Text = "Salva"
        Me.btn_salva.UseVisualStyleBackColor = True
        '
        'btn_annulla
        '
        Me.btn_annulla.Location = New System.Drawing.Point(571, 65)
        Me.btn_annulla.Name = "btn_annulla"
        Me.btn_annulla.Size = New System.Drawing.Size(117, 29)
        Me.btn_annulla.TabIndex = 9
        Me.btn_annulla.Text = "Annulla"
        Me.btn_annulla.UseVisualStyleBackColor = True
        '
        'btn_articoli
        '
        Me.btn_articoli.Location = New System.Drawing.Point(571, 156)
        Me.btn_articoli.Name = "btn_articoli"
        Me.btn_articoli.Size = New System.Drawing.Size(117, 29)
        Me.btn_articoli.TabIndex = 10
        Me.btn_articoli.Text = "Articoli"
        Me.btn_articoli.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(12, 12)
        Label1.Name = "Label1"
        Label1.Text = "Tipo"
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(12, 38)
        Label2.Name = "Label2"
        Label2.Text = "Numero"
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Location = New System.Drawing.Point(12, 64)
        Label3.Name = "Label3"
        Label3.Text = "Data"
        '
        'Label4
        '
        Label4.AutoSize = True
        Label4.Location = New System.Drawing.Point(12, 90)
        Label4.Name = "Label4"
        Label4.Text = "Cliente"
        '
        'Label6
        '
        Label6.AutoSize = True
        Label6.Location = New System.Drawing.Point(12, 116)
        Label6.Name = "Label6"
        Label6.Text = "Operatore"
        '
        'Label7
        '
        Label7.AutoSize = True
        Label7.Location = New System.Drawing.Point(12, 142)
        Label7.Name = "Label7"
        Label7.Text = "Note"
        '
        'FrmOrdine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 430)
        Me.Controls.Add(Me.tipo)
        Me.Controls.Add(Me.numero)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Me.codcli)
        Me.Controls.Add(Me.ragionecli)
        Me.Controls.Add(Me.OperatoreIns)
        Me.Controls.Add(Me.Note)
        Me.Controls.Add(Me.dettaglioaprezziivaesclusa)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.btn_salva)
        Me.Controls.Add(Me.btn_annulla)
        Me.Controls.Add(Me.btn_articoli)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Label7)
        Me.KeyPreview = True
        Me.Name = "FrmOrdine"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ordine / preventivo"
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tipo As TestoG
    Friend WithEvents numero As TestoG
    Friend WithEvents data As TestoG
    Friend WithEvents codcli As TestoG
    Friend WithEvents ragionecli As System.Windows.Forms.Label
    Friend WithEvents OperatoreIns As TestoG
    Friend WithEvents Note As TestoG
    Friend WithEvents dettaglioaprezziivaesclusa As System.Windows.Forms.CheckBox
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
    Friend WithEvents btn_salva As System.Windows.Forms.Button
    Friend WithEvents btn_annulla As System.Windows.Forms.Button
    Friend WithEvents btn_articoli As System.Windows.Forms.Button
End Class
