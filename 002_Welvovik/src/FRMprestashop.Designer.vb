<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FRMprestashop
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
        Me.codice_txt = New System.Windows.Forms.TextBox()
        Me.Label_codice_txt = New System.Windows.Forms.Label()
        Me.nomeprodotto = New System.Windows.Forms.TextBox()
        Me.Label_nomeprodotto = New System.Windows.Forms.Label()
        Me.descrizioneweb = New System.Windows.Forms.TextBox()
        Me.Label_descrizioneweb = New System.Windows.Forms.Label()
        Me.ean_txt = New System.Windows.Forms.TextBox()
        Me.Label_ean_txt = New System.Windows.Forms.Label()
        Me.prezzoweb = New System.Windows.Forms.TextBox()
        Me.Label_prezzoweb = New System.Windows.Forms.Label()
        Me.quantitaweb = New System.Windows.Forms.TextBox()
        Me.Label_quantitaweb = New System.Windows.Forms.Label()
        Me.categoria_txt = New System.Windows.Forms.TextBox()
        Me.Label_categoria_txt = New System.Windows.Forms.Label()
        Me.idprodotto = New System.Windows.Forms.TextBox()
        Me.Label_idprodotto = New System.Windows.Forms.Label()
        Me.timagen_principal = New System.Windows.Forms.TextBox()
        Me.Label_timagen_principal = New System.Windows.Forms.Label()
        Me.note_txt = New System.Windows.Forms.TextBox()
        Me.c_attr_group_p = New System.Windows.Forms.ComboBox()
        Me.c_attr_group_s = New System.Windows.Forms.ComboBox()
        Me.listado_categorias = New System.Windows.Forms.TreeView()
        Me.opciones = New System.Windows.Forms.DataGridView()
        Me.btn_salva = New System.Windows.Forms.Button()
        CType(Me.opciones, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_codice_txt
        '
        Me.Label_codice_txt.AutoSize = True
        Me.Label_codice_txt.Location = New System.Drawing.Point(12, 15)
        Me.Label_codice_txt.Name = "Label_codice_txt"
        Me.Label_codice_txt.TabIndex = 0
        Me.Label_codice_txt.Text = "Codice"
        '
        'codice_txt
        '
        Me.codice_txt.Location = New System.Drawing.Point(100, 12)
        Me.codice_txt.Name = "codice_txt"
        Me.codice_txt.Size = New System.Drawing.Size(300, 20)
        Me.codice_txt.TabIndex = 1
        '
        'Label_nomeprodotto
        '
        Me.Label_nomeprodotto.AutoSize = True
        Me.Label_nomeprodotto.Location = New System.Drawing.Point(12, 41)
        Me.Label_nomeprodotto.Name = "Label_nomeprodotto"
        Me.Label_nomeprodotto.TabIndex = 2
        Me.Label_nomeprodotto.Text = "Nome"
        '
        'nomeprodotto
        '
        Me.nomeprodotto.Location = New System.Drawing.Point(100, 38)
        Me.nomeprodotto.Name = "nomeprodotto"
        Me.nomeprodotto.Size = New System.Drawing.Size(300, 20)
        Me.nomeprodotto.TabIndex = 3
        '
        'Label_descrizioneweb
        '
        Me.Label_descrizioneweb.AutoSize = True
        Me.Label_descrizioneweb.Location = New System.Drawing.Point(12, 67)
        Me.Label_descrizioneweb.Name = "Label_descrizioneweb"
        Me.Label_descrizioneweb.TabIndex = 4
        Me.Label_descrizioneweb.Text = "Descrizione"
        '
        'descrizioneweb
        '
        Me.descrizioneweb.Location = New System.Drawing.Point(100, 64)
        Me.descrizioneweb.Name = "descrizioneweb"
        Me.descrizioneweb.Size = New System.Drawing.Size(300, 20)
        Me.descrizioneweb.TabIndex = 5
        '
        'Label_ean_txt
        '
        Me.Label_ean_txt.AutoSize = True
        Me.Label_ean_txt.Location = New System.Drawing.Point(12, 93)
        Me.Label_ean_txt.Name = "Label_ean_txt"
        Me.Label_ean_txt.TabIndex = 6
        Me.Label_ean_txt.Text = "EAN"
        '
        'ean_txt
        '
        Me.ean_txt.Location = New System.Drawing.Point(100, 90)
        Me.ean_txt.Name = "ean_txt"
        Me.ean_txt.Size = New System.Drawing.Size(300, 20)
        Me.ean_txt.TabIndex = 7
        '
        'Label_prezzoweb
        '
        Me.Label_prezzoweb.AutoSize = True
        Me.Label_prezzoweb.Location = New System.Drawing.Point(12, 119)
        Me.Label_prezzoweb.Name = "Label_prezzoweb"
        Me.Label_prezzoweb.TabIndex = 8
        Me.Label_prezzoweb.Text = "Prezzo"
        '
        'prezzoweb
        '
        Me.prezzoweb.Location = New System.Drawing.Point(100, 116)
        Me.prezzoweb.Name = "prezzoweb"
        Me.prezzoweb.Size = New System.Drawing.Size(300, 20)
        Me.prezzoweb.TabIndex = 9
        '
        'Label_quantitaweb
        '
        Me.Label_quantitaweb.AutoSize = True
        Me.Label_quantitaweb.Location = New System.Drawing.Point(12, 145)
        Me.Label_quantitaweb.Name = "Label_quantitaweb"
        Me.Label_quantitaweb.TabIndex = 10
        Me.Label_quantitaweb.Text = "Quantità"
        '
        'quantitaweb
        '
        Me.quantitaweb.Location = New System.Drawing.Point(100, 142)
        Me.quantitaweb.Name = "quantitaweb"
        Me.quantitaweb.Size = New System.Drawing.Size(300, 20)
        Me.quantitaweb.TabIndex = 11
        '
        'Label_categoria_txt
        '
        Me.Label_categoria_txt.AutoSize = True
        Me.Label_categoria_txt.Location = New System.Drawing.Point(12, 171)
        Me.Label_categoria_txt.Name = "Label_categoria_txt"
        Me.Label_categoria_txt.TabIndex = 12
        Me.Label_categoria_txt.Text = "Categoria"
        '
        'categoria_txt
        '
        Me.categoria_txt.Location = New System.Drawing.Point(100, 168)
        Me.categoria_txt.Name = "categoria_txt"
        Me.categoria_txt.Size = New System.Drawing.Size(300, 20)
        Me.categoria_txt.TabIndex = 13
        '
        'Label_idprodotto
        '
        Me.Label_idprodotto.AutoSize = True
        Me.Label_idprodotto.Location = New System.Drawing.Point(12, 197)
        Me.Label_idprodotto.Name = "Label_idprodotto"
        Me.Label_idprodotto.TabIndex = 14
        Me.Label_idprodotto.Text = "Id prodotto"
        '
        'idprodotto
        '
        Me.idprodotto.Location = New System.Drawing.Point(100, 194)
        Me.idprodotto.Name = "idprodotto"
        Me.idprodotto.Size = New System.Drawing.Size(300, 20)
        Me.idprodotto.TabIndex = 15
        '
        'Label_timagen_principal
        '
        Me.Label_timagen_principal.AutoSize = True
        Me.Label_timagen_principal.Location = New System.Drawing.Point(12, 223)
        Me.Label_timagen_principal.Name = "Label_timagen_principal"
        Me.Label_timagen_principal.TabIndex = 16
        Me.Label_timagen_principal.Text = "Immagine"
        '
        'timagen_principal
        '
        Me.timagen_principal.Location = New System.Drawing.Point(100, 220)
        Me.timagen_principal.Name = "timagen_principal"
        Me.timagen_principal.Size = New System.Drawing.Size(300, 20)
        Me.timagen_principal.TabIndex = 17
        '
        'note_txt
        '
        Me.note_txt.Location = New System.Drawing.Point(100, 246)
        Me.note_txt.Multiline = True
        Me.note_txt.Name = "note_txt"
        Me.note_txt.Size = New System.Drawing.Size(300, 80)
        Me.note_txt.TabIndex = 20
        '
        'c_attr_group_p
        '
        Me.c_attr_group_p.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.c_attr_group_p.Location = New System.Drawing.Point(420, 12)
        Me.c_attr_group_p.Name = "c_attr_group_p"
        Me.c_attr_group_p.Size = New System.Drawing.Size(150, 21)
        Me.c_attr_group_p.TabIndex = 21
        '
        'c_attr_group_s
        '
        Me.c_attr_group_s.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.c_attr_group_s.Location = New System.Drawing.Point(580, 12)
        Me.c_attr_group_s.Name = "c_attr_group_s"
        Me.c_attr_group_s.Size = New System.Drawing.Size(150, 21)
        Me.c_attr_group_s.TabIndex = 22
        '
        'opciones
        '
        Me.opciones.AllowUserToAddRows = False
        Me.opciones.Location = New System.Drawing.Point(420, 40)
        Me.opciones.Name = "opciones"
        Me.opciones.Size = New System.Drawing.Size(310, 150)
        Me.opciones.TabIndex = 23
        '
        'listado_categorias
        '
        Me.listado_categorias.Location = New System.Drawing.Point(420, 200)
        Me.listado_categorias.Name = "listado_categorias"
        Me.listado_categorias.Size = New System.Drawing.Size(310, 140)
        Me.listado_categorias.TabIndex = 24
        '
        'btn_salva
        '
        Me.btn_salva.Location = New System.Drawing.Point(630, 350)
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(100, 30)
        Me.btn_salva.TabIndex = 25
        Me.btn_salva.Text = "Salva"
        Me.btn_salva.UseVisualStyleBackColor = True
        '
        'FRMprestashop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(744, 392)
        Me.Controls.Add(Me.codice_txt)
        Me.Controls.Add(Me.Label_codice_txt)
        Me.Controls.Add(Me.nomeprodotto)
        Me.Controls.Add(Me.Label_nomeprodotto)
        Me.Controls.Add(Me.descrizioneweb)
        Me.Controls.Add(Me.Label_descrizioneweb)
        Me.Controls.Add(Me.ean_txt)
        Me.Controls.Add(Me.Label_ean_txt)
        Me.Controls.Add(Me.prezzoweb)
        Me.Controls.Add(Me.Label_prezzoweb)
        Me.Controls.Add(Me.quantitaweb)
        Me.Controls.Add(Me.Label_quantitaweb)
        Me.Controls.Add(Me.categoria_txt)
        Me.Controls.Add(Me.Label_categoria_txt)
        Me.Controls.Add(Me.idprodotto)
        Me.Controls.Add(Me.Label_idprodotto)
        Me.Controls.Add(Me.timagen_principal)
        Me.Controls.Add(Me.Label_timagen_principal)
        Me.Controls.Add(Me.note_txt)
        Me.Controls.Add(Me.c_attr_group_p)
        Me.Controls.Add(Me.c_attr_group_s)
        Me.Controls.Add(Me.opciones)
        Me.Controls.Add(Me.listado_categorias)
        Me.Controls.Add(Me.btn_salva)
        Me.Name = "FRMprestashop"
        Me.Text = "Scheda prodotto Prestashop"
        CType(Me.opciones, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents codice_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label_codice_txt As System.Windows.Forms.Label
    Friend WithEvents nomeprodotto As System.Windows.Forms.TextBox
    Friend WithEvents Label_nomeprodotto As System.Windows.Forms.Label
    Friend WithEvents descrizioneweb As System.Windows.Forms.TextBox
    Friend WithEvents Label_descrizioneweb As System.Windows.Forms.Label
    Friend WithEvents ean_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label_ean_txt As System.Windows.Forms.Label
    Friend WithEvents prezzoweb As System.Windows.Forms.TextBox
    Friend WithEvents Label_prezzoweb As System.Windows.Forms.Label
    Friend WithEvents quantitaweb As System.Windows.Forms.TextBox
    Friend WithEvents Label_quantitaweb As System.Windows.Forms.Label
    Friend WithEvents categoria_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label_categoria_txt As System.Windows.Forms.Label
    Friend WithEvents idprodotto As System.Windows.Forms.TextBox
    Friend WithEvents Label_idprodotto As System.Windows.Forms.Label
    Friend WithEvents timagen_principal As System.Windows.Forms.TextBox
    Friend WithEvents Label_timagen_principal As System.Windows.Forms.Label
    Friend WithEvents note_txt As System.Windows.Forms.TextBox
    Friend WithEvents c_attr_group_p As System.Windows.Forms.ComboBox
    Friend WithEvents c_attr_group_s As System.Windows.Forms.ComboBox
    Friend WithEvents listado_categorias As System.Windows.Forms.TreeView
    Friend WithEvents opciones As System.Windows.Forms.DataGridView
    Friend WithEvents btn_salva As System.Windows.Forms.Button
End Class
