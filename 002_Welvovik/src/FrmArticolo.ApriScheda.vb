' Loads and displays an article record in the article form and keeps its derived figures current.
' The constructor fills default values, and Load checks the user's permissions and hides controls
' that the Parametri settings switch off. Setting id.Text drives everything else: id_TextChanged
' reads the magazz row, its barcodes, image, HTML and the two component grids, then always ends
' with visualizzaPrezzi, which derives net prices and markups from the VAT codes and the cost. All
' queries run on the shared connection Conn.
Imports System.IO
Imports System.Drawing.Imaging
Imports ADODB
imports Welvovik.Welvovik0

Partial Public Class FrmArticolo
    Inherits System.Windows.Forms.Form

    Public FlagSalvaeContinua As Boolean = False
    Public Giavenuto As Boolean = False
    ''' <summary>
    ''' Table name that id_TextChanged concatenates into its main select.
    ''' </summary>
    Public MyTabella As String = "Magazz"
    ''' <summary>
    ''' When True, an id of zero does not clear the form in id_TextChanged, so values already on
    ''' screen stay as they are.
    ''' </summary>
    Public flagDaduplicaarticoli As Boolean = False
    Public FlagModifica As Boolean = False

    ''' <summary>
    ''' F2 opens the VAT code lookup and passes the text box as the sender.
    ''' </summary>
    Private Sub codiceIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles codiceIva.KeyDown
        If e.KeyCode = Keys.F2 Then
            Call TabellaCodiciiva(sender)
        End If

    End Sub

    ''' <summary>
    ''' Runs on every keystroke, so typing "22" queries once for "2" and again for "22". The
    ''' description is cleared first, so a code with no row in tab_iva leaves it empty.
    ''' </summary>
    Private Sub codiceIva_TextChanged(sender As System.Object, e As System.EventArgs) Handles codiceIva.TextChanged
        descrIva.Text = ""
        Dim rstiva As New ADODB.Recordset
        rstiva.Open("Select * from tab_iva where codice=" & CdblX(codiceIva.Text), Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If rstiva.EOF = False Then descrIva.Text = rstiva("Descrizione").Value
        rstiva.Close()
    End Sub

    ''' <summary>
    ''' Fills the autocomplete list with the distinct values of the magazz column that has the same
    ''' name as the focused control. For this handler that is the Scaffale column. The list is
    ''' rebuilt from the database on each focus, so values saved meanwhile appear.
    ''' </summary>
    Private Sub Scaffale_GotFocus(sender As System.Object, e As System.EventArgs) Handles Scaffale.GotFocus

        Dim MyRs As New ADODB.Recordset
        Dim MyTextbox As System.Windows.Forms.TextBox = New System.Windows.Forms.TextBox
        Dim MystrCodice As String
        MystrCodice = Me.ActiveControl.Name
        MyTextbox = Me.ActiveControl
        MyRs.Open("select distinct " & MystrCodice & "  from magazz order  by " & MystrCodice, Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim customSource As New AutoCompleteStringCollection ' risponditore
        customSource.Clear()
        Do While Not MyRs.EOF
            ' Each value passes through NullotoVuoto before it is added to the list.
            customSource.Add(NullotoVuoto(MyRs(MystrCodice).Value))
            MyRs.MoveNext()
        Loop
        MyRs.Close()
        MyTextbox.AutoCompleteCustomSource = customSource

    End Sub

    Private Sub Scaffale_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Scaffale.KeyDown

        ' F2 opens a picker over the distinct scaffale values of magazz.
        If e.KeyCode = Keys.F2 Then TabellaDistinct(sender, "magazz", "scaffale", True, "", "")

    End Sub


    ''' <summary>
    ''' Computes two things. nettovero is 1 + sale VAT%/100 and strips VAT from the three sale
    ''' prices. nettInMedio uses the purchase VAT code chosen by codiceivaCarico_func, and the
    ''' markup is (price / nettInMedio - cost) * 100 / cost. Example: cost 10, both rates 22,
    ''' Prezzo1 18.30 gives 18.30 / 1.22 = 15, so the markup is (15 - 10) * 100 / 10 = 50.
    ''' </summary>
    Private Sub visualizzaPrezzi(sender As System.Object, e As System.EventArgs)
        Dim rsmagazz As New ADODB.Recordset
        Dim nettovero, CostoNetMedio, PrezzoNuovo As Decimal, nettInMedio As Single
        Dim ricaric1, ricaric2, ricaric3 As Single
        nettovero = 1 + CercaCodiceIva(CdblX(codiceIva.Text)) / 100
        ''nettInMedio per L'aliquota Media Inv.
        nettInMedio = 1 + (CercaCodiceIva(codiceivaCarico_func(CdblX(codiceIva.Text), CdblX(codiceivaCarico.Text))) / 100)

        PrezzoNuovo = CdblX(Costo.Text)
        CostoNetMedio = CdblX(Costo.Text)
        ' Cost including purchase VAT, for example 10 * 1.22 = 12.2.
        costoivaInclusa.Text = PrezzoNuovo * nettInMedio
        Prezzo1q.Text = Arrot(CdblX(Prezzo1.Text) / nettovero, NDecP, 0)
        prezzo2q.Text = Arrot(CdblX(Prezzo2.Text) / nettovero, NDecP, 0)
        prezzo3q.Text = Arrot(CdblX(Prezzo3.Text) / nettovero, NDecP, 0)

        ' A zero cost would divide by zero in the markup formulas below, so the markups are shown
        ' as zero and the method returns.
        If PrezzoNuovo = 0 Then
            Ric1.Text = Format(0, "0.#0")
            Ric2.Text = Format(0, "0.#0")
            Ric3.Text = Format(0, "0.#0")
            Exit Sub
        End If
        ricaric1 = (CdblX(Prezzo1.Text) / nettInMedio - CostoNetMedio) * 100 / CostoNetMedio
        ricaric2 = ((CdblX(Prezzo2.Text) / nettInMedio - CostoNetMedio) * 100) / CostoNetMedio
        ricaric3 = ((CdblX(Prezzo3.Text) / nettInMedio - CostoNetMedio) * 100) / CostoNetMedio
        Ric1.Text = Arrot(ricaric1, 0.00000001D, 0)
        Ric2.Text = Arrot(ricaric2, 0.00000001D, 0)
        Ric3.Text = Arrot(ricaric3, 0.00000001D, 0)

        ' A sale price equal to the VAT-inclusive cost forces that markup to exactly 0, which
        ' overrides the value computed above.
        If CdblX(Prezzo1.Text) = CdblX(costoivaInclusa.Text) Then Ric1.Text = 0
        If CdblX(Prezzo2.Text) = CdblX(costoivaInclusa.Text) Then Ric2.Text = 0
        If CdblX(Prezzo3.Text) = CdblX(costoivaInclusa.Text) Then Ric3.Text = 0
    End Sub

    ''' <summary>
    ''' Because the Handles bindings are active once InitializeComponent returns, assigning
    ''' codiceIva.Text here already fires codiceIva_TextChanged. Conn and Parametri must therefore
    ''' be ready before the form is created. The click handler of btn_primodisponibile is also run
    ''' once during construction.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        codiceIva.Text = Parametri("codiceivadefault").Value
        Scaffale.Text = LeggiValoredefault("scaffale", Cassan)
        UM1.Text = LeggiValoredefault("um", Cassan)
        Categoria.Text = LeggiValoredefault("categoria", Cassan)
        Marca.Text = LeggiValoredefault("marca", Cassan)

        Call Button3_Click(btn_primodisponibile, Nothing)
        ' Only a true parameter changes the casing; otherwise the designer setting of Descrizione
        ' stays.
        If Parametri("descrizionearticoloconminuscolo").Value Then Descrizione.CharacterCasing = CharacterCasing.Normal

    End Sub

    ''' <summary>
    ''' Lists the components of the current article (composti rows whose idarticolo is this id). The
    ''' columns are rebuilt from zero on each call, so reloading on an id change never duplicates
    ''' them. The left join keeps a component whose part is missing from magazz, with an empty code
    ''' and description.
    ''' </summary>
    Private Sub RiempiGrigliaricettedett()
        '----- Inizializzazione Griglia ------

        Dim rsg As New ADODB.Recordset
        With grigliaricettedett
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("id", "id")

            .Columns.Add("idarticolo", "idarticolo")
            .Columns.Add("idparte", "idparte")
            .Columns.Add("codice", "Codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("quantità", "Quantità")
            .Columns.Add("prezzo", "Costo")
            .Columns.Add("um", "UM")
            .Columns("id").Visible = False
            .Columns("idarticolo").Visible = False
            .Columns("idparte").Visible = False

            .Columns("quantità").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("um").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("prezzo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("descrizione").ReadOnly = True
            .Columns("prezzo").ReadOnly = True
            .Columns("um").ReadOnly = True
            .Columns("descrizione").DefaultCellStyle.BackColor = Color.LightGray
            .Columns("um").DefaultCellStyle.BackColor = Color.LightGray
            .Columns("prezzo").DefaultCellStyle.BackColor = Color.LightGray
            ' The whole grid is made read-only after the per-column flags, so no cell can be
            ' edited.
            grigliaricettedett.ReadOnly = True
            ' Column widths are read only after all the columns exist.
            LeggilarghezzaColonne(grigliaricettedett)

        End With
        rsg.Open("select composti.*,magazz.codice,magazz.um1,magazz.descrizione,magazz.costo from composti " +
"left join magazz on magazz.id=composti.idparte " +
"where idarticolo=" & CdblX(id.Text) & " order by composti.id", Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' The rows were cleared above, so the counter starting at -1 and incremented before each
        ' Rows.Add tracks the index of the row just added.
        Dim i As Integer = -1
        Do Until rsg.EOF
            i = i + 1
            With grigliaricettedett
                .Rows.Add()
                .Item("id", i).Value = rsg("id").Value
                .Item("idarticolo", i).Value = rsg("idarticolo").Value
                .Item("idparte", i).Value = rsg("idparte").Value
                .Item("codice", i).Value = rsg("codice").Value
                .Item("descrizione", i).Value = rsg("descrizione").Value
                .Item("quantità", i).Value = Format(rsg("quantità").Value, "0.#######")
                ' The cost column is the line total, not the unit cost: quantity 2.5 with costo 4
                ' shows 10. A null cost passes through Nulloto0.
                .Item("prezzo", i).Value = Format(rsg("quantità").Value * Nulloto0(rsg("costo").Value), Sformato)
                .Item("um", i).Value = rsg("um1").Value
                rsg.MoveNext()
            End With
        Loop

        rsg.Close()
    End Sub
    ''' <summary>
    ''' The inverse of RiempiGrigliaricettedett: it lists the articles that use this article as a
    ''' part (idparte is this id), joined on composti.idarticolo and sorted by description. Quantity
    ''' is how much of this article each one contains.
    ''' </summary>
    Private Sub RiempiGrigliaricetteDi()
        '----- Inizializzazione Griglia ------

        Dim rsg As New ADODB.Recordset
        With GrigliaRicetteDi
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("id", "id")

            .Columns.Add("idarticolo", "idarticolo")
            .Columns.Add("idparte", "idparte")
            .Columns.Add("codice", "Codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("quantità", "Quantità")
            .Columns.Add("prezzo", "Costo")
            .Columns.Add("um", "UM")
            .Columns("id").Visible = False
            .Columns("idarticolo").Visible = False
            .Columns("idparte").Visible = False

            .Columns("quantità").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("um").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("prezzo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("descrizione").ReadOnly = True
            .Columns("prezzo").ReadOnly = True
            .Columns("um").ReadOnly = True
            .Columns("descrizione").DefaultCellStyle.BackColor = Color.LightGray
            .Columns("um").DefaultCellStyle.BackColor = Color.LightGray
            .Columns("prezzo").DefaultCellStyle.BackColor = Color.LightGray
            GrigliaRicetteDi.ReadOnly = True
            LeggilarghezzaColonne(GrigliaRicetteDi)
        End With
        rsg.Open("select composti.quantità,magazz.id,magazz.codice,magazz.um1,magazz.descrizione,magazz.costo from composti " +
"left join magazz on magazz.id=composti.idarticolo " +
"where idparte=" & CdblX(id.Text) & " order by magazz.descrizione", Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim i As Integer = -1
        Do Until rsg.EOF
            i = i + 1
            With GrigliaRicetteDi
                .Rows.Add()
                ' The query selects no composti.id, so all three hidden id columns receive the
                ' magazz.id of the containing article.
                .Item("id", i).Value = rsg("id").Value
                .Item("idarticolo", i).Value = rsg("id").Value
                .Item("idparte", i).Value = rsg("id").Value
                .Item("codice", i).Value = rsg("codice").Value
                .Item("descrizione", i).Value = rsg("descrizione").Value
                .Item("quantità", i).Value = Format(rsg("quantità").Value, "0.#######")
                .Item("prezzo", i).Value = Format(rsg("quantità").Value * Nulloto0(rsg("costo").Value), Sformato)
                .Item("um", i).Value = rsg("um1").Value
                rsg.MoveNext()
            End With
        Loop

        rsg.Close()
    End Sub


    ''' <summary>
    ''' Any key pressed on the form marks the record as modified.
    ''' </summary>
    Private Sub FrmArticolo_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        FlagModifica = True
    End Sub
    ''' <summary>
    ''' For users whose TipoUtente is not 1, a new article (id 0) needs the first character of
    ''' glchiaveutente not to be "0". An existing article needs the second or the third character
    ''' not to be "0". Otherwise the form closes and Exit Sub skips the rest of the setup.
    ''' </summary>
    Private Sub FrmArticolo_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' ''''''**VERIFICA PERMESSI per ARTICOLI**
        If TipoUtente <> 1 Then
            If CdblX(id.Text) = 0 Then
                If Mid(glchiaveutente, 1, 1) = "0" Then
                    Close()
                    Exit Sub
                End If
            Else
                If Mid(glchiaveutente, 2, 1) = "0" And Mid(glchiaveutente, 3, 1) = "0" Then
                    Close()
                    Exit Sub
                End If
            End If
        End If

        ' Removes the page by position, so reordering the tabs in the designer changes which page
        ' is removed.
        If Parametri("schedapneumatico").Value = 0 Then tabpag.TabPages.RemoveAt(2)

        If Parametri("gestionetaglia").Value = 0 Then
            grigliataglie.Visible = False
            Label61.Visible = False
        End If

        ' The column is checked before Parametri is read, so a database without Ebayfendavio skips
        ' the button instead of failing on the lookup.
        If EsisteCampoDaTabella("parametrigenerali", "Ebayfendavio", Nothing) Then
            If Parametri("Ebayfendavio").Value Then Btn_creaprestashop.Visible = True
        End If

        If Parametri("gestioneprezzo3").Value = 0 Then
            lbl_prezzo3_senzaiva.Visible = False
            lbl_prezzo3.Visible = False
            lbl_ricarica3.Visible = False
            Prezzo3.Visible = False
            prezzo3q.Visible = False
            Ric3.Visible = False
            prezzoquantita3.Visible = False
        End If
        If Parametri("VisPrezziEscIva").Value = 0 Then
            lbl_prezzo1_senzaiva.Visible = False
            lbl_prezzo2_senzaiva.Visible = False
            lbl_prezzo3_senzaiva.Visible = False
            Prezzo1q.Visible = False
            prezzo2q.Visible = False
            prezzo3q.Visible = False
            lbl_prezzo_senzaiva.Visible = False
        End If

        If Parametri("gestioneesistenza2e3").Value = 0 Then
            lblseriale2.Visible = False
            lblseriale3.Visible = False
            Esistenza2.Visible = False
            Esistenza3.Visible = False
        End If

        ' Stores the stock values shown at load in variables outside this class.
        Esistenza1dipartenza = CdblX(Esistenza1.Text)
        Esistenza2dipartenza = CdblX(Esistenza2.Text)
        Esistenza3dipartenza = CdblX(Esistenza3.Text)

        ' Warehouse captions come from TabelleJson. When fewer names exist, a fixed label is used
        ' instead: with two names, the third caption becomes "Mag. 3".
        Dim jsonTabella As New TabelleJson
        Dim listaMagazzino As List(Of String) = jsonTabella.GetListaNomeMagazzinos()
        lblseriale1.Text = If(listaMagazzino.Count > 0, listaMagazzino.Item(0), "Mag. 1")
        lblseriale2.Text = If(listaMagazzino.Count > 1, listaMagazzino.Item(1), "Mag. 2")
        lblseriale3.Text = If(listaMagazzino.Count > 2, listaMagazzino.Item(2), "Mag. 3")

        EticMag1.Text = If(listaMagazzino.Count > 0, listaMagazzino.Item(0), "Mag. 1")
        EticMag2.Text = If(listaMagazzino.Count > 1, listaMagazzino.Item(1), "Mag. 2")
        EticMag3.Text = If(listaMagazzino.Count > 2, listaMagazzino.Item(2), "Mag. 3")


        Codice.Focus()
    End Sub



    ''' <summary>
    ''' Loads the form from the record with this id. An id of zero clears the fields unless an
    ''' article is being duplicated. In every case the method ends by recalculating prices and
    ''' refilling the size and linked-article grids.
    ''' </summary>
    Private Sub id_TextChanged(sender As System.Object, e As System.EventArgs) Handles id.TextChanged
        Dim sql As String
        Dim rsmagazz As New ADODB.Recordset, rshtml As New ADODB.Recordset
        Dim Ns As Single


        ' The client cursor location stays on rsmagazz across each later Open and Close in this
        ' method.
        rsmagazz.CursorLocation = CursorLocationEnum.adUseClient


        ' The zero test uses Val while the queries use CdblX.
        If Val(id.Text) = 0 Then
            If flagDaduplicaarticoli = False Then puliscicampi(Me)
        Else
            sql = "select * from " + MyTabella + " where ID=" & CdblX(id.Text)
            rsmagazz.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            LeggiCampiToForm(rsmagazz, Me)

            ' Captured after LeggiCampiToForm, so these hold the prices as saved in the record.
            prezzo1old = CdblX(Prezzo1.Text)
            prezzo2old = CdblX(Prezzo2.Text)
            prezzo3old = CdblX(Prezzo3.Text)


            ' The stock boxes are set after LeggiCampiToForm, so this format with up to six
            ' decimals is what appears.
            Esistenza1.Text = Format(rsmagazz("esistenza1").Value, "0.######")
            Esistenza2.Text = Format(rsmagazz("esistenza2").Value, "0.######")
            Esistenza3.Text = Format(rsmagazz("esistenza3").Value, "0.######")
            ' Only values 0 to 3 check a radio button; any other value leaves the radios as they
            ' were. A null passes through Nulloto0 first.
            Select Case Nulloto0(rsmagazz("tipopromozione").Value)
                Case 0
                    rb_promozione0.Checked = True
                Case 1
                    rb_promozione1.Checked = True
                Case 2
                    rb_promozione2.Checked = True
                Case 3
                    rb_promozione3.Checked = True
            End Select
            rsmagazz.Close()

            ListBarCode.Items.Clear()
            rsmagazz.Open("select * from articolibarre where idarticolo=" & CdblX(id.Text), Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)


            Do While rsmagazz.EOf = False
                ' A barcode equal to the record's CodiceBarre is left out of the list. A row
                ' flagged principale still fills BarcodePrincipale; if several rows are flagged,
                ' the last one read wins.
                If CodiceBarre.Text <> rsmagazz("codicebarre").Value Then ' prima cella è bloccata perche presa da magazz
                    ListBarCode.Items.Add(rsmagazz("codicebarre").Value)
                End If
                If rsmagazz("principale").Value Then
                    BarcodePrincipale.Text = rsmagazz("codicebarre").Value
                End If
                rsmagazz.MoveNext()
            Loop
            rsmagazz.Close()

5:          If documentofile.Text <> "" Then
                'caricamento foto
                If Microsoft.VisualBasic.Right(documentofile.Text, 3).ToUpper = "JPG" Or _
                   Microsoft.VisualBasic.Right(documentofile.Text, 3).ToUpper = "BMP" Or _
                   Microsoft.VisualBasic.Right(documentofile.Text, 3).ToUpper = "PNG" Or _
                   Microsoft.VisualBasic.Right(documentofile.Text, 3).ToUpper = "GIF" Then
                    ' Only file names ending in JPG, BMP, PNG or GIF (any case) are tried, so a
                    ' name ending in "jpeg" is skipped. The image is copied into a new Bitmap
                    ' because an Image read with FromStream needs its stream open; the copy stays
                    ' valid after the Using blocks close the file.
                    If System.IO.File.Exists(PercorsoArchivio & "\docum\" & documentofile.Text) Then
                        On Error Resume Next
                        Using fs As System.IO.FileStream =
                           New System.IO.FileStream(PercorsoArchivio & "\docum\" & documentofile.Text, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                            Using img As System.Drawing.Image = System.Drawing.Image.FromStream(fs)
                                PictureBox1.Image = New System.Drawing.Bitmap(img)
                            End Using
                        End Using
                        On Error GoTo 0
                    End If
                End If
            End If


            ' With no HTML row for the article, WebBrowser1 keeps whatever content it already had.
            rshtml.Open("Select * from magazzhtml where idarticolo=" & CDbl(id.Text), Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rshtml.BOF Then WebBrowser1.DocumentText = rshtml("html").Value
            rshtml.Close()
            ' Both component grids are refilled for every non-zero id.
            RiempiGrigliaricettedett()
            RiempiGrigliaricetteDi()
            ' Quantities are summed as quantita * segno per movement type, and unloads are negated
            ' so they show as positive. For example, segno -1 with quantity 5 gives -5, shown as
            ' 5.
            If Parametri("totaliinschedamagazz").Value Then
                ' trovare le cause collegate a scarico o carico
                rsmagazz.Open("select sum(quantita*segno) as qs from storico  left join causalimovimenti on causalimovimenti.id=storico.tipomov where idarticolo=" & CdblX(id.Text) & " and tipomovimento='S'", Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                QScaricate.Text = Nulloto0(rsmagazz("qs").Value) * (-1)
                rsmagazz.Close()

                rsmagazz.Open("select sum(quantita*segno) as qc,SUM(QUANTITA*segno*COSTOU) as cmr,SUM(QUANTITA*segno*COSTOinventario) as cmi from storico  left join causalimovimenti on causalimovimenti.id=storico.tipomov where idarticolo=" & CdblX(id.Text) & " and tipomovimento='C'", Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                QCaricate.Text = Nulloto0(rsmagazz("qc").Value)

                ' Total stock across the three warehouses, passed to CostoFifo to compute the
                ' current average cost.
                Ns = CdblX(Esistenza1.Text) + CdblX(Esistenza2.Text) + CdblX(Esistenza3.Text)
                CostoMedioAttuale.Text = Format(CostoFifo(CdblX(id.Text), Ns, ""), SformatoL)
                rsmagazz.Close()
            End If
            ' When the eighteenth permission character is "0", the three stock boxes become
            ' read-only and are colored, except for users whose TipoUtente is 1.
            If TipoUtente <> 1 And Mid(glchiaveutente, 18, 1) = "0" Then
                Esistenza1.ReadOnly = True
                Esistenza2.ReadOnly = True
                Esistenza3.ReadOnly = True
                Esistenza1.BackColor = Color.LightCoral
                Esistenza2.BackColor = Color.LightCoral
                Esistenza3.BackColor = Color.LightCoral
            End If

        End If
        Dim aa As Double = CdblX(id.Text)
        ' Also runs for id zero, so the price and markup boxes are recomputed after the fields are
        ' cleared.
        Call visualizzaPrezzi(sender, e)
        RiempiGrigliataglie()
        RiempiGrigliaarticolicollegati()
    End Sub

End Class
