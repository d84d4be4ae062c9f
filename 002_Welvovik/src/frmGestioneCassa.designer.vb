<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGestioneCassa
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
    'Può essere modificata in .  Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label1 As System.Windows.Forms.Label
        Dim lblCodice As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label5 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label13 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Griglia = New System.Windows.Forms.DataGridView()
        Me.Id = New Welvovik.TestoG()
        Me.Tipodoc = New Welvovik.TestoG()
        Me.Importo = New Welvovik.TestoG()
        Me.Note = New Welvovik.TestoG()
        Me.Btn_elimina = New System.Windows.Forms.Button()
        Me.btn_salva = New System.Windows.Forms.Button()
        Me.btn_elencoarticoli = New System.Windows.Forms.Button()
        Me.Btn_Stampa = New System.Windows.Forms.Button()
        Me.btn_archiviotipoincasso = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.data = New Welvovik.TestoG()
        Me.Ora = New Welvovik.TestoG()
        Me.datadoc = New Welvovik.TestoG()
        Me.Numdoc = New Welvovik.TestoG()
        Me.Noperazione = New Welvovik.TestoG()
        Me.Rimanenza = New Welvovik.TestoG()
        Me.Tipodocfiltro = New Welvovik.TestoG()
        Me.notefiltro = New Welvovik.TestoG()
        Me.datafiltro = New Welvovik.TestoG()
        Me.datafiltrochk = New System.Windows.Forms.CheckBox()
        Me.Idtipo = New System.Windows.Forms.ListBox()
        Me.nomeutente = New Welvovik.TestoG()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Label1 = New System.Windows.Forms.Label()
        lblCodice = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label5 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label13 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(151, 87)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(102, 20)
        Label1.TabIndex = 18
        Label1.Text = "Note"
        '
        'lblCodice
        '
        lblCodice.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        lblCodice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblCodice.Location = New System.Drawing.Point(151, 12)
        lblCodice.Name = "lblCodice"
        lblCodice.Size = New System.Drawing.Size(102, 20)
        lblCodice.TabIndex = 17
        lblCodice.Text = "Id"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(151, 112)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(102, 20)
        Label2.TabIndex = 27
        Label2.Text = "Tipo doc."
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(151, 62)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(102, 20)
        Label5.TabIndex = 633
        Label5.Text = "Importo"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(151, 37)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(102, 20)
        Label3.TabIndex = 643
        Label3.Text = "Data"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(151, 135)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(102, 20)
        Label4.TabIndex = 647
        Label4.Text = "Data doc."
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(151, 158)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(102, 20)
        Label6.TabIndex = 649
        Label6.Text = "Num. doc"
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(341, 12)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(102, 20)
        Label7.TabIndex = 650
        Label7.Text = "N. operazione"
        '
        'Label9
        '
        Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(640, 200)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(102, 20)
        Label9.TabIndex = 655
        Label9.Text = "Tipo doc."
        '
        'Label10
        '
        Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(640, 176)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(221, 20)
        Label10.TabIndex = 656
        Label10.Text = "Filtri"
        '
        'Label11
        '
        Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(640, 223)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(102, 20)
        Label11.TabIndex = 658
        Label11.Text = "Note"
        '
        'Label12
        '
        Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(640, 246)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(102, 20)
        Label12.TabIndex = 660
        Label12.Text = "Data"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(412, 112)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(174, 20)
        Label13.TabIndex = 662
        Label13.Text = "Tipo incasso"
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(151, 181)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(102, 20)
        Label14.TabIndex = 665
        Label14.Text = "Operatore"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(532, 12)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(102, 20)
        Me.Label8.TabIndex = 652
        Me.Label8.Text = "Rimanenza"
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
        Me.Griglia.Location = New System.Drawing.Point(3, 287)
        Me.Griglia.Name = "Griglia"
        Me.Griglia.ReadOnly = True
        Me.Griglia.RowHeadersVisible = False
        Me.Griglia.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Griglia.Size = New System.Drawing.Size(860, 130)
        Me.Griglia.TabIndex = 23
        '
        'Id
        '
        Me.Id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Id.Location = New System.Drawing.Point(259, 10)
        Me.Id.Name = "Id"
        Me.Id.Size = New System.Drawing.Size(65, 20)
        Me.Id.TabIndex = 25
        Me.Id.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Id.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'Tipodoc
        '
        Me.Tipodoc.Location = New System.Drawing.Point(259, 111)
        Me.Tipodoc.Name = "Tipodoc"
        Me.Tipodoc.Size = New System.Drawing.Size(113, 20)
        Me.Tipodoc.TabIndex = 2
        Me.Tipodoc.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'Importo
        '
        Me.Importo.Location = New System.Drawing.Point(259, 61)
        Me.Importo.Name = "Importo"
        Me.Importo.Size = New System.Drawing.Size(113, 20)
        Me.Importo.TabIndex = 0
        Me.Importo.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'Note
        '
        Me.Note.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Note.Location = New System.Drawing.Point(259, 86)
        Me.Note.Name = "Note"
        Me.Note.Size = New System.Drawing.Size(441, 20)
        Me.Note.TabIndex = 1
        Me.Note.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'Btn_elimina
        '
        Me.Btn_elimina.Location = New System.Drawing.Point(3, 44)
        Me.Btn_elimina.Name = "Btn_elimina"
        Me.Btn_elimina.Size = New System.Drawing.Size(132, 31)
        Me.Btn_elimina.TabIndex = 7
        Me.Btn_elimina.Text = "Elimina"
        Me.Btn_elimina.UseVisualStyleBackColor = True
        '
        'btn_salva
        '
        Me.btn_salva.Location = New System.Drawing.Point(3, 12)
        Me.btn_salva.Name = "btn_salva"
        Me.btn_salva.Size = New System.Drawing.Size(132, 31)
        Me.btn_salva.TabIndex = 6
        Me.btn_salva.Text = "Salva"
        Me.btn_salva.UseVisualStyleBackColor = True
        '
        'btn_elencoarticoli
        '
        Me.btn_elencoarticoli.Location = New System.Drawing.Point(3, 81)
        Me.btn_elencoarticoli.Name = "btn_elencoarticoli"
        Me.btn_elencoarticoli.Size = New System.Drawing.Size(132, 31)
        Me.btn_elencoarticoli.TabIndex = 8
        Me.btn_elencoarticoli.Text = "Elenco articoli"
        Me.btn_elencoarticoli.UseVisualStyleBackColor = True
        '
        'Btn_Stampa
        '
        Me.Btn_Stampa.Location = New System.Drawing.Point(3, 118)
        Me.Btn_Stampa.Name = "Btn_Stampa"
        Me.Btn_Stampa.Size = New System.Drawing.Size(132, 31)
        Me.Btn_Stampa.TabIndex = 9
        Me.Btn_Stampa.Text = "Stampa"
        Me.Btn_Stampa.UseVisualStyleBackColor = True
        '
        'btn_archiviotipoincasso
        '
        Me.btn_archiviotipoincasso.Location = New System.Drawing.Point(3, 199)
        Me.btn_archiviotipoincasso.Name = "btn_archiviotipoincasso"
        Me.btn_archiviotipoincasso.Size = New System.Drawing.Size(132, 31)
        Me.btn_archiviotipoincasso.TabIndex = 10
        Me.btn_archiviotipoincasso.Text = "Archivio tipo incasso"
        Me.btn_archiviotipoincasso.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(3, 234)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(132, 31)
        Me.btn_chiudi.TabIndex = 11
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'data
        '
        Me.data.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.data.Location = New System.Drawing.Point(259, 35)
        Me.data.Name = "data"
        Me.data.Size = New System.Drawing.Size(113, 20)
        Me.data.TabIndex = 644
        Me.data.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.data.Tipo = Welvovik.TestoG.Tipi.Data
        '
        'Ora
        '
        Me.Ora.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Ora.Location = New System.Drawing.Point(378, 35)
        Me.Ora.Name = "Ora"
        Me.Ora.Size = New System.Drawing.Size(65, 20)
        Me.Ora.TabIndex = 645
        Me.Ora.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Ora.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'datadoc
        '
        Me.datadoc.Location = New System.Drawing.Point(259, 133)
        Me.datadoc.Name = "datadoc"
        Me.datadoc.Size = New System.Drawing.Size(113, 20)
        Me.datadoc.TabIndex = 3
        Me.datadoc.Tipo = Welvovik.TestoG.Tipi.Data
        '
        'Numdoc
        '
        Me.Numdoc.Location = New System.Drawing.Point(259, 156)
        Me.Numdoc.Name = "Numdoc"
        Me.Numdoc.Size = New System.Drawing.Size(113, 20)
        Me.Numdoc.TabIndex = 4
        Me.Numdoc.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'Noperazione
        '
        Me.Noperazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Noperazione.Location = New System.Drawing.Point(449, 10)
        Me.Noperazione.Name = "Noperazione"
        Me.Noperazione.Size = New System.Drawing.Size(65, 20)
        Me.Noperazione.TabIndex = 651
        Me.Noperazione.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Noperazione.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'Rimanenza
        '
        Me.Rimanenza.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Rimanenza.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Rimanenza.Location = New System.Drawing.Point(640, 10)
        Me.Rimanenza.Name = "Rimanenza"
        Me.Rimanenza.Size = New System.Drawing.Size(127, 35)
        Me.Rimanenza.TabIndex = 653
        Me.Rimanenza.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Rimanenza.Tipo = Welvovik.TestoG.Tipi.Valuta
        Me.Rimanenza.Visible = False
        '
        'Tipodocfiltro
        '
        Me.Tipodocfiltro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tipodocfiltro.Location = New System.Drawing.Point(748, 199)
        Me.Tipodocfiltro.Name = "Tipodocfiltro"
        Me.Tipodocfiltro.Size = New System.Drawing.Size(113, 20)
        Me.Tipodocfiltro.TabIndex = 12
        Me.Tipodocfiltro.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'notefiltro
        '
        Me.notefiltro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.notefiltro.Location = New System.Drawing.Point(748, 222)
        Me.notefiltro.Name = "notefiltro"
        Me.notefiltro.Size = New System.Drawing.Size(113, 20)
        Me.notefiltro.TabIndex = 13
        Me.notefiltro.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'datafiltro
        '
        Me.datafiltro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.datafiltro.Location = New System.Drawing.Point(748, 245)
        Me.datafiltro.Name = "datafiltro"
        Me.datafiltro.Size = New System.Drawing.Size(113, 20)
        Me.datafiltro.TabIndex = 14
        Me.datafiltro.Tipo = Welvovik.TestoG.Tipi.Data
        '
        'datafiltrochk
        '
        Me.datafiltrochk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.datafiltrochk.AutoSize = True
        Me.datafiltrochk.Location = New System.Drawing.Point(788, 155)
        Me.datafiltrochk.Name = "datafiltrochk"
        Me.datafiltrochk.Size = New System.Drawing.Size(75, 17)
        Me.datafiltrochk.TabIndex = 15
        Me.datafiltrochk.Text = "Non attivo"
        Me.datafiltrochk.UseVisualStyleBackColor = True
        '
        'Idtipo
        '
        Me.Idtipo.FormattingEnabled = True
        Me.Idtipo.Location = New System.Drawing.Point(411, 135)
        Me.Idtipo.Name = "Idtipo"
        Me.Idtipo.Size = New System.Drawing.Size(175, 108)
        Me.Idtipo.TabIndex = 16
        '
        'nomeutente
        '
        Me.nomeutente.Location = New System.Drawing.Point(259, 179)
        Me.nomeutente.Name = "nomeutente"
        Me.nomeutente.Size = New System.Drawing.Size(113, 20)
        Me.nomeutente.TabIndex = 5
        Me.nomeutente.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(3, 150)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(132, 31)
        Me.Button1.TabIndex = 666
        Me.Button1.Text = "Storico"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(378, 61)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(181, 21)
        Me.Button2.TabIndex = 667
        Me.Button2.Text = "Calcola venduto del giorno"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frmGestioneCassa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(868, 429)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.nomeutente)
        Me.Controls.Add(Label14)
        Me.Controls.Add(Me.Idtipo)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Me.datafiltrochk)
        Me.Controls.Add(Me.datafiltro)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Me.notefiltro)
        Me.Controls.Add(Label11)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Me.Tipodocfiltro)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Me.Rimanenza)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Noperazione)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.Numdoc)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.datadoc)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.Ora)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.btn_archiviotipoincasso)
        Me.Controls.Add(Me.Btn_Stampa)
        Me.Controls.Add(Me.btn_elencoarticoli)
        Me.Controls.Add(Me.Btn_elimina)
        Me.Controls.Add(Me.btn_salva)
        Me.Controls.Add(Me.Tipodoc)
        Me.Controls.Add(Me.Importo)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.Note)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.Id)
        Me.Controls.Add(Me.Griglia)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblCodice)
        Me.KeyPreview = True
        Me.Name = "frmGestioneCassa"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gestione cassa"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Griglia As System.Windows.Forms.DataGridView
    Friend WithEvents Id As Welvovik.TestoG
    Friend WithEvents Note As Welvovik.TestoG
    Friend WithEvents Importo As Welvovik.TestoG
    Friend WithEvents Tipodoc As Welvovik.TestoG
    Friend WithEvents Btn_elimina As System.Windows.Forms.Button
    Friend WithEvents btn_salva As System.Windows.Forms.Button
    Friend WithEvents btn_elencoarticoli As System.Windows.Forms.Button
    Friend WithEvents Btn_Stampa As System.Windows.Forms.Button
    Friend WithEvents btn_archiviotipoincasso As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents data As Welvovik.TestoG
    Friend WithEvents Ora As Welvovik.TestoG
    Friend WithEvents datadoc As Welvovik.TestoG
    Friend WithEvents Numdoc As Welvovik.TestoG
    Friend WithEvents Noperazione As Welvovik.TestoG
    Friend WithEvents Rimanenza As Welvovik.TestoG
    Friend WithEvents Tipodocfiltro As Welvovik.TestoG
    Friend WithEvents notefiltro As Welvovik.TestoG
    Friend WithEvents datafiltro As Welvovik.TestoG
    Friend WithEvents datafiltrochk As System.Windows.Forms.CheckBox
    Friend WithEvents Idtipo As System.Windows.Forms.ListBox
    Friend WithEvents nomeutente As Welvovik.TestoG
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
