''' <summary>
''' Builds summary reports from the stock and movement tables and shows them in a FrmElenco grid
''' dialog. Button1 selects articles from magazz with the on-screen filters. For each article it
''' runs several aggregate queries on storico and writes one row with loads, unloads, stock, last
''' dates, unload value at cost and a daily unload average. The date boxes drive both those filters
''' and the giornilavorati count, which the daily average divides by. Button2 totals fidelity
''' records per barcode and adds a totals row, while the code-field handlers fill their description
''' labels as the user types and open lookup tables on F2.
''' </summary>
Public Class FrmRiepilogativa


    ''' <summary>
    ''' TS walks the selected articles, while the single Tr recordset is reused for every
    ''' per-article query. Each Tr.Open must therefore be matched by a Tr.Close before the next Open
    ''' on the same object.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim TS As New ADODB.Recordset
        Dim Tr As New ADODB.Recordset
        Dim TA As New ADODB.Recordset
        Dim Frm As New FrmElenco
        Dim Ath As New FrmElenco
        Dim quer As String = ""
        Frm.Text = "Movimenti articoli - Riferimento dal " & dalladata.Text & " al " & alladata.Text
        Cursor = Cursors.WaitCursor
        Frm.Flag = "anagraficaarticolo"
        With Frm.griglia
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("id", "id")
            .Columns.Add("codice", "Codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("um", "UM")
            .Columns.Add("g.iniziale", "G.Iniziale")
            .Columns.Add("q.carico", "Q.Carico")
            .Columns.Add("q.scarico", "Q.scarico")
            .Columns.Add("esistenza", "Esistenza")
            .Columns.Add("Fornitore", "Fornitore")
            ' The same checkbox decides whether the cell is written further down. The two tests
            ' must stay in step, or the write would address a column that does not exist.
            If chk_numeroregistrazione.Checked = True Then .Columns.Add("numero registrazione", "Numero registrazione")
            .Columns.Add("dt.ult.carico", "Dt.ult.carico")
            .Columns.Add("dt.ult.scarico", "Dt.ult.scarico")
            .Columns.Add("val.scarichi al costo", "Val.scarichi al costo")
            .Columns.Add("Media scarico giornaliero", "Media scarico giornaliero")
            ' Index 0 is the id column added first, kept only as a hidden key for each row.
            .Columns(0).Visible = False
            .Columns("g.iniziale").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("q.carico").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("q.scarico").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("esistenza").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' The left joins keep articles that have no supplier or VAT code; for those, ragione
            ' and aliquota come back null.
            quer = "SELECT magazz.*, tab_iva.aliquota,clienti.ragione from (magazz "
            quer += " left join clienti on magazz.codfornitore=clienti.codice) "
            quer += " left join tab_iva on magazz.codiceiva=tab_iva.codice "
            ' Starting from TRUE lets every optional filter below be appended uniformly with AND.
            quer += " where TRUE "
            ' This is a prefix match, so an empty Articolo box matches every description.
            quer &= " AND magazz.descrizione LIKE '" & Articolo.Text.Replace("'", "''") & "%' "
            If Categoria.Text <> "" Then quer &= " and magazz.categoria='" & Rp(Categoria.Text) & "' "
            If dacodice.Text <> "" Then quer &= " and magazz.codice>='" & Rp(dacodice.Text) & "'"
            If acodice.Text <> "" Then quer &= " and magazz.codice<='" & Rp(acodice.Text) & "'"
            ' Each unchecked box removes one sign class of esistenza1. With only chk_maggiore0
            ' checked, the clauses become "not esistenza1=0 and not esistenza1<0", which keeps
            ' positive stock only. With all three unchecked, no article is left.
            If chk_uguale0.Checked = False Then quer &= " and not esistenza1=0"
            If chk_maggiore0.Checked = False Then quer &= " and not esistenza1>0"
            If chk_minore0.Checked = False Then quer &= " and  not esistenza1<0"
            quer &= " order by magazz.descrizione"
            ' The static cursor gives a real RecordCount, which then serves as the progress bar
            ' maximum.
            TS.Open(quer, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ProgressBar1.Maximum = TS.RecordCount
            ProgressBar1.Value = 0
            Cursor = Cursors.Default
            If ProgressBar1.Maximum > 5000 Then
                ' Answering No closes the article recordset and disposes the unshown list form
                ' before leaving.
                If MsgBox("Attenzione, troppe righe selezionate (" & ProgressBar1.Maximum & "). Continuare?", vbYesNo + vbQuestion) = vbNo Then
                    Cursor = Cursors.Default
                    TS.Close()
                    Frm.Dispose()
                    Exit Sub
                End If
            End If
            Cursor = Cursors.WaitCursor
            Dim Esistenza As Decimal : Esistenza = 0

            Cursor = Cursors.WaitCursor
            ' Gt1 is the index of the last grid row added. It starts at -1 and is bumped before
            ' each Rows.Add, so it follows the grid rows rather than the position in TS.
            Dim Gt1 As Integer : Gt1 = -1
            Dim GiacEsis As Single : GiacEsis = 0
            While TS.EOF = False
                ProgressBar1.Value += 1
                ' The current stock is taken as stored on the article, so it is not limited by the
                ' date range.
                GiacEsis = TS!esistenza1
                Dim AliquotaCD As Decimal : AliquotaCD = CercaCodiceIva(Convert.ToInt32(Nulloto0(TS!Aliquota)))
                ' Because segno is 1 here, quantita*segno is just the quantity. The date bounds
                ' are applied only when the masked box holds a valid date and not the empty mask "
                ' /  /  ".
                quer = "Select sum(quantita*segno) as TotCarico from storico where idarticolo = " & TS!Id & " and segno=1 "
                If IsDate(dalladata.Text) = True And dalladata.Text <> "  /  /  " Then quer &= "and data>=str_to_date('" & Rp(dalladata.Text) & "','%d/%m/%Y') "
                If IsDate(alladata.Text) = True And alladata.Text <> "  /  /  " Then quer &= "and data<=str_to_date('" & Rp(alladata.Text) & "','%d/%m/%Y') "
                If idanagrafica.Text <> "" Then quer &= "and codclifor=" & CdblX(idanagrafica.Text)
                If CdblX(magazzino.Text) <> 0 Then quer &= " and magazzino=" & CdblX(magazzino.Text)
                Tr.Open(quer, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' Nulloto0 turns the null sum of an article with no loads in range into 0.
                Dim GiacCarico As Single = Convert.ToSingle(Nulloto0(Tr("totcarico").Value))
                Tr.Close()

                ' Unloads are summed as plain quantities. Their value at cost is the sum of
                ' quantita*costou over the same rows.
                quer = "Select sum(quantita) as TotScarico,sum(quantita*costou) as totISca from storico where idarticolo = " & TS!Id & " and segno=-1 "
                If IsDate(dalladata.Text) = True And dalladata.Text <> "  /  /  " Then quer &= "and data>=str_to_date('" & Rp(dalladata.Text) & "','%d/%m/%Y') "
                If IsDate(alladata.Text) = True And alladata.Text <> "  /  /  " Then quer &= "and data<=str_to_date('" & Rp(alladata.Text) & "','%d/%m/%Y') "
                If idanagrafica.Text <> "" Then quer &= "and codclifor=" & CdblX(idanagrafica.Text)
                If CdblX(magazzino.Text) <> 0 Then quer &= " and magazzino=" & CdblX(magazzino.Text)
                Tr.Open(quer, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Dim GiacScarico As Single = Convert.ToSingle(Nulloto0(Tr("totscarico").Value))
                Dim ValScarCosto As Decimal : ValScarCosto = Nulloto0(Tr("totiSca").Value)
                Tr.Close()
                ' The empty Then branch skips the article when scaricodiverso0 is checked and
                ' nothing was unloaded. Otherwise a row is written only if unloads, loads or stock
                ' are non-zero, so an article at 0/0/0 never appears.
                If scaricodiverso0.Checked = True And GiacScarico = 0 Then
                ElseIf GiacScarico <> 0 OrElse GiacCarico <> 0 OrElse GiacEsis <> 0 Then
                    ' This finds the last load in range, ordering by data, orario and idnum and
                    ' then jumping to the last row. Unlike the totals above, this lookup and the
                    ' ones below do not apply the idanagrafica or magazzino filters.
                    quer = "Select data, costou from storico where idarticolo = " & TS!Id & " and segno = 1 "
                    If IsDate(dalladata.Text) = True And dalladata.Text <> "  /  /  " Then quer &= " and data>=str_to_date('" & Rp(dalladata.Text) & "','%d/%m/%Y') "
                    If IsDate(alladata.Text) = True And alladata.Text <> "  /  /  " Then quer &= " and data<=str_to_date('" & Rp(alladata.Text) & "','%d/%m/%Y') "

                    quer &= " order by data,orario,idnum"
                    Dim DatacaricoP As String : DatacaricoP = ""
                    Dim Costou As Decimal : Costou = 0
                    Tr.Open(quer, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    ' BOF being False means at least one row exists; with no loads, the date stays
                    ' empty and the cost stays 0.
                    If Tr.BOF = False Then Tr.MoveLast() : DatacaricoP = NullotoVuoto(Tr!Data) : Costou = Nulloto0(Tr!costou)
                    Tr.Close()
                    ' The last unload and its selling price are found the same way, from the segno
                    ' -1 rows.
                    quer = "Select data,prezzou from storico where idarticolo = " & TS!Id & " and segno = -1 "
                    If IsDate(dalladata.Text) = True And dalladata.Text <> "  /  /  " Then quer &= " and data>=str_to_date('" & Rp(dalladata.Text) & "','%d/%m/%Y') "
                    If IsDate(alladata.Text) = True And alladata.Text <> "  /  /  " Then quer &= " and data<=str_to_date('" & Rp(alladata.Text) & "','%d/%m/%Y') "

                    quer &= " order by data,orario,idnum"
                    Dim Dataprezzo As String : Dataprezzo = ""
                    Dim Prezzou As Decimal : Prezzou = 0
                    Tr.Open(quer, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If Tr.BOF = False Then Tr.MoveLast() : Dataprezzo = NullotoVuoto(Tr!Data) : Prezzou = Nulloto0(Tr!PrezzoU)
                    Tr.Close()
                    ' MSCp is the weighted average load cost, sum(quantita*costou) divided by the
                    ' loaded quantity. For example, 10 at 2 and 5 at 4 gives 40/15, about 2.67.
                    ' The division is skipped when nothing was loaded.
                    quer = "Select sum(quantita*costou) as Numeratore from storico where idarticolo = " & TS!Id & " and segno = 1"
                    If IsDate(dalladata) = True And dalladata.Text <> "  /  /  " Then quer &= "and data>=str_to_date('" & Rp(dalladata.Text) & "','%d/%m/%Y') "
                    If IsDate(alladata) = True And alladata.Text <> "  /  /  " Then quer &= "and data<=str_to_date('" & Rp(alladata.Text) & "','%d/%m/%Y') "
                    Dim MSCp As Decimal : MSCp = 0
                    Tr.Open(quer, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    If GiacCarico <> 0 Then MSCp = Convert.ToSingle(Nulloto0(Tr("Numeratore").Value)) / GiacCarico
                    Dim Numeratore1 = Nulloto0(Tr("Numeratore").Value)
                    Tr.Close()
                    ' The average unload selling price is computed the same way. It is rounded by
                    ' Arrot to NDecL decimals and guarded against a zero unload quantity.
                    quer = "Select sum(quantita*prezzou) as Numeratore from storico where idarticolo = " & TS!Id & " and segno=-1 "
                    If IsDate(dalladata) = True And dalladata.Text <> "  /  /  " Then quer &= "and data>=str_to_date('" & Rp(dalladata.Text) & "','%d/%m/%Y') "
                    If IsDate(alladata) = True And alladata.Text <> "  /  /  " Then quer &= "and data<=str_to_date('" & Rp(alladata.Text) & "','%d/%m/%Y') "
                    Tr.Open(quer, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    Dim MSCSp As Decimal : MSCSp = 0
                    If GiacScarico <> 0 Then MSCSp = Arrot(Convert.ToSingle(Nulloto0(Tr("Numeratore").Value)) / GiacScarico, NDecL, 0)
                    Dim NumeratoreP = Nulloto0(Tr("Numeratore").Value)
                    Tr.Close()
                    Gt1 += 1
                    .Rows.Add()
                    .Rows(Gt1).Cells("id").Value = TS!Id
                    .Rows(Gt1).Cells("codice").Value = TS!Codice
                    .Rows(Gt1).Cells("descrizione").Value = TS!Descrizione
                    .Rows(Gt1).Cells("um").Value = TS!um1
                    ' With Giacenzacalcolata checked, the opening stock is back-calculated as
                    ' stock + unloads - loads; for example, 30 + 50 - 40 gives 40. Otherwise it is
                    ' read from the column "GiacenzaIniziale" followed by the magazzino text, so
                    ' "2" reads GiacenzaIniziale2. The "#" format leaves a zero blank, and the
                    ' esistenza cell turns Aqua when the stored value disagrees with the
                    ' back-calculated one.
                    If Giacenzacalcolata.Checked = True Then .Rows(Gt1).Cells("g.iniziale").Value = Format(GiacEsis + GiacScarico - GiacCarico, "0") Else .Rows(Gt1).Cells("g.iniziale").Value = Format(Nulloto0(TS("GiacenzaIniziale" & magazzino.Text).Value), "#") : If GiacEsis + GiacScarico - GiacCarico <> Convert.ToSingle(Nulloto0(TS("GiacenzaIniziale" & magazzino.Text).Value)) Then .Rows(Gt1).Cells("esistenza").Style.BackColor = Color.Aqua
                    .Rows(Gt1).Cells("q.carico").Value = Format(GiacCarico, "0")
                    .Rows(Gt1).Cells("q.scarico").Value = Format(GiacScarico, "0")
                    .Rows(Gt1).Cells("esistenza").Value = Format(GiacEsis, "0")
                    .Rows(Gt1).Cells("Fornitore").Value = TS!Ragione
                    If chk_numeroregistrazione.Checked = True Then
                        .Rows(Gt1).Cells("numero registrazione").Value = TS!numeroregistrazione
                    End If
                    .Rows(Gt1).Cells("dt.ult.carico").Value = DatacaricoP
                    .Rows(Gt1).Cells("dt.ult.scarico").Value = Dataprezzo
                    ' SFormato is the shared numeric format applied to money and average values.
                    .Rows(Gt1).Cells("val.scarichi al costo").Value = Format(ValScarCosto, SFormato)
                    ' The daily average divides the unloaded quantity by giornilavorati: 120 units
                    ' over 24 days gives 5. The cell is left empty when the day count is 0 or
                    ' blank.
                    If CdblX(giornilavorati.Text) <> 0 Then .Rows(Gt1).Cells("Media scarico giornaliero").Value = Format(GiacScarico / CdblX(giornilavorati.Text), SFormato)
                End If
                TS.MoveNext()
            End While
            TS.Close()
            Cursor = Cursors.Default
            ' ShowDialog blocks until the list is closed, after which the form is disposed.
            Frm.ShowDialog()
            Frm.Dispose()
        End With
    End Sub

    Private Sub FrmClientiLista_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    End Sub

    Private Sub FrmClientiLista_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Escape closes the form from anywhere in it.
        If e.KeyChar = ChrW(Keys.Escape) Then Me.Close()
    End Sub

    Private Sub FrmClientiLista_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The year is the last two characters of today's short date string, so the result depends
        ' on the culture's date pattern. Setting these texts fires dalladata_TextChanged, which
        ' recomputes giornilavorati.
        dalladata.Text = "01/01/" & Strings.Right(Today.ToShortDateString, 2)
        alladata.Text = Today.ToShortDateString
    End Sub

    Private Sub btnchiudi_Click(sender As Object, e As EventArgs) Handles btnchiudi.Click
        Close()
    End Sub

    Private Sub codmovimento_KeyDown(sender As Object, e As KeyEventArgs) Handles codmovimento.KeyDown
        If e.KeyCode = Keys.F2 Then
            Call TabellaCausaliMovimenti(sender)
        End If
    End Sub

    Private Sub codmovimento_TextChanged(sender As Object, e As EventArgs) Handles codmovimento.TextChanged
        Dim TR As New ADODB.Recordset
        ' CdblX turns the typed code into a number before it goes into the query. When no causale
        ' matches, the description is cleared.
        TR.Open("select * from cAUSALImovimenti where id=" & CdblX(codmovimento.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If TR.BOF = False Then
            DescrizioneMovimento.Text = TR!Descrizione
        Else
            DescrizioneMovimento.Text = ""
        End If
        TR.Close()
    End Sub

    Private Sub codagente_KeyDown(sender As Object, e As KeyEventArgs) Handles codagente.KeyDown
        If e.KeyCode = Keys.F2 Then
            Call TabellaAnagrafica(sender, "")
        End If
    End Sub

    Private Sub codagente_TextChanged(sender As Object, e As EventArgs) Handles codagente.TextChanged
        Call IdClienteModifica(sender, agente_desc)
    End Sub

    Private Sub idanagrafica_KeyDown(sender As Object, e As KeyEventArgs) Handles idanagrafica.KeyDown
        If e.KeyCode = Keys.F2 Then
            Call TabellaAnagrafica(sender, "")
        End If
    End Sub

    Private Sub idanagrafica_TextChanged(sender As Object, e As EventArgs) Handles idanagrafica.TextChanged
        Call IdClienteModifica(sender, anagrafica_desc)
    End Sub

    ''' <summary>
    ''' Builds the movement query joined to causale, customer and article. Here a date filter needs
    ''' only IsDate, and a code that converts to 0 adds no filter. With no As clause, the function
    ''' returns Object.
    ''' </summary>
    Private Function CreaQuery()
        Dim quer As String = ""
        quer &= "select Storico.*,clienti.ragione,causalimovimenti.descrizione as causalimovimenti_descrizione from ((Storico "
        quer &= " left join causalimovimenti on causalimovimenti.id=storico.tipomov) "
        quer &= " left join clienti on clienti.codice=storico.codclifor)  "
        quer &= " left join MAGAZZ on MAGAZZ.ID=storico.IDARTICOLO  "
        quer &= " where true "
        quer &= " and Storico.descrizione like '" & Rp(Articolo.Text) & "%'"
        If IsDate(dalladata.Text) Then quer &= " and data>=str_to_date('" & Rp(dalladata.Text) & "','%d/%m/%Y')"
        If IsDate(alladata.Text) Then quer &= " and data<=str_to_date('" & Rp(alladata.Text) & "','%d/%m/%Y')"
        If CdblX(codmovimento.Text) <> 0 Then quer &= " and tipomov=" & CdblX(codmovimento.Text)
        If CdblX(idanagrafica.Text) <> 0 Then quer &= " and codclifor=" & CdblX(idanagrafica.Text)
        If CdblX(codagente.Text) <> 0 Then quer &= " and STORICO.codagente=" & CdblX(codagente.Text)
        If Categoria.Text <> "" Then quer &= " and MAGAZZ.categoria='" & Rp(Categoria.Text) & "'"
        quer &= " order by data,storico.orario,Storico.idnum"
        Return quer
    End Function

    ''' <summary>
    ''' Appends every movement selected by CreaQuery to vendite as operation type 1 for the current
    ''' Cassan and Sottocassan.
    ''' </summary>
    Private Sub btn_ingrigliascarico_Click(sender As Object, e As EventArgs)
        Dim Ts As New ADODB.Recordset
        Dim Tr As New ADODB.Recordset
        Dim TipoOp As Integer : TipoOp = 1
        Ts.Open("select * from vendite where tipooperazione=" & TipoOp & " and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Ts.RecordCount > 0 Then
            ' Rows already present for this till trigger a confirmation; answering No closes the
            ' vendite recordset and stops before anything is added.
            If MsgBox("L'archivio VENDITE contiene degli articoli, aggiungere gli articoli?", vbQuestion + vbYesNo) = vbNo Then Ts.Close() : Exit Sub
        End If
        Dim quer As String = CreaQuery()
        Tr.Open(quer, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        While Tr.EOF = False
            Ts.AddNew()
            ' Non-autoincrement fields are first preset by type: text gets "" and numbers get 0.
            ' Type codes up to 6 in ADO run from adEmpty to adCurrency, plus adNumeric. Any field
            ' with the same name in the movement row then overwrites that default.
            For Each CAMPO As ADODB.Field In Ts.Fields
                If Not CAMPO.Properties("IsAutoIncrement").Value Then
                    If CAMPO.Type = ADODB.DataTypeEnum.adVarWChar Then CAMPO.Value = "" 'testo
                    If CAMPO.Type <= 6 Or CAMPO.Type = ADODB.DataTypeEnum.adNumeric Then CAMPO.Value = 0 ' numero
                End If
                If EsisteCampo(Tr.Fields, CAMPO.Name) = True Then
                    CAMPO.Value = Tr(CAMPO.Name).Value
                End If
            Next
            ' These columns have different names in the two tables, so they are mapped explicitly
            ' after the generic copy. The till identity and operation type are forced last.
            Ts("quantità").Value = Tr("quantita").Value
            Ts("aliquota").Value = Tr("aliquotaiva").Value
            Ts("prezzo_unitario").Value = Tr("prezzou").Value
            Ts("tipooperazione").Value = TipoOp
            Ts("SottoCassaN").Value = Sottocassan
            Ts("CassaN").Value = Cassan
            Ts.Update()
            Tr.MoveNext()
        End While
        Tr.Close()
        Ts.Close()
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    Private Sub Categoria_KeyDown(sender As Object, e As KeyEventArgs) Handles Categoria.KeyDown
        If e.KeyCode = Keys.F2 Then
            Call TabellaCategorie(sender)
        End If
    End Sub

    Private Sub Categoria_TextChanged(sender As Object, e As EventArgs) Handles Categoria.TextChanged
        ' The label is cleared first, so a code with no match never leaves a stale description.
        categoria_desc.Text = ""
        Dim rs As New ADODB.Recordset
        rs.Open("Select * from categoria where codice='" & Rp(Categoria.Text) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.EOF = False Then
            categoria_desc.Text = rs!descrizione
        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' Handles both date boxes, so editing either one recounts giornilavorati. The count is left
    ''' blank only when neither box holds a valid date.
    ''' </summary>
    Private Sub dalladata_TextChanged(sender As Object, e As EventArgs) Handles dalladata.TextChanged, alladata.TextChanged
        Dim TR As New ADODB.Recordset
        Dim QUER As String
        giornilavorati.Text = ""
        If IsDate(dalladata.Text) = False And IsDate(alladata.Text) = False Then Exit Sub
        ' Working days are the distinct dates that have at least one storico movement of any
        ' article within the range.
        QUER = "Select count(distinct data) as t  from storico where true "
        If IsDate(dalladata.Text) Then QUER &= "and data>=" & str_to_date(dalladata.Text)
        If IsDate(alladata.Text) Then QUER &= "and data<=" & str_to_date(alladata.Text)
        TR.Open(QUER, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' Nulloto0 turns a null count into 0. This count is the divisor used for the daily unload
        ' average in Button1_Click.
        giornilavorati.Text = Nulloto0(TR("t").Value)
        TR.Close()
    End Sub


    ''' <summary>
    ''' Builds the fidelity summary: one row per barcode with spend, points earned, points used and
    ''' balance, then a totals row.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim TS As New ADODB.Recordset
        Dim Frm As New FrmElenco
        With Frm.griglia
            .ColumnCount = 0
            .Rows.Clear()
            .Columns.Add("id", "id")
            .Columns.Add("Codice a barre", "Codice a barre")
            .Columns.Add("Totale spesa", "Totale spesa")
            .Columns.Add("Totale punti maturati", "Totale punti maturati")
            .Columns.Add("Totale punti utilizzati", "Totale punti utilizzati")
            .Columns.Add("Saldo punti", "Saldo punti")
            .Columns("id").Visible = False
            .Columns("Totale spesa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Totale punti maturati").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Totale punti utilizzati").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Saldo punti").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Dim quer As String = ""
            quer &= "Select barcode, sum(importo) as timporto,sum(punti) as tpunti,sum(puntiutilizzati) as tpuntiutilizzati from fidelity where true"
            ' date(data) compares only the day part, so records from any time on the end date are
            ' included.
            If IsDate(dalladata.Text) Then quer &= " and date(data)>=" & str_to_date(dalladata.Text)
            If IsDate(alladata.Text) Then quer &= " and date(data)<=" & str_to_date(alladata.Text)
            quer &= " group by barcode"
            quer &= " order by barcode"
            TS.Open(quer, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim tot_importo As Decimal : tot_importo = 0
            Dim tot_punti As Integer : tot_punti = 0
            Dim tot_puntiutilizzati As Integer : tot_puntiutilizzati = 0
            Dim Gt As Integer : Gt = -1
            While TS.EOF = False
                Gt += 1
                .Rows.Add()
                .Rows(Gt).Cells("Codice a barre").Value = TS!Barcode
                .Rows(Gt).Cells("Totale spesa").Value = Format(TS!timporto, SFormato)
                .Rows(Gt).Cells("Totale punti maturati").Value = TS!Tpunti
                .Rows(Gt).Cells("Totale punti utilizzati").Value = TS!Tpuntiutilizzati
                ' The balance is earned minus used: 120 earned and 50 used leaves 70.
                .Rows(Gt).Cells("Saldo punti").Value = TS!Tpunti - TS!Tpuntiutilizzati
                tot_importo += TS!timporto
                tot_punti += TS!Tpunti
                tot_puntiutilizzati += TS!Tpuntiutilizzati
                TS.MoveNext()
            End While
            TS.Close()
            ' Two rows are added after the loop. The first stays empty as a separator, and the
            ' second, at index Gt, receives the totals.
            Gt += 1 : .Rows.Add()
            Gt += 1 : .Rows.Add()
            .Rows(Gt).Cells("Totale spesa").Value = Format(tot_importo, SFormato)
            .Rows(Gt).Cells("Totale punti maturati").Value = tot_punti
            .Rows(Gt).Cells("Totale punti utilizzati").Value = tot_puntiutilizzati
            .Rows(Gt).Cells("Saldo punti").Value = tot_punti - tot_puntiutilizzati
        End With

        Frm.ShowDialog()
        Frm.Dispose()
    End Sub
End Class
