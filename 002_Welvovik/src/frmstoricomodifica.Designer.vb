<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmstoricomodifica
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
        Me.descrizione = New System.Windows.Forms.Label()
        Me.Bt_annulla = New System.Windows.Forms.Button()
        Me.CODICE = New System.Windows.Forms.Label()
        Me.idarticolo = New System.Windows.Forms.Label()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.idstorico = New System.Windows.Forms.Label()
        Me.btn_elimina = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ragioneCli = New System.Windows.Forms.Label()
        Me.DescrizioneMovimento = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.nuovocodice = New Welvovik.TestoG()
        Me.um = New Welvovik.TestoG()
        Me.data = New Welvovik.TestoG()
        Me.note = New Welvovik.TestoG()
        Me.tipodocumento = New Welvovik.TestoG()
        Me.tipomov = New Welvovik.TestoG()
        Me.codclifor = New Welvovik.TestoG()
        Me.lotto = New Welvovik.TestoG()
        Me.datascadenza = New Welvovik.TestoG()
        Me.prezzou = New Welvovik.TestoG()
        Me.numerodoc = New Welvovik.TestoG()
        Me.datadoc = New Welvovik.TestoG()
        Me.quantita = New Welvovik.TestoG()
        Me.costou = New Welvovik.TestoG()
        Me.numeroseriale = New Welvovik.TestoG()
        Me.dittatrasportatrice = New Welvovik.TestoG()
        Me.vettore = New Welvovik.TestoG()
        Me.bda = New Welvovik.TestoG()
        Me.numerospedizione = New Welvovik.TestoG()
        Me.codfornitoreda = New Welvovik.TestoG()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.quantita2 = New Welvovik.TestoG()
        Me.bollettato = New System.Windows.Forms.CheckBox()
        Me.IdNumberFattura = New System.Windows.Forms.Label()
        Me.idfatturearticoli = New System.Windows.Forms.Label()
        Me.fidelity = New Welvovik.TestoG()
        Me.prezzononscontato = New Welvovik.TestoG()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.LottoEsaurito = New System.Windows.Forms.CheckBox()
        Me.EliminaSenzaReintegro = New System.Windows.Forms.CheckBox()
        Me.subLotto = New Welvovik.TestoG()
        Me.Cassanstorico = New Welvovik.TestoG()
        Dim Label8 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label4 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label1 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label7 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label2 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label48 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label47 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label3 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label5 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label6 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label24 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label9 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label10 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label11 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label12 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label13 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label14 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label15 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label16 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label17 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label18 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label19 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label21 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label22 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label23 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label25 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Dim Label26 As System.Windows.Forms.Label = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(160, 40)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(99, 20)
        Label8.TabIndex = 280
        Label8.Text = "Descrizione"
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Location = New System.Drawing.Point(160, 133)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(99, 20)
        Label4.TabIndex = 277
        Label4.Text = "Prezzo U."
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(160, 186)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(99, 20)
        Label1.TabIndex = 275
        Label1.Text = "Num. doc."
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(160, 9)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(99, 20)
        Label7.TabIndex = 274
        Label7.Text = "Articolo prima"
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(160, 157)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(99, 20)
        Label2.TabIndex = 271
        Label2.Text = "Data doc."
        '
        'Label48
        '
        Label48.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label48.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label48.Location = New System.Drawing.Point(160, 110)
        Label48.Name = "Label48"
        Label48.Size = New System.Drawing.Size(99, 20)
        Label48.TabIndex = 270
        Label48.Text = "Costo U."
        '
        'Label47
        '
        Label47.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label47.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label47.Location = New System.Drawing.Point(160, 84)
        Label47.Name = "Label47"
        Label47.Size = New System.Drawing.Size(99, 20)
        Label47.TabIndex = 269
        Label47.Text = "Quantità"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(160, 216)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(99, 20)
        Label3.TabIndex = 287
        Label3.Text = "Lotto"
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label5.Location = New System.Drawing.Point(160, 266)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(99, 20)
        Label5.TabIndex = 286
        Label5.Text = "Data scadenza"
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(160, 298)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(99, 20)
        Label6.TabIndex = 290
        Label6.Text = "Cod. anagrafica"
        '
        'Label24
        '
        Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label24.Location = New System.Drawing.Point(160, 322)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(99, 20)
        Label24.TabIndex = 293
        Label24.Text = "Cod. movimento"
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(355, 188)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(109, 20)
        Label9.TabIndex = 296
        Label9.Text = "Tipo doc."
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(160, 345)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(99, 20)
        Label10.TabIndex = 298
        Label10.Text = "Note"
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(355, 159)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(109, 20)
        Label11.TabIndex = 300
        Label11.Text = "Data mov."
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(555, 84)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(46, 20)
        Label12.TabIndex = 302
        Label12.Text = "UM"
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label13.Location = New System.Drawing.Point(681, 106)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(189, 20)
        Label13.TabIndex = 304
        Label13.Text = "Cambio codice articolo"
        '
        'Label14
        '
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(160, 368)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(99, 20)
        Label14.TabIndex = 307
        Label14.Text = "Numero seriale"
        '
        'Label15
        '
        Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label15.Location = New System.Drawing.Point(160, 391)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(99, 20)
        Label15.TabIndex = 309
        Label15.Text = "Ditta trasporto"
        '
        'Label16
        '
        Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label16.Location = New System.Drawing.Point(160, 414)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(99, 20)
        Label16.TabIndex = 311
        Label16.Text = "Vettore"
        '
        'Label17
        '
        Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label17.Location = New System.Drawing.Point(160, 437)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(99, 20)
        Label17.TabIndex = 313
        Label17.Text = "BDA"
        '
        'Label18
        '
        Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label18.Location = New System.Drawing.Point(365, 437)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(99, 20)
        Label18.TabIndex = 315
        Label18.Text = "Numero spedizione"
        '
        'Label19
        '
        Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label19.Location = New System.Drawing.Point(160, 461)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(99, 20)
        Label19.TabIndex = 317
        Label19.Text = "Cod. fornitore da"
        '
        'Label21
        '
        Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label21.Location = New System.Drawing.Point(355, 84)
        Label21.Name = "Label21"
        Label21.Size = New System.Drawing.Size(99, 20)
        Label21.TabIndex = 320
        Label21.Text = "Quantità 2"
        '
        'Label22
        '
        Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label22.Location = New System.Drawing.Point(355, 266)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(99, 20)
        Label22.TabIndex = 325
        Label22.Text = "Fidelity card"
        '
        'Label23
        '
        Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label23.Location = New System.Drawing.Point(355, 133)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(109, 20)
        Label23.TabIndex = 327
        Label23.Text = "Prezzo non scontato"
        '
        'Label25
        '
        Label25.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label25.Location = New System.Drawing.Point(160, 240)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(99, 20)
        Label25.TabIndex = 332
        Label25.Text = "SubLotto"
        '
        'descrizione
        '
        Me.descrizione.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.descrizione.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.descrizione.Location = New System.Drawing.Point(265, 40)
        Me.descrizione.Name = "descrizione"
        Me.descrizione.Size = New System.Drawing.Size(351, 23)
        Me.descrizione.TabIndex = 279
        Me.descrizione.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Bt_annulla
        '
        Me.Bt_annulla.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Bt_annulla.Location = New System.Drawing.Point(12, 233)
        Me.Bt_annulla.Name = "Bt_annulla"
        Me.Bt_annulla.Size = New System.Drawing.Size(114, 29)
        Me.Bt_annulla.TabIndex = 32
        Me.Bt_annulla.Text = "Annulla"
        Me.Bt_annulla.UseVisualStyleBackColor = True
        '
        'CODICE
        '
        Me.CODICE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.CODICE.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CODICE.Location = New System.Drawing.Point(265, 9)
        Me.CODICE.Name = "CODICE"
        Me.CODICE.Size = New System.Drawing.Size(111, 23)
        Me.CODICE.TabIndex = 272
        Me.CODICE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'idarticolo
        '
        Me.idarticolo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.idarticolo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idarticolo.Location = New System.Drawing.Point(555, 5)
        Me.idarticolo.Name = "idarticolo"
        Me.idarticolo.Size = New System.Drawing.Size(61, 23)
        Me.idarticolo.TabIndex = 273
        Me.idarticolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(12, 9)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(114, 32)
        Me.btn_ok.TabIndex = 28
        Me.btn_ok.Text = "Salva"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'idstorico
        '
        Me.idstorico.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.idstorico.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idstorico.Location = New System.Drawing.Point(488, 5)
        Me.idstorico.Name = "idstorico"
        Me.idstorico.Size = New System.Drawing.Size(61, 23)
        Me.idstorico.TabIndex = 281
        Me.idstorico.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_elimina
        '
        Me.btn_elimina.Location = New System.Drawing.Point(12, 46)
        Me.btn_elimina.Name = "btn_elimina"
        Me.btn_elimina.Size = New System.Drawing.Size(114, 32)
        Me.btn_elimina.TabIndex = 29
        Me.btn_elimina.Text = "Elimina"
        Me.btn_elimina.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 106)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(114, 32)
        Me.Button1.TabIndex = 30
        Me.Button1.Text = "Anagrafica articolo"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ragioneCli
        '
        Me.ragioneCli.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ragioneCli.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ragioneCli.Location = New System.Drawing.Point(355, 299)
        Me.ragioneCli.Name = "ragioneCli"
        Me.ragioneCli.Size = New System.Drawing.Size(303, 20)
        Me.ragioneCli.TabIndex = 291
        Me.ragioneCli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DescrizioneMovimento
        '
        Me.DescrizioneMovimento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.DescrizioneMovimento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DescrizioneMovimento.Location = New System.Drawing.Point(355, 322)
        Me.DescrizioneMovimento.Name = "DescrizioneMovimento"
        Me.DescrizioneMovimento.Size = New System.Drawing.Size(303, 20)
        Me.DescrizioneMovimento.TabIndex = 294
        Me.DescrizioneMovimento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(756, 159)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(114, 47)
        Me.Button2.TabIndex = 305
        Me.Button2.Text = "Esegui cambio codice articolo"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'nuovocodice
        '
        Me.nuovocodice.Location = New System.Drawing.Point(681, 131)
        Me.nuovocodice.Name = "nuovocodice"
        Me.nuovocodice.Size = New System.Drawing.Size(189, 20)
        Me.nuovocodice.TabIndex = 23
        Me.nuovocodice.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'um
        '
        Me.um.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.um.Location = New System.Drawing.Point(607, 84)
        Me.um.Name = "um"
        Me.um.Size = New System.Drawing.Size(57, 20)
        Me.um.TabIndex = 19
        Me.um.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'data
        '
        Me.data.Location = New System.Drawing.Point(470, 159)
        Me.data.Name = "data"
        Me.data.Size = New System.Drawing.Size(84, 20)
        Me.data.TabIndex = 21
        Me.data.Tipo = Welvovik.TestoG.Tipi.Data
        '
        'note
        '
        Me.note.BackColor = System.Drawing.Color.White
        Me.note.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.note.Location = New System.Drawing.Point(265, 343)
        Me.note.Name = "note"
        Me.note.Size = New System.Drawing.Size(393, 20)
        Me.note.TabIndex = 11
        Me.note.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'tipodocumento
        '
        Me.tipodocumento.Location = New System.Drawing.Point(470, 188)
        Me.tipodocumento.Name = "tipodocumento"
        Me.tipodocumento.Size = New System.Drawing.Size(198, 20)
        Me.tipodocumento.TabIndex = 22
        Me.tipodocumento.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'tipomov
        '
        Me.tipomov.BackColor = System.Drawing.Color.White
        Me.tipomov.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.tipomov.Location = New System.Drawing.Point(265, 320)
        Me.tipomov.Name = "tipomov"
        Me.tipomov.Size = New System.Drawing.Size(84, 20)
        Me.tipomov.TabIndex = 10
        Me.tipomov.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'codclifor
        '
        Me.codclifor.BackColor = System.Drawing.Color.White
        Me.codclifor.Location = New System.Drawing.Point(265, 299)
        Me.codclifor.Name = "codclifor"
        Me.codclifor.Size = New System.Drawing.Size(84, 20)
        Me.codclifor.TabIndex = 9
        Me.codclifor.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'lotto
        '
        Me.lotto.Location = New System.Drawing.Point(265, 216)
        Me.lotto.Name = "lotto"
        Me.lotto.Size = New System.Drawing.Size(136, 20)
        Me.lotto.TabIndex = 5
        Me.lotto.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'datascadenza
        '
        Me.datascadenza.Location = New System.Drawing.Point(265, 266)
        Me.datascadenza.Name = "datascadenza"
        Me.datascadenza.Size = New System.Drawing.Size(84, 20)
        Me.datascadenza.TabIndex = 7
        Me.datascadenza.Tipo = Welvovik.TestoG.Tipi.Data
        '
        'prezzou
        '
        Me.prezzou.Location = New System.Drawing.Point(265, 133)
        Me.prezzou.Name = "prezzou"
        Me.prezzou.Size = New System.Drawing.Size(84, 20)
        Me.prezzou.TabIndex = 2
        Me.prezzou.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'numerodoc
        '
        Me.numerodoc.Location = New System.Drawing.Point(265, 186)
        Me.numerodoc.Name = "numerodoc"
        Me.numerodoc.Size = New System.Drawing.Size(84, 20)
        Me.numerodoc.TabIndex = 4
        Me.numerodoc.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'datadoc
        '
        Me.datadoc.Location = New System.Drawing.Point(265, 157)
        Me.datadoc.Name = "datadoc"
        Me.datadoc.Size = New System.Drawing.Size(84, 20)
        Me.datadoc.TabIndex = 3
        Me.datadoc.Tipo = Welvovik.TestoG.Tipi.Data
        '
        'quantita
        '
        Me.quantita.Location = New System.Drawing.Point(265, 84)
        Me.quantita.Name = "quantita"
        Me.quantita.Size = New System.Drawing.Size(84, 20)
        Me.quantita.TabIndex = 0
        Me.quantita.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'costou
        '
        Me.costou.Location = New System.Drawing.Point(265, 110)
        Me.costou.Name = "costou"
        Me.costou.Size = New System.Drawing.Size(84, 20)
        Me.costou.TabIndex = 1
        Me.costou.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'numeroseriale
        '
        Me.numeroseriale.BackColor = System.Drawing.Color.White
        Me.numeroseriale.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.numeroseriale.Location = New System.Drawing.Point(265, 366)
        Me.numeroseriale.Name = "numeroseriale"
        Me.numeroseriale.Size = New System.Drawing.Size(393, 20)
        Me.numeroseriale.TabIndex = 12
        Me.numeroseriale.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'dittatrasportatrice
        '
        Me.dittatrasportatrice.BackColor = System.Drawing.Color.White
        Me.dittatrasportatrice.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.dittatrasportatrice.Location = New System.Drawing.Point(265, 389)
        Me.dittatrasportatrice.Name = "dittatrasportatrice"
        Me.dittatrasportatrice.Size = New System.Drawing.Size(393, 20)
        Me.dittatrasportatrice.TabIndex = 13
        Me.dittatrasportatrice.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'vettore
        '
        Me.vettore.BackColor = System.Drawing.Color.White
        Me.vettore.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.vettore.Location = New System.Drawing.Point(265, 412)
        Me.vettore.Name = "vettore"
        Me.vettore.Size = New System.Drawing.Size(393, 20)
        Me.vettore.TabIndex = 14
        Me.vettore.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'bda
        '
        Me.bda.BackColor = System.Drawing.Color.White
        Me.bda.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.bda.Location = New System.Drawing.Point(265, 435)
        Me.bda.Name = "bda"
        Me.bda.Size = New System.Drawing.Size(93, 20)
        Me.bda.TabIndex = 15
        Me.bda.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'numerospedizione
        '
        Me.numerospedizione.BackColor = System.Drawing.Color.White
        Me.numerospedizione.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.numerospedizione.Location = New System.Drawing.Point(470, 435)
        Me.numerospedizione.Name = "numerospedizione"
        Me.numerospedizione.Size = New System.Drawing.Size(188, 20)
        Me.numerospedizione.TabIndex = 16
        Me.numerospedizione.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'codfornitoreda
        '
        Me.codfornitoreda.BackColor = System.Drawing.Color.White
        Me.codfornitoreda.Location = New System.Drawing.Point(265, 462)
        Me.codfornitoreda.Name = "codfornitoreda"
        Me.codfornitoreda.Size = New System.Drawing.Size(84, 20)
        Me.codfornitoreda.TabIndex = 17
        Me.codfornitoreda.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label20.Location = New System.Drawing.Point(355, 462)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(303, 20)
        Me.Label20.TabIndex = 318
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'quantita2
        '
        Me.quantita2.Location = New System.Drawing.Point(460, 84)
        Me.quantita2.Name = "quantita2"
        Me.quantita2.Size = New System.Drawing.Size(84, 20)
        Me.quantita2.TabIndex = 18
        Me.quantita2.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'bollettato
        '
        Me.bollettato.AutoSize = True
        Me.bollettato.Location = New System.Drawing.Point(460, 216)
        Me.bollettato.Name = "bollettato"
        Me.bollettato.Size = New System.Drawing.Size(70, 17)
        Me.bollettato.TabIndex = 321
        Me.bollettato.Text = "Bollettato"
        Me.bollettato.UseVisualStyleBackColor = True
        '
        'IdNumberFattura
        '
        Me.IdNumberFattura.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.IdNumberFattura.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IdNumberFattura.Location = New System.Drawing.Point(622, 5)
        Me.IdNumberFattura.Name = "IdNumberFattura"
        Me.IdNumberFattura.Size = New System.Drawing.Size(61, 23)
        Me.IdNumberFattura.TabIndex = 322
        Me.IdNumberFattura.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'idfatturearticoli
        '
        Me.idfatturearticoli.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.idfatturearticoli.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.idfatturearticoli.Location = New System.Drawing.Point(689, 5)
        Me.idfatturearticoli.Name = "idfatturearticoli"
        Me.idfatturearticoli.Size = New System.Drawing.Size(61, 23)
        Me.idfatturearticoli.TabIndex = 323
        Me.idfatturearticoli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fidelity
        '
        Me.fidelity.Location = New System.Drawing.Point(460, 266)
        Me.fidelity.Name = "fidelity"
        Me.fidelity.Size = New System.Drawing.Size(198, 20)
        Me.fidelity.TabIndex = 8
        Me.fidelity.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'prezzononscontato
        '
        Me.prezzononscontato.Location = New System.Drawing.Point(470, 133)
        Me.prezzononscontato.Name = "prezzononscontato"
        Me.prezzononscontato.Size = New System.Drawing.Size(84, 20)
        Me.prezzononscontato.TabIndex = 20
        Me.prezzononscontato.Tipo = Welvovik.TestoG.Tipi.Valuta
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 148)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(114, 32)
        Me.Button3.TabIndex = 31
        Me.Button3.Text = "Corpo fattura"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'LottoEsaurito
        '
        Me.LottoEsaurito.AutoSize = True
        Me.LottoEsaurito.Location = New System.Drawing.Point(546, 216)
        Me.LottoEsaurito.Name = "LottoEsaurito"
        Me.LottoEsaurito.Size = New System.Drawing.Size(90, 17)
        Me.LottoEsaurito.TabIndex = 329
        Me.LottoEsaurito.Text = "Lotto esaurito"
        Me.LottoEsaurito.UseVisualStyleBackColor = True
        '
        'EliminaSenzaReintegro
        '
        Me.EliminaSenzaReintegro.AutoSize = True
        Me.EliminaSenzaReintegro.Location = New System.Drawing.Point(622, 46)
        Me.EliminaSenzaReintegro.Name = "EliminaSenzaReintegro"
        Me.EliminaSenzaReintegro.Size = New System.Drawing.Size(15, 14)
        Me.EliminaSenzaReintegro.TabIndex = 330
        Me.EliminaSenzaReintegro.UseVisualStyleBackColor = True
        '
        'subLotto
        '
        Me.subLotto.Location = New System.Drawing.Point(265, 240)
        Me.subLotto.Name = "subLotto"
        Me.subLotto.Size = New System.Drawing.Size(136, 20)
        Me.subLotto.TabIndex = 6
        Me.subLotto.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'Label26
        '
        Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label26.Location = New System.Drawing.Point(407, 240)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(99, 20)
        Label26.TabIndex = 334
        Label26.Text = "Terminale n."
        '
        'Cassanstorico
        '
        Me.Cassanstorico.Location = New System.Drawing.Point(512, 240)
        Me.Cassanstorico.Name = "Cassanstorico"
        Me.Cassanstorico.Size = New System.Drawing.Size(65, 20)
        Me.Cassanstorico.TabIndex = 333
        Me.Cassanstorico.Tipo = Welvovik.TestoG.Tipi.Testo
        '
        'frmstoricomodifica
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Bt_annulla
        Me.ClientSize = New System.Drawing.Size(882, 501)
        Me.Controls.Add(Label26)
        Me.Controls.Add(Me.Cassanstorico)
        Me.Controls.Add(Label25)
        Me.Controls.Add(Me.subLotto)
        Me.Controls.Add(Me.EliminaSenzaReintegro)
        Me.Controls.Add(Me.LottoEsaurito)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Label23)
        Me.Controls.Add(Me.prezzononscontato)
        Me.Controls.Add(Label22)
        Me.Controls.Add(Me.fidelity)
        Me.Controls.Add(Me.idfatturearticoli)
        Me.Controls.Add(Me.IdNumberFattura)
        Me.Controls.Add(Me.bollettato)
        Me.Controls.Add(Label21)
        Me.Controls.Add(Me.quantita2)
        Me.Controls.Add(Label19)
        Me.Controls.Add(Me.codfornitoreda)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Label18)
        Me.Controls.Add(Me.numerospedizione)
        Me.Controls.Add(Label17)
        Me.Controls.Add(Me.bda)
        Me.Controls.Add(Label16)
        Me.Controls.Add(Me.vettore)
        Me.Controls.Add(Label15)
        Me.Controls.Add(Me.dittatrasportatrice)
        Me.Controls.Add(Label14)
        Me.Controls.Add(Me.numeroseriale)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Me.nuovocodice)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Me.um)
        Me.Controls.Add(Label11)
        Me.Controls.Add(Me.data)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Me.note)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Me.tipodocumento)
        Me.Controls.Add(Label24)
        Me.Controls.Add(Me.tipomov)
        Me.Controls.Add(Me.DescrizioneMovimento)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Me.codclifor)
        Me.Controls.Add(Me.ragioneCli)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.lotto)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.datascadenza)
        Me.Controls.Add(Me.btn_elimina)
        Me.Controls.Add(Me.idstorico)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Me.descrizione)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.prezzou)
        Me.Controls.Add(Me.Bt_annulla)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.numerodoc)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.CODICE)
        Me.Controls.Add(Me.idarticolo)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.datadoc)
        Me.Controls.Add(Label48)
        Me.Controls.Add(Label47)
        Me.Controls.Add(Me.quantita)
        Me.Controls.Add(Me.costou)
        Me.Controls.Add(Me.btn_ok)
        Me.Name = "frmstoricomodifica"
        Me.Text = "frmstoricomodifica"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents descrizione As Label
    Friend WithEvents prezzou As TestoG
    Friend WithEvents Bt_annulla As Button
    Friend WithEvents numerodoc As TestoG
    Friend WithEvents CODICE As Label
    Friend WithEvents idarticolo As Label
    Friend WithEvents datadoc As TestoG
    Friend WithEvents quantita As TestoG
    Friend WithEvents costou As TestoG
    Friend WithEvents btn_ok As Button
    Friend WithEvents idstorico As Label
    Friend WithEvents btn_elimina As Button
    Friend WithEvents lotto As TestoG
    Friend WithEvents datascadenza As TestoG
    Friend WithEvents Button1 As Button
    Friend WithEvents codclifor As TestoG
    Friend WithEvents ragioneCli As Label
    Friend WithEvents tipomov As TestoG
    Friend WithEvents DescrizioneMovimento As Label
    Friend WithEvents tipodocumento As TestoG
    Friend WithEvents note As TestoG
    Friend WithEvents data As TestoG
    Friend WithEvents um As TestoG
    Friend WithEvents nuovocodice As TestoG
    Friend WithEvents Button2 As Button
    Friend WithEvents numeroseriale As TestoG
    Friend WithEvents dittatrasportatrice As TestoG
    Friend WithEvents vettore As TestoG
    Friend WithEvents bda As TestoG
    Friend WithEvents numerospedizione As TestoG
    Friend WithEvents codfornitoreda As TestoG
    Friend WithEvents Label20 As Label
    Friend WithEvents quantita2 As TestoG
    Friend WithEvents bollettato As CheckBox
    Friend WithEvents IdNumberFattura As Label
    Friend WithEvents idfatturearticoli As Label
    Friend WithEvents fidelity As TestoG
    Friend WithEvents prezzononscontato As TestoG
    Friend WithEvents Button3 As Button
    Friend WithEvents LottoEsaurito As CheckBox
    Friend WithEvents EliminaSenzaReintegro As CheckBox
    Friend WithEvents subLotto As TestoG
    Friend WithEvents Cassanstorico As TestoG
End Class
