Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Data.Entity
''' <summary>
''' Form for browsing the DDT documents stored in fatturedati and acting on them: filtering, viewing
''' article lines, deleting, toggling the invoiced flag, editing lines, reopening documents in
''' frmfattura, exporting a fixed-width text file, and turning unbilled DDTs into one deferred
''' invoice per customer. The handlers share state through globals such as Conn, Cassan,
''' Sottocassan, Parametri and the Flag_Stampa_* flags. Rows are staged in vendite, keyed by
''' tipooperazione, cassan and sottocassan. Column 0 of griglia holds the document idnumber; article
''' detail rows leave it empty.
''' </summary>
Public Class frmfatturaddt
    Private Sub btn_chiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the articles of every selected grid document into vendite under tipooperazione 1 and
    ''' the current Cassan/Sottocassan. Each copied DDT is marked as invoiced unless the test-print
    ''' flag is on. With no selected rows it returns before opening anything.
    ''' </summary>
    Private Sub portaInGrigliaVendite()
        If griglia.SelectedRows.Count = 0 Then    'non ci sono documenti selezionati
            Exit Sub
        End If
        Dim xvendite As New ADODB.Recordset
        Dim xFattureDati As New ADODB.Recordset
        Dim xFattureArticoli As New ADODB.Recordset
        Dim tipo As Integer = 1  'vendite
        ' This recordset is used both to count the rows already staged for this cash/sub-cash and
        ' as the target of every AddNew below, so it must stay open for the whole loop.
        xvendite.Open("select * from vendite where tipooperazione=" & tipo & " and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' If rows are already staged, the user chooses whether to append to them; answering No
        ' leaves both vendite and fatturedati untouched.
        If xvendite.RecordCount > 0 Then
            If MsgBox("L'archivio VENDITE contiene degli articoli, aggiungere gli articoli?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        End If


        ' Walks the selection from the last index down to index 0, and handles each document fully
        ' before moving to the next.
        For i As Integer = griglia.SelectedRows.Count - 1 To 0 Step -1
            Dim row As DataGridViewRow = griglia.SelectedRows(i)

            ' Cell 0 is the hidden idnumber column that ok_Click writes, so this opens exactly one
            ' header row.
            xFattureDati.Open("select * from Fatturedati where idnumber=" & CdblX(row.Cells(0).Value), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' A separator line "Rif.doc <numdoc> del <datadoc>" is written only when several
            ' documents are selected, so the articles of each DDT can be told apart in the staged
            ' list.
            If griglia.SelectedRows.Count > 1 Then
                xvendite.AddNew()
                For Each x As ADODB.Field In xvendite.Fields
                    ' Autoincrement columns are left for the database to fill; every other text
                    ' column starts as "" and every numeric one as 0, so columns not set
                    ' afterwards are not left null.
                    If Not x.Properties.Item("IsAutoIncrement").Value Then
                        If x.Type = ADODB.DataTypeEnum.adVarWChar Then x.Value = ""
                        ' Fields whose ADO type code is 6 or lower, or adNumeric, are treated as
                        ' numeric and zeroed.
                        If x.Type <= 6 Or x.Type = ADODB.DataTypeEnum.adNumeric Then x.Value = 0
                    End If
                Next

                xvendite.Fields("tipooperazione").Value = tipo
                xvendite.Fields("descrizione").Value = "Rif.doc " & xFattureDati.Fields("numdoc").Value & " del " & xFattureDati.Fields("datadoc").Value
                If tipo = 1 Then
                    xvendite.Fields("SottoCassaN").Value = Sottocassan
                Else
                    xvendite.Fields("SottoCassaN").Value = SottocassaCn
                End If
                xvendite.Fields("CassaN").Value = Cassan
                xvendite.Update()
            End If
            ' A test run leaves fatturato unchanged, so the same DDT still counts as unbilled and
            ' is picked up again later.
            If Flag_Stampa_DDT_Fine_Mese_prova = False Then
                xFattureDati.Fields("fatturato").Value = True
            End If
            xFattureDati.Update()

            ' Reading the articles in idpos order keeps the original line order in the staged
            ' rows.
            xFattureArticoli.Open("selEct * from Fatturearticoli where numrecdati=" & xFattureDati.Fields("Idnumber").Value & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not xFattureArticoli.EOF
                xvendite.AddNew()
                For Each x As ADODB.Field In xvendite.Fields
                    If Not x.Properties.Item("IsAutoIncrement").Value Then
                        If x.Type = ADODB.DataTypeEnum.adVarWChar Then x.Value = ""
                        If x.Type <= 6 Or x.Type = ADODB.DataTypeEnum.adNumeric Then x.Value = 0
                    End If
                    ' Copying by column name overwrites the blank/zero defaults; columns that
                    ' fatturearticoli lacks keep those defaults instead of raising an error.
                    If EsisteCampo(xFattureArticoli.Fields, x.Name) Then    'controllo che il campo esista nella tabella per evitare che si fermi il programma
                        x.Value = xFattureArticoli.Fields(x.Name).Value
                    End If
                Next
                xvendite.Fields("tipooperazione").Value = tipo
                xvendite.Fields("SottoCassaN").Value = Sottocassan
                xvendite.Fields("CassaN").Value = Cassan
                ' iddocumentoriferimento links each staged line back to the DDT header it came
                ' from.
                xvendite.Fields("iddocumentoriferimento").Value = xFattureDati.Fields("Idnumber").Value
                xvendite.Update()
                xFattureArticoli.MoveNext()
            Loop
            ' Both recordsets are closed on every pass because an ADO Recordset cannot be opened
            ' again while it is still open, and the next document reuses the same objects.
            xFattureArticoli.Close()
            xFattureDati.Close()
        Next
        ' The completion message is suppressed while the month-end batch is running.
        If Flag_Stampa_DDT_Fine_Mese = False Then MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    Private Sub btn_elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Runs the search and rebuilds griglia from scratch; other handlers also call it to refresh
    ''' the list after they change data.
    ''' </summary>
    Private Sub ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ok.Click
        Dim xFatturedati As New ADODB.Recordset
        Dim xFatturedatiperddtnonfatturati As New ADODB.Recordset
        Dim xFattureArticoli As New ADODB.Recordset

        Dim sql As String = "select Fatturedati.*,concat(clienti.ragione,' ',clienti.ragione2) as nominativo " & _
                            "from (Fatturedati left join clienti on fatturedati.codcliente=clienti.codice) "
        ' The always-true "where 1=1" lets every optional filter below be appended uniformly with
        ' " and ".
        sql &= " where 1=1 "
        ' The customer filter is applied only when the code converts to a positive number; an
        ' empty or zero box means all customers.
        If CdblX(idcliente.Text) > 0 Then sql &= " and codcliente = " & Val(idcliente.Text)
        If numdoc.Text <> "" Then sql = sql & " and numdoc = '" & Rp(numdoc.Text) & "'"
        If lettera.Text <> "" Then sql = sql & " and lettera = '" & Rp(lettera.Text) & "'"
        ' The id range bounds are independent: a value of zero on either side means that side is
        ' unbounded.
        If CdblX(dalcodice.Text) <> 0 Then sql &= " and id >=" & CdblX(dalcodice.Text)
        If CdblX(alcodice.Text) <> 0 Then sql &= " and id <=" & CdblX(alcodice.Text)
        If categoria.Text <> "" Then sql = sql & " and clienti.categoria = '" & Rp(categoria.Text) & "'"
        If escudicategoria.Text <> "" Then sql = sql & " and clienti.categoria <> '" & Rp(escudicategoria.Text) & "'"
        ' These fixed conditions always restrict the list to DDTs with causaletrasporto '1' and
        ' tipoMOVIMENTO 0, whatever the user enters.
        sql &= " and causaletrasporto='1'"
        sql &= " and tipodocumento = 'DDT' "
        sql &= " and tipoMOVIMENTO=0 "
        ' When nf is ticked, only documents not yet invoiced are listed.
        If nf.Checked Then
            sql &= " and   fatturato=0 "
        End If
        ' Date boxes are read as dd/mm/yyyy text through MySQL str_to_date; text that IsDate
        ' rejects adds no date bound at all.
        If IsDate(dalladata.Text) Then sql = sql & " and fatturedati.datadoc >= str_to_date('" & dalladata.Text & "','%d/%m/%Y') "
        If IsDate(alladata.Text) Then sql = sql & " and fatturedati.datadoc <= str_to_date('" & alladata.Text & "','%d/%m/%Y') "
        ' Casting numdoc to unsigned sorts numbers numerically within the same date, so "10"
        ' follows "9" instead of falling between "1" and "2".
        sql &= " order by fatturedati.datadoc,cast(fatturedati.numdoc as unsigned) "
        xFatturedatiperddtnonfatturati.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        With xFatturedatiperddtnonfatturati
            ' Clearing the rows and setting ColumnCount to 0 removes the old layout, so the
            ' columns are rebuilt identically on each search.
            griglia.Rows.Clear()
            griglia.ColumnCount = 0
            griglia.Columns.Add("idnumber", "id")
            griglia.Columns.Add("fatturato", "Fatturato")
            griglia.Columns.Add("tipodocumento", "Tipo doc.")
            griglia.Columns.Add("DataDoc", "Data")
            griglia.Columns.Add("NumDoc", "Numero")
            griglia.Columns.Add("Cliente", "Cliente")
            griglia.Columns.Add("NettoDaPagare", "Importo")
            griglia.Columns.Add("fatturatodatafattura", "Data fattura")
            griglia.Columns.Add("fatturatonumerofattura", "Numero fattura")
            griglia.Columns("NettoDaPagare").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' idnumber is hidden but remains column 0, which the other handlers read through
            ' Cells(0).
            griglia.Columns("idnumber").Visible = False
            ' Saved widths are applied after the columns exist; griglia_ColumnWidthChanged writes
            ' them back whenever the user resizes a column.
            LeggilarghezzaColonne(griglia)
            ' i tracks the index of the last added row and is advanced by hand because article
            ' detail rows are inserted between header rows.
            Dim i As Integer = -1
            Do While Not .EOF
                i += 1
                griglia.Rows.Add()
                griglia.Item("idnumber", i).Value = .Fields("Idnumber").Value
                ' Shows "SI" for a nonzero fatturato value and an empty cell otherwise.
                griglia.Item("fatturato", i).Value = IIf(Nulloto0(.Fields("fatturato").Value), "SI", "")
                griglia.Item("tipodocumento", i).Value = .Fields("TipoDocumento").Value
                griglia.Item("DataDoc", i).Value = Format(.Fields("DataDoc").Value, "d")
                griglia.Item("NumDoc", i).Value = .Fields("nfattura_completo").Value
                griglia.Item("Cliente", i).Value = NullotoVuoto(.Fields("nominativo").Value)
                griglia.Item("NettoDaPagare", i).Value = Format(.Fields("NettoDaPagare").Value, SFormato)
                griglia.Item("fatturatodatafattura", i).Value = FormatoData(.Fields("fatturatodatafattura").Value)
                griglia.Item("fatturatonumerofattura", i).Value = .Fields("fatturatonumerofattura").Value
                ' With detail enabled, each article gets its own lavender row that reuses the
                ' header columns: DataDoc shows um, NumDoc the quantity, Cliente the description
                ' and NettoDaPagare the unit price. Cell 0 stays empty, so handlers that test
                ' CdblX(Cells(0)) = 0 ignore these rows.
                If chk_condettaglioarticoli.Checked Then
                    xFattureArticoli.Open("select * from fatturearticoli where numrecdati=" & .Fields("idnumber").Value & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    Do While Not xFattureArticoli.EOF
                        i += 1
                        griglia.Rows.Add()
                        griglia.Rows(i).DefaultCellStyle.BackColor = Color.Lavender   'piu chiario
                        griglia.Item("DataDoc", i).Value = xFattureArticoli.Fields("um").Value
                        griglia.Item("NumDoc", i).Value = xFattureArticoli.Fields("quantità").Value
                        griglia.Item("Cliente", i).Value = xFattureArticoli.Fields("descrizione").Value
                        griglia.Item("NettoDaPagare", i).Value = Format(xFattureArticoli.Fields("prezzo_unitario").Value, SFormatop)
                        xFattureArticoli.MoveNext()
                    Loop
                    xFattureArticoli.Close()
                End If
                .MoveNext()
            Loop
            .Close()
        End With
    End Sub

    ''' <summary>
    ''' Opens a FrmElenco dialog listing the article lines of the double-clicked document; it exits
    ''' on detail rows and empty rows, whose id converts to 0.
    ''' </summary>
    Private Sub griglia_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        If CdblX(griglia.CurrentRow.Cells(0).Value) = 0 Then Exit Sub
        Dim xFattureArticoli As New ADODB.Recordset
        Dim k As New FrmElenco
        k.Flag = "DaDettaglioFattura"
        Dim sql As String
        Dim i As Integer
        With k.griglia
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("idpos", "idpos")
            .Columns.Add("codice", "codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("um", "UM")
            .Columns.Add("Quantità", "Quantità")
            .Columns.Add("prezzo_unitario", "Prezzo U.")
            .Columns.Add("sconto1", "Sconto 1")
            .Columns.Add("sconto2", "Sconto 2")
            .Columns.Add("Prezzo tot.", "Prezzo tot.")
            .Columns.Add("aliquota", "Iva")
            .Columns("idpos").Visible = False
        End With
        ' Cell selection lets individual values be picked, and the computed total column is made
        ' read-only.
        k.griglia.SelectionMode = DataGridViewSelectionMode.CellSelect
        k.griglia.Columns("Prezzo tot.").ReadOnly = True
        sql = "select fatturearticoli.* from (Fatturearticoli inner join fatturedati "
        sql &= " on fatturearticoli.numrecdati=fatturedati.idnumber) "
        ' The current row's hidden id selects the articles through the join on numrecdati.
        sql = sql & " where fatturedati.idnumber=" & griglia.CurrentRow.Cells(0).Value
        sql &= " order by fatturearticoli.idpos"
        xFattureArticoli.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        k.IdFattura = griglia.CurrentRow.Cells("idnumber").Value
        i = -1
        With xFattureArticoli
            Do While Not .EOF
                i += 1
                k.griglia.Rows.Add()
                k.griglia.Item("idpos", i).Value = .Fields("idpos").Value
                k.griglia.Item("codice", i).Value = .Fields("codice").Value
                k.griglia.Item("descrizione", i).Value = .Fields("Descrizione").Value
                k.griglia.Item("um", i).Value = .Fields("UM").Value
                k.griglia.Item("Quantità", i).Value = .Fields("Quantità").Value
                k.griglia.Item("prezzo_unitario", i).Value = Format(.Fields("prezzo_unitario").Value, SFormatop)
                k.griglia.Item("sconto1", i).Value = zerotoVuoto(.Fields("Sconto1").Value)
                k.griglia.Item("sconto2", i).Value = zerotoVuoto(.Fields("Sconto2").Value)
                ' The total is computed here as unit price times quantity, for example 2.50 × 4 =
                ' 10.00, without the sconto columns.
                k.griglia.Item("Prezzo tot.", i).Value = Format(.Fields("prezzo_unitario").Value * .Fields("Quantità").Value, SFormato)
                k.griglia.Item("aliquota", i).Value = .Fields("aliquota").Value
                .MoveNext()
            Loop
        End With
        xFattureArticoli.Close()
        ' The dialog is modal, so the form is disposed only after the user closes it.
        k.ShowDialog()
        k.Dispose()
    End Sub

    ''' <summary>
    ''' Stages the articles of the current document under sub-cash 7 and reopens the document in
    ''' frmfattura, with storing options chosen by document type.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Context As New Welvovik0.DBWelvovik
        If IsNothing(griglia.CurrentRow) OrElse CdblX(griglia.CurrentRow.Cells(0).Value) = 0 Then
            Exit Sub
        End If
        Dim vendite As New ADODB.Recordset
        Dim fatturedati As New ADODB.Recordset
        Dim fatturearticoli As New ADODB.Recordset
        ' Sub-cash 7 is also used for staging by Button3_Click_1 and btn_modificadettaglio_Click;
        ' each of them empties it before writing.
        Dim Sottocassamemo As Integer = 7
        ' Removes leftovers from an earlier run so the form sees only this document's lines.
        Conn.Execute("delete  from vendite where tipooperazione=1 and cassan=" & Cassan & " and  sottocassan=" & Sottocassamemo)
        vendite.Open("select * from vendite", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        fatturedati.Open("select * from Fatturedati where idnumber=" & griglia.CurrentRow.Cells(0).Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        fatturearticoli.Open("selEct * from Fatturearticoli where numrecdati=" & fatturedati.Fields("Idnumber").Value & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        With fatturearticoli
            Do While Not .EOF
                vendite.AddNew()
                ' Each non-autoincrement article field is copied to the vendite column of the same
                ' name; a name that vendite lacks throws, and the empty Catch skips that field.
                For Each x As Object In fatturearticoli.Fields
                    If Not x.Properties("IsAutoIncrement").Value Then
                        Try
                            vendite.Fields(x.Name).Value = x.Value
                        Catch ex As Exception
                        End Try
                    End If
                Next
                vendite.Fields("tipooperazione").Value = 1
                vendite.Fields("cassan").Value = Cassan
                vendite.Fields("SottoCassaN").Value = Sottocassamemo
                vendite.Update()
                .MoveNext()
            Loop
        End With
        fatturearticoli.Close()
        ' The global Sottocassan is switched to the staging value while frmfattura runs, and the
        ' saved value is restored after the dialog closes.
        Dim wasottocassaatt As Integer = Sottocassan
        Sottocassan = Sottocassamemo
        Dim s As New frmfattura
        s.idfatturaDaRistampa.Text = fatturedati.Fields("Idnumber").Value
        Dim idfattura As Integer = fatturedati.Fields("Idnumber").Value
        ' Entity Framework loads this document's lines ordered by Idpos, with CodiceIva and Magazz
        ' included, and passes the list through Funzioni.CreateDeepCopy before giving it to the
        ' form.
        s.venditaDaGestires = Funzioni.CreateDeepCopy(Of List(Of Welvovik0.Vendita))(Context.FatturaDetts.Where(Function(x) x.NumRecdati = idfattura).Include(Function(x) x.CodiceIva).Include(Function(x) x.Magazz).OrderBy(Function(x) x.Idpos).ToList())
        ' Each line's Magazz and CodiceIva are then looked up again in the context by IdArticolo
        ' and Aliquota and attached to the copied rows.
        For Each riga As Welvovik0.Vendita In s.venditaDaGestires
            riga.Magazz = Context.Magazzs.FirstOrDefault(Function(x) x.Id = riga.IdArticolo)
            riga.CodiceIva = Context.CodiceIvas.FirstOrDefault(Function(x) x.Codice = riga.Aliquota)
        Next

        Dim wtipodocumento As Object = fatturedati.Fields("tipodocumento").Value
        ' IMMEDIATA, BOLLETTA and PRO-FORMA turn on every storing option; a type not matched by
        ' any branch leaves frmfattura's own defaults.
        If wtipodocumento = "IMMEDIATA" OrElse wtipodocumento = "BOLLETTA" OrElse wtipodocumento = "PRO-FORMA" Then
            s.FlagMemorizzaDocumenti = True
            s.FlagMemorizzaPartitario = True
            s.FlagScaricoMagazzino = True
            s.FlagScadenze = True
            s.FlagLuogodidestinazione = True
            s.flagdatiddt.Checked = True
            s.FlagContabileBassa = True
        ElseIf wtipodocumento = "DDT" Then
            s.FlagMemorizzaDocumenti = True
            s.FlagMemorizzaPartitario = False
            If Parametri.Fields("ddtinpartitario").Value Then s.FlagMemorizzaPartitario = True
            s.FlagScaricoMagazzino = True
            s.FlagScadenze = False
            s.FlagLuogodidestinazione = True
            s.flagdatiddt.Checked = True
            s.FlagContabileBassa = False
        ElseIf wtipodocumento = "DIFFERITA" Then
            s.FlagMemorizzaDocumenti = True
            s.FlagMemorizzaPartitario = True
            s.FlagScaricoMagazzino = False
            s.FlagScadenze = True
            s.FlagLuogodidestinazione = False
            s.flagdatiddt.Checked = False
            s.FlagContabileBassa = True
        End If
        fatturedati.Close()
        s.ShowDialog()
        ' Sottocassan still equals the staging value here, so this delete must run before it is
        ' restored on the next line.
        Conn.Execute("delete from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan)
        Sottocassan = wasottocassaatt
    End Sub

    ''' <summary>
    ''' Saves the widths each time a column is resized; ok_Click restores them with
    ''' LeggilarghezzaColonne.
    ''' </summary>
    Private Sub griglia_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(griglia)
    End Sub

    ''' <summary>
    ''' Writes the selected documents to a fixed-width text file on the desktop: one "01" header
    ''' record per document, followed by one "02" record per article, each record ending with "*".
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim xFattureDati As New ADODB.Recordset
        Dim xFattureArticoli As New ADODB.Recordset
        Dim percorso As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Dim nfile As Integer = FreeFile()
        ' The name is a fixed prefix plus the day of the month, and Output mode replaces any
        ' existing file. The same name therefore comes back on the same day number of every month.
        FileOpen(nfile, percorso & "\filconad" & Today.Day, OpenMode.Output, OpenAccess.Write, OpenShare.Shared)
        Dim progressivo As Integer = 0
        ' Three of the configured codes are passed through giust with a space fill and width 15,
        ' and are cut again by Tagliatesto when written. The cooperative code is only fitted by
        ' Tagliatesto.
        Dim codicefornitore As String = giust(Parametri.Fields("filconadcodicefornitore").Value, " ", 15)
        Dim codicecliente As String = giust(Parametri.Fields("filconadcodicecliente").Value, " ", 15)
        Dim codicecooperativa As String = Parametri.Fields("filconadcodicecooperativa").Value
        Dim codicesocio As String = giust(Parametri.Fields("filconadcodicesocio").Value, " ", 15)
        For i As Short = griglia.SelectedRows.Count - 1 To 0 Step -1
            Dim row As DataGridViewRow = griglia.SelectedRows(i)
            xFattureDati.Open("select * from fatturedati where idnumber=" & row.Cells("idnumber").Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' progressivo numbers the documents from 1 in file order and is repeated in each of
            ' their article records, which is how article lines are tied to their header.
            progressivo += 1
            Print(nfile, "01")
            Print(nfile, giust(progressivo, "0", 5))
            Print(nfile, giust(xFattureDati.Fields("fatturatonumerofattura").Value, "0", 6))
            ' Invoice and DDT dates are written reversed by Datainversa; a date string that is not
            ' 8 or 10 characters long becomes six spaces.
            Print(nfile, Datainversa(NullotoVuoto(xFattureDati.Fields("fatturatodatafattura").Value)))
            Print(nfile, giust(xFattureDati.Fields("numdoc").Value, "0", 6))
            Print(nfile, Datainversa(xFattureDati.Fields("datadoc").Value))
            Print(nfile, Tagliatesto(codicefornitore, 15))
            Print(nfile, " ")
            Print(nfile, Tagliatesto(codicecliente, 15))
            Print(nfile, Tagliatesto(codicecooperativa, 15))
            Print(nfile, Tagliatesto(codicesocio, 15))
            Print(nfile, " ")
            Print(nfile, "F")
            Print(nfile, "EUR")
            Print(nfile, "                              ")
            ' PrintLine ends the record after the "*" terminator; the Print calls before it write
            ' without a line break.
            PrintLine(nfile, "*")
            xFattureArticoli.Open("SELECT * FROM FATTUREARTICOLI WHERE NUMRECDATI=" & xFattureDati.Fields("IDNUMBER").Value & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not xFattureArticoli.EOF
                Print(nfile, "02")
                Print(nfile, giust(progressivo, "0", 5))
                Print(nfile, giust(xFattureArticoli.Fields("codice").Value, " ", 15))
                Print(nfile, Tagliatesto(xFattureArticoli.Fields("descrizione").Value, 30))
                Print(nfile, Tagliatesto(NullotoVuoto(xFattureArticoli.Fields("um").Value), 2))
                ' The quantity is formatted with two decimals and the comma removed, then filled
                ' with "0" to width 7 by giust. Under a comma-decimal culture, 3.5 gives "3,50",
                ' which becomes "350".
                Print(nfile, giust(Format(xFattureArticoli.Fields("quantità").Value, "0.#0").Replace(",", ""), "0", 7))
                ' Unit price and line total use three decimals the same way: 1.2 gives "1,200",
                ' which becomes "1200". The total is price × quantity.
                Print(nfile, giust(Format(xFattureArticoli.Fields("prezzo_unitario").Value, "0.#00").Replace(",", ""), "0", 9))
                Print(nfile, giust(Format(xFattureArticoli.Fields("prezzo_unitario").Value * xFattureArticoli.Fields("quantità").Value, "0.#00").Replace(",", ""), "0", 9))
                Print(nfile, giust(xFattureArticoli.Fields("quantità").Value, "0", 4))
                Print(nfile, " ")
                Print(nfile, giust(xFattureArticoli.Fields("aliquota").Value, "0", 2))
                Print(nfile, " ")
                Print(nfile, "1")
                Print(nfile, "                                       ")
                PrintLine(nfile, "*")
                xFattureArticoli.MoveNext()
            Loop
            xFattureArticoli.Close()
            xFattureDati.Close()
        Next
        FileClose(nfile)
        MsgBox("Operazione conclusa", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Rebuilds a dd/mm/yy or dd/mm/yyyy string as year, month, day with no separators: "ab/cd/ef"
    ''' becomes "efcdab" and "ab/cd/efgh" becomes "efghcdab". Any other length returns six spaces,
    ''' which keeps the field width fixed.
    ''' </summary>
    Private Function Datainversa(ByVal mydata As String) As String
        If mydata.Length = 8 Then
            Return mydata.Substring(6, 2) & mydata.Substring(3, 2) & mydata.Substring(0, 2)
        ElseIf mydata.Length = 10 Then
            Return mydata.Substring(6, 4) & mydata.Substring(3, 2) & mydata.Substring(0, 2)
        Else
            Return Space(6)
        End If
    End Function

    ''' <summary>
    ''' Returns exactly n characters: it pads with n spaces and cuts. For example, "ABC" with n = 5
    ''' gives "ABC  ", and "ABCDEFG" gives "ABCDE". A Nothing input yields n spaces.
    ''' </summary>
    Private Function Tagliatesto(ByVal testo As String, ByVal n As Short) As String
        testo &= Space(n)
        Return testo.Substring(0, n)
    End Function

    ''' <summary>
    ''' Opens today's export file in Notepad, and does nothing if that file has not been written.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim percorso As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Dim nomefile As String = percorso & "\filconad" & Today.Day
        If File.Exists(nomefile) Then Process.Start("notepad.exe ", nomefile)
    End Sub

    Private Sub idcliente_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles idcliente.KeyDown
        ' F2 opens the customer lookup on the idcliente box.
        If e.KeyCode = Keys.F2 Then
            TabellaAnagrafica(sender, "")
        End If
    End Sub

    Private Sub idcliente_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles idcliente.TextChanged
        ' Each edit of the customer code is passed to IdClienteModifica together with the
        ' cliente_d control.
        IdClienteModifica(sender, Me.cliente_d)
    End Sub

    ''' <summary>
    ''' Month-end run that creates one deferred invoice per customer from all of that customer's
    ''' unbilled DDTs matching the filters, producing each invoice through frmArticoloscarico.
    ''' </summary>
    Private Sub btn_ddtfinemese_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ddtfinemese.Click
        Dim xx As New ADODB.Recordset
        Dim xFattureDati As New ADODB.Recordset
        Dim xFattureArticoli As New ADODB.Recordset
        ' Only a definitive run asks for confirmation; a test run starts at once.
        If Chk_stampadiprova.Checked = False Then
            If MsgBox("Attenzione, la stampa selezionata è definitiva. Verranno effettuate le registrazioni in contabilità. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbNo Then Exit Sub
        End If
        ' RicordaData is set to the chosen invoice date for the whole batch, and the previous
        ' value is put back at the end.
        Dim MomentdalDatamodifica As String = RicordaData
        RicordaData = datafattura.Text


        ' These global flags are set before any invoice is produced and all reset to False at the
        ' end.
        Flag_Stampa_DDT_Fine_Mese = True

        Flag_Stampa_DDT_Fine_Mese_prova = Chk_stampadiprova.Checked
        Flag_Stampa_DDT_Fine_Mese_NonInviareSuCarta = chk_NonInviaresuCarta.Checked
        Flag_Stampa_DDT_Fine_Mese_eliminaddtpartitario = chk_eliminaddtpartitario.Checked
        Dim mylista As New ADODB.Recordset
        ' Reads the DIFFERITA counter for the letter to assign (any letter if the box is empty),
        ' limited to warehouse 0 or the main warehouse. The highest priority comes first.
        mylista.Open("select * from Progressivi1 where tipo='DIFFERITA' " + IIf(letteradaassegnare.Text <> "", " and lettera='" & Rp(letteradaassegnare.Text) & "'", "") + " and (magazzino=0 or magazzino=" & MagazzinoMain & ") order by priorita desc,lettera", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Dim numprog As Integer = 1
        ' BOF means no counter row exists, and numprog stays 1; otherwise the first row's current
        ' number is kept so a test run can restore it.
        If Not mylista.BOF Then
            numprog = mylista.Fields("numero").Value 'rimmaniamo sul progressivo, poi lo incrementiamo quando effettuiamo la stampa definitiva
        End If
        mylista.Close()


        ''fatturistampando fattura per fattura affinchè poi il progressivo abbia il giusto numero
        'alla fine della procedura di stampa, si va indietro  di uno nel numero del progressivo

        Dim s As String = "select Fatturedati.codcliente from FattureDati left join clienti on fatturedati.codcliente=clienti.codice"
        s &= " where true "
        s &= " and tipodocumento = 'DDT' "
        s &= " and tipomovimento=0 "
        If IsDate(dalladata.Text) Then s &= " and datadoc >= str_to_date('" & dalladata.Text & "','%d/%m/%Y') "
        If IsDate(alladata.Text) Then s &= " and datadoc <= str_to_date('" & alladata.Text & "','%d/%m/%Y') "
        If CdblX(idcliente.Text) <> 0 Then s = s & " and codcliente=" & CdblX(idcliente.Text)
        If CdblX(dalcodice.Text) <> 0 Then s = s & " and codcliente >=" & CdblX(dalcodice.Text)
        If CdblX(alcodice.Text) <> 0 Then s = s & " and codcliente <=" & CdblX(alcodice.Text)
        If categoria.Text <> "" Then s = s & " and clienti.categoria = '" & Rp(categoria.Text) & "'"
        If escudicategoria.Text <> "" Then s = s & " and clienti.categoria <> '" & Rp(escudicategoria.Text) & "'"
        If lettera.Text <> "" Then s = s & " and lettera = '" & Rp(lettera.Text) & "'"
        If numdoc.Text <> "" Then s = s & " and numdoc = '" & Rp(numdoc.Text) & "'"
        s &= " and causaletrasporto='1'"
        ' Grouping by codcliente returns one row per customer that has unbilled DDTs, and each of
        ' those rows becomes one invoice.
        s &= " and not fatturato "
        s &= " group by Fatturedati.codcliente "
        s &= " order by codcliente "
        xFattureDati.Open(s, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' The count shown is the number of customers, which is the number of deferred invoices
        ' that will be issued; No stops the run.
        If MsgBox("Verranno emessi n. " & xFattureDati.RecordCount & " fatture differite. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbNo Then Exit Sub
        ' The caller's sub-cash is saved and set to 8 for the batch. Each customer then switches
        ' it to 88 while its lines are staged.
        Dim mysottocassaini As Integer = Sottocassan
        Sottocassan = 8

        ' Empties the 88 staging area before the batch starts.
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=" & 88)
        Do While Not xFattureDati.EOF
            'Inseriamo gli articoli di una singola fattura in vendite
            'eseguiamo la stampa
            'li cancelliamo
            'aggiorniamo il partitario clienti
            Dim mysottocassaini1 As Integer = Sottocassan
            ' Each customer starts from an empty staging area, so an invoice contains only that
            ' customer's DDT lines.
            Sottocassan = 88
            Conn.Execute("delete  from Vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan)
            Dim myvendita As New ADODB.Recordset
            Dim myfatturedati As New ADODB.Recordset
            Dim myfatturearticoli As New ADODB.Recordset
            Dim tipo As Integer = 1  'vendite
            myvendita.Open("select * from vendite where tipooperazione=" & tipo & " and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            s = "select idnumber,fatturato, Fatturedati.codcliente,numdoc,nfattura_completo,datadoc  from FattureDati"
            s &= " where true "
            s &= " and tipodocumento = 'DDT' "
            If IsDate(dalladata.Text) Then s &= " and datadoc >= str_to_date('" & dalladata.Text & "','%d/%m/%Y') "
            If IsDate(alladata.Text) Then s &= " and datadoc <= str_to_date('" & alladata.Text & "','%d/%m/%Y') "
            If CdblX(idcliente.Text) <> 0 Then s = s & " and codcliente=" & CdblX(idcliente.Text)
            If numdoc.Text <> "" Then s = s & " and numdoc = '" & Rp(numdoc.Text) & "'"
            If lettera.Text <> "" Then s = s & " and lettera = '" & Rp(lettera.Text) & "'"
            s &= " and causaletrasporto='1'"
            s &= " and not fatturato "
            ' The DDTs are narrowed to this customer plus the date, number and letter filters, and
            ' ordered by idnumber so they appear in creation order.
            s &= " and    codcliente=" & xFattureDati.Fields("codcliente").Value
            s &= " order by idnumber "
            myfatturedati.Open(s, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not myfatturedati.EOF
                myvendita.AddNew()
                For Each x As ADODB.Field In myvendita.Fields
                    If Not x.Properties.Item("IsAutoIncrement").Value Then
                        If x.Type = ADODB.DataTypeEnum.adVarWChar Then x.Value = ""
                        If x.Type <= 6 Or x.Type = ADODB.DataTypeEnum.adNumeric Then x.Value = 0
                    End If
                Next
                myvendita.Fields("tipooperazione").Value = 1
                ' Each DDT is introduced by a description line "Rif. DDT <nfattura_completo> del
                ' <datadoc>".
                myvendita.Fields("descrizione").Value = "Rif. DDT " & myfatturedati.Fields("nfattura_completo").Value & " del " & myfatturedati.Fields("datadoc").Value

                ' That line takes the default VAT code from the parameters, or 22 when the
                ' parameter is 0; for example, 0 gives 22 and 10 stays 10.
                myvendita.Fields("aliquota").Value = IIf(Not ((Parametri.Fields("codiceivadefault").Value) = 0), Parametri.Fields("codiceivadefault").Value, 22)

                myvendita.Fields("SottoCassaN").Value = Sottocassan
                myvendita.Fields("CassaN").Value = Cassan
                myvendita.Update()

                ' A definitive run marks the DDT as invoiced so it will not be selected again; a
                ' test run leaves it as it is.
                If Flag_Stampa_DDT_Fine_Mese_prova = False Then
                    myfatturedati.Fields("fatturato").Value = True
                End If
                myfatturedati.Update()

                myfatturearticoli.Open("selEct * from Fatturearticoli where numrecdati=" & myfatturedati.Fields("Idnumber").Value & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Do Until myfatturearticoli.EOF
                    myvendita.AddNew()
                    ' CopiaRecord fills the staged row from the article; the staging keys and the
                    ' DDT reference are then set over whatever it copied.
                    CopiaRecord(myfatturearticoli, myvendita)
                    myvendita.Fields("tipooperazione").Value = 1
                    myvendita.Fields("SottoCassaN").Value = Sottocassan
                    myvendita.Fields("CassaN").Value = Cassan
                    myvendita.Fields("iddocumentoriferimento").Value = myfatturedati.Fields("Idnumber").Value
                    myvendita.Update()
                    myfatturearticoli.MoveNext()
                Loop
                myfatturearticoli.Close()

                'Apriamo la schermata dell'articolo di scarico
                myfatturedati.MoveNext()
            Loop
            myfatturedati.Close()
            ' The staged lines are handed to a frmArticoloscarico instance, which is given this
            ' form and the customer, and its deferred-invoice handler is called directly.
            Dim ww As New frmArticoloscarico
            TipoOperazioneV_A = 1
            ww.RiempiGrigliaVendite()
            ww.clienteattivo.Text = xFattureDati.Fields("codcliente").Value
            ' Printer, number of copies and letter are passed through globals only for the
            ' duration of that call and cleared right after it.
            Flag_Stampa_DDT_NomeStampante = cmbstampanti.Text
            Flag_Stampa_DDT_NCopie = CdblX(ncopie.Text)
            Flag_Fattura_Assegna_lettera = letteradaassegnare.Text
            ww.Myformddtfinemese = Me
            ww.btn_fatturadifferita_click(sender, e)
            Flag_Stampa_DDT_NomeStampante = ""
            Flag_Stampa_DDT_NCopie = 0
            Flag_Fattura_Assegna_lettera = ""

            ' Puts back the batch value 8 before moving on to the next customer.
            Sottocassan = mysottocassaini1
            xFattureDati.MoveNext()
        Loop
        xFattureDati.Close()
        Sottocassan = mysottocassaini
        ' After a test run the DIFFERITA counter is written back to the number read before the
        ' loop, so the test leaves the numbering where it started.
        If Flag_Stampa_DDT_Fine_Mese_prova = True Then
            Conn.Execute("update Progressivi1 set numero=" & numprog & " where tipo='DIFFERITA' " + IIf(letteradaassegnare.Text <> "", " and lettera='" & Rp(letteradaassegnare.Text) & "'", "") + " and (magazzino=0 or magazzino=" & MagazzinoMain & ") order by priorita desc,lettera")            'Aggiorniamo il progressivo

        End If
        ' All batch flags are cleared so later single-document operations behave normally.
        Flag_Stampa_DDT_Fine_Mese = False
        Flag_Stampa_DDT_Fine_Mese_prova = False
        Flag_Stampa_DDT_Fine_Mese_NonInviareSuCarta = False
        Flag_Stampa_DDT_Fine_Mese_eliminaddtpartitario = False
        RicordaData = MomentdalDatamodifica

        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    Private Sub alladata_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alladata.TextChanged

    End Sub

    Private Sub frmfatturaddt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears the month-end flag when the form opens.
        Flag_Stampa_DDT_Fine_Mese = False

        ncopie.Text = Parametri.Fields("numcopdoc").Value
        ' Starts the range on day 1 of the current month. With a dd/MM/yyyy short date, the middle
        ' three characters "MM/" plus the last two digits of the year give "01/MM/yy". The range
        ' ends today.
        dalladata.Text = "01/" & Today.ToShortDateString.Substring(3, 3) & Microsoft.VisualBasic.Right(Today.ToShortDateString, 2)
        alladata.Text = Today.ToShortDateString
    End Sub

    Private Sub griglia_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    Private Sub ImpostaFlagFATTURATOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpostaFlagFATTURATOToolStripMenuItem.Click
        ' Sets fatturato on every selected row and then reloads the grid through ok_Click.
        If MsgBox("Attiva flag fatturato sulle righe selezionate?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
            For Each row As DataGridViewRow In Me.griglia.SelectedRows
                Conn.Execute("update fatturedati set fatturato=true where idnumber=" & row.Cells(0).Value)
            Next
            ok_Click(sender, e)
        End If
    End Sub

    Private Sub ImpostaFlagNONFATTURATOToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImpostaFlagNONFATTURATOToolStripMenuItem.Click
        If MsgBox("Attiva flag non fatturato sulle righe selezionate?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
            For Each row As DataGridViewRow In Me.griglia.SelectedRows
                ' Clearing the flag also empties the invoice date and number, so those grid
                ' columns show blank after the reload.
                Conn.Execute("update fatturedati set fatturato=false,fatturatodatafattura=null,fatturatonumerofattura='' where idnumber=" & row.Cells(0).Value)
            Next
            ok_Click(sender, e)
        End If
    End Sub

    Private Sub griglia_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles griglia.CellMouseDown

    End Sub

    Private Sub SelezionaTuttiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelezionaTuttiToolStripMenuItem.Click
        ' Selects every row, for the actions that work on SelectedRows.
        griglia.SelectAll()
    End Sub
    ''' <summary>
    ''' Builds the form, loads the printers and previews the next deferred-invoice number.
    ''' </summary>
    Public Sub New()
        InitializeComponent()


        RiempiStampanti(Me.cmbstampanti)
        Me.datafattura.Text = Today.ToShortDateString
        Dim mylista1 As New ADODB.Recordset
        ' Uses the counter row for the letter already in letteradaassegnare, for warehouse 0 or
        ' the main warehouse, with the highest priority first.
        mylista1.Open("select * from Progressivi1 WHERE TIPO='DIFFERITA' and lettera='" & Rp(letteradaassegnare.Text) & "' and (magazzino=0 or magazzino=" & MagazzinoMain & ") order by priorita desc ", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim numprog As Integer = 1
        If Not mylista1.BOF Then
            ' The preview is the stored number plus 1, with a null stored number counting as 0. No
            ' preview is written when there is no counter row.
            numprog = Nulloto0(mylista1.Fields("numero").Value) + 1 'rimmaniamo sul progressivo, poi lo incrementiamo quando effettuiamo la stampa definitiva
            If Parametri.Fields("giustificanumerifattura").Value Then
                ' With giustificanumerifattura set, the number is passed through giust with a "0"
                ' fill and width 7, and the lettera box text is put in front of it.
                Me.Numerodoc.Text = lettera.Text & giust(numprog, "0", 7)
            Else
                ' Otherwise a single digit gets a leading zero and a nonblank letter is added
                ' after a slash: 5 with letter "A" gives "05/A", and 12 with no letter gives "12".
                Me.Numerodoc.Text = "" & IIf(Len(Trim(numprog)) = 1, "0", "").ToString & numprog & IIf(mylista1.Fields("LETTERA").Value <> "", "/" & mylista1.Fields("LETTERA").Value, "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes the current document after confirmation, together with its articles and, optionally,
    ''' its ledger entries.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim fatture As New ADODB.Recordset
        Dim partitario As New ADODB.Recordset
        Dim vendite As New ADODB.Recordset
        Dim articoli As New ADODB.Recordset
        If Me.griglia.RowCount = 0 Then Exit Sub
        Dim c As Double = CdblX(Me.griglia.CurrentRow.Cells(0).Value)
        ' Detail rows and empty ids give 0 and are ignored.
        If c > 0 Then     'cella non vuota
            fatture.Open("select * from fatturedati where idnumber=" & c, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' DefaultButton2 makes No the preselected answer for this deletion.
            If MsgBox("Eliminare il documento " & fatture.Fields("Dizione").Value & " n. " & fatture.Fields("NumDoc").Value & " del " & fatture.Fields("DataDoc").Value & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                vendite.Open("select * from progressivi1 where tipo='" & Rp(fatture.Fields("TipoDocumento").Value & "") & "' and (magazzino=0 or magazzino=" & MagazzinoMain & ")", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' The counter is lowered only when the first counter row for this document type
                ' holds this document's number and letter. Deleting the most recent document
                ' therefore frees its number, while deleting an older one leaves the counter as it
                ' is.
                If vendite.Fields("numero").Value = fatture.Fields("NumDoc").Value And vendite.Fields("lettera").Value = fatture.Fields("lettera").Value Then
                    vendite.Fields("numero").Value -= 1
                    vendite.Update()
                    MsgBox("Decremento progressivo effettuato", MsgBoxStyle.Information)
                End If
                vendite.Close()
                ' The grid row is removed here; the rest of the grid is not reloaded.
                Me.griglia.Rows.Remove(Me.griglia.CurrentRow)
                partitario.Open("select * from partitarioclienti where iddocumento=" & c, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' Ledger entries are deleted only after a second, separate confirmation; No keeps
                ' them and still deletes the document.
                If Not partitario.BOF Then
                    If MsgBox("Ci sono partite in partitario clienti riferite a questo documento. Eliminarli?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                        Conn.Execute("delete  from partitarioclienti where iddocumento=" & c)
                    End If
                End If

                ' Articles are deleted before their header row.
                Conn.Execute("delete  from fatturearticoli where numrecdati=" & c)
                Conn.Execute("delete  from fatturedati where idnumber=" & c)

                MsgBox("Operazione completata", MsgBoxStyle.Information)
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Shows a copy of the current grid in a FrmElenco dialog.
        Dim k As New FrmElenco
        DuplicaGriglia(Me.griglia, k.griglia)
        k.ShowDialog()
        k.Dispose()
    End Sub

    ''' <summary>
    ''' Reopens every selected document in frmfattura one after another. Storing options follow the
    ''' document type, and the list is reloaded afterwards.
    ''' </summary>
    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim Context As New Welvovik0.DBWelvovik
        Dim vendite As New ADODB.Recordset
        Dim fatturedati As New ADODB.Recordset
        Dim fatturearticoli As New ADODB.Recordset
        Dim Sottocassamemo As Integer = 7
        For Each row As DataGridViewRow In Me.griglia.SelectedRows

            ' Detail rows have Nothing in cell 0 and are skipped.
            If IsNothing(row.Cells(0).Value) = False Then
                Dim idfatturaddt = row.Cells(0).Value()
                ' The staging area 7 is emptied for each document, so every frmfattura session
                ' sees only that document's lines.
                Conn.Execute("delete  from vendite where tipooperazione=1 and cassan=" & Cassan & " and  sottocassan=" & Sottocassamemo)
                vendite.Open("select * from vendite", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                fatturedati.Open("select * from Fatturedati where idnumber=" & row.Cells(0).Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                fatturearticoli.Open("selEct * from Fatturearticoli where numrecdati=" & fatturedati.Fields("Idnumber").Value & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Do Until fatturearticoli.EOF
                    vendite.AddNew()
                    CopiaRecord(fatturearticoli, vendite)
                    vendite.Fields("tipooperazione").Value = 1
                    vendite.Fields("cassan").Value = Cassan
                    vendite.Fields("SottoCassaN").Value = Sottocassamemo
                    vendite.Update()
                    fatturearticoli.MoveNext()
                Loop

                fatturearticoli.Close()
                Dim wasottocassaatt As Integer = Sottocassan
                Sottocassan = Sottocassamemo
                Dim s As New frmfattura
                s.idfatturaDaRistampa.Text = fatturedati.Fields("Idnumber").Value


                'Assegniamo la variabile globale utilizzata poi, quando si premerà su memorizza

                s.venditaDaGestires = Funzioni.CreateDeepCopy(Of List(Of Welvovik0.Vendita))(ListCreator.getListaVenditeGestione(Context, fatturedati.Fields("Idnumber").Value)).ToList()

                Dim wtipodocumento = fatturedati.Fields("tipodocumento").Value
                ' Exactly one of these three booleans can be true; for any other type all are
                ' false and no flag is set.
                Dim faimmediata As Boolean = wtipodocumento = "IMMEDIATA" Or wtipodocumento = "BOLLETTA" Or wtipodocumento = "PRO-FORMA"
                Dim fadifferita As Boolean = wtipodocumento = "DIFFERITA"
                Dim faddt As Boolean = wtipodocumento = "DDT"

                If faimmediata Then

                    s.FlagMemorizzaDocumenti = True
                    s.FlagMemorizzaPartitario = True
                    s.FlagScaricoMagazzino = True
                    s.FlagScadenze = True
                    s.FlagLuogodidestinazione = True
                    s.flagdatiddt.Checked = True
                    s.FlagContabileBassa = True

                ElseIf faddt Then
                    s.FlagMemorizzaDocumenti = True
                    s.FlagMemorizzaPartitario = False
                    If Parametri.Fields("ddtinpartitario").Value Then s.FlagMemorizzaPartitario = True
                    s.FlagScaricoMagazzino = True
                    s.FlagScadenze = False
                    s.FlagLuogodidestinazione = True
                    s.flagdatiddt.Checked = True
                    s.FlagContabileBassa = False
                ElseIf fadifferita Then
                    'Si memorizzano solo i documenti e il partitario
                    s.FlagMemorizzaDocumenti = True
                    s.FlagMemorizzaPartitario = True
                    ' For a deferred invoice, stock unloading follows the
                    ' scaricoarticolidopodifferita parameter instead of being fixed.
                    s.FlagScaricoMagazzino = Parametri.Fields("scaricoarticolidopodifferita").Value
                    s.FlagScadenze = True
                    s.FlagLuogodidestinazione = False
                    s.flagdatiddt.Checked = False
                    s.FlagContabileBassa = True
                End If
                ' vendite and fatturedati are closed on every pass so the next row can reopen
                ' them.
                vendite.Close()
                fatturedati.Close()

                ' Flag_Stampa_DDT_Fine_Ricalcola stays on while each dialog is shown and is
                ' cleared only after the last selected row.
                Flag_Stampa_DDT_Fine_Ricalcola = True
                s.ShowDialog()
                s.Dispose()
                ' This delete uses Sottocassan while it is still 7, which is why it comes before
                ' the restore below.
                Conn.Execute("delete from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan)

                Sottocassan = wasottocassaatt
            End If
        Next
        ' The summary message appears only when more than one row was processed.
        If Me.griglia.SelectedRows.Count > 1 Then
            MsgBox("Operazione di ricalcolo completata", MsgBoxStyle.Information)
        End If
        Flag_Stampa_DDT_Fine_Ricalcola = False

        ' The current cell and scroll position are kept by index across the reload. They point at
        ' the same document only if ok_Click returns the same rows in the same order.
        Dim WCurrentRow As Integer = Me.griglia.CurrentCell.RowIndex
        Dim WCurrentColumn As Integer = Me.griglia.CurrentCell.ColumnIndex
        Dim FirstDisplayedScrollingRowIndex As Integer = Me.griglia.FirstDisplayedScrollingRowIndex

        ok_Click(sender, e)
        Me.griglia.FirstDisplayedScrollingRowIndex = FirstDisplayedScrollingRowIndex
        Me.griglia.CurrentCell = Me.griglia.Rows(WCurrentRow).Cells(WCurrentColumn)
    End Sub
    ''' <summary>
    ''' Edits the lines of the current document in frmArticoloscarico. The result is recorded as an
    ''' ordini/ordinidett change document, the document's articles are replaced with the edited
    ''' lines, and its totals are updated.
    ''' </summary>
    Private Sub btn_modificadettaglio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_modificadettaglio.Click
        Dim mygriglia As New ADODB.Recordset
        Dim myvendite As New ADODB.Recordset
        Dim myordini As New ADODB.Recordset
        Dim myordinidett As New ADODB.Recordset
        Dim myfatturearticoli As New ADODB.Recordset
        Dim myfatturedati As New ADODB.Recordset
        Dim myparamposta As New ADODB.Recordset


        If IsNothing(griglia.CurrentRow) = True Then
            Exit Sub
        End If
        ' Detail rows and empty ids give 0 and stop here.
        If CdblX(griglia.CurrentRow.Cells(0).Value) = 0 Then
            Exit Sub
        End If


        Dim idfatturadati As Double = CdblX(griglia.CurrentRow.Cells(0).Value)
        Dim idfatturadati1 As Double = CdblX(griglia.CurrentRow.Cells(0).Value)
        ' Empties staging area 7 before the document's articles are copied into it.
        Conn.Execute("delete  from Vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=7")

        myvendite.Open("select * from vendite", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Dim s As String = "select  * from fatturedati "
        s &= " where idnumber=" & idfatturadati
        myfatturedati.Open(s, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' The header values are read now because they are needed after the dialog, for the window
        ' title, the change document and the ledger match.
        Dim numdoc As Object = myfatturedati.Fields("numdoc").Value
        Dim numerodifattura As Object = myfatturedati.Fields("numdoc").Value
        Dim datadoc As Object = myfatturedati.Fields("DataDoc").Value
        Dim dizione As Object = myfatturedati.Fields("Dizione").Value
        Dim Codcliente As Object = myfatturedati.Fields("CodCliente").Value
        Dim annotazioni As Object = myfatturedati.Fields("annotazioni").Value
        myfatturedati.Close()
        s = "select * from fatturearticoli where NumRecDati=" & idfatturadati1
        s &= " order by idpos"
        myfatturearticoli.Open(s, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Do While Not myfatturearticoli.EOF
            myvendite.AddNew()
            CopiaRecord(myfatturearticoli, myvendite)
            myvendite.Fields("CassaN").Value = Cassan
            myvendite.Fields("SottoCassaN").Value = 7
            myvendite.Fields("TipoOperazione").Value = 1
            myvendite.Update()
            myfatturearticoli.MoveNext()
        Loop
        myvendite.Close()
        myfatturearticoli.Close()

        FlagProvenienza = "VENDITA"
        Dim p As New frmArticoloscarico
        ' The cash buttons btn_cassa1 to btn_cassa10 and the document-issuing buttons are hidden,
        ' so the form can only be used to edit lines.
        For i As Integer = 1 To 10
            p.Controls("btn_cassa" & i).Visible = False
        Next
        p.btn_bolletta.Visible = False
        p.btn_ddt.Visible = False
        p.btn_fattura.Visible = False
        p.btn_fatturadifferita.Visible = False
        p.btn_scarico.Visible = False
        p.btn_modificadocumentiemessi.Visible = False
        TipoOperazioneV_A = 1
        p.Text = "Modifica documento - Data: " & datadoc & " N. " & numdoc
        Dim wSottocassan As Integer = Sottocassan
        ' The global sub-cash is set to 7, the value the staged rows were written with; it is
        ' restored after the articles are rewritten.
        Sottocassan = 7
        p.clienteattivo.Text = Nulloto0(Codcliente)
        p.BackColor = Color.Blue
        p.FlagDaModificaArticoliDocumento = True
        p.ShowDialog()

        'Leggiamo il totale della mia fattura
        Dim totfat As Decimal = p.Totaleeuro.Text
        p.Dispose()

        'Creiamo un documento di modifica, lo contabilizziamo ed aggiorniamo il documento originale
        myordini.Open("select * from ordini LIMIT 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        myordini.AddNew()
        myordini.Fields("data").Value = Today
        myordini.Fields("numero").Value = CdblX(numdoc)
        myordini.Fields("tipo").Value = 3
        myordini.Fields("codcli").Value = Codcliente
        myordini.Fields("riferimento").Value = dizione & " " & datadoc & " " & numdoc & " " & annotazioni
        myordini.Update()
        myordini.Close()

        ' MySQL's last_insert_id is per connection, so on the shared Conn it returns the id of the
        ' ordini row just added.
        myordini.Open("select last_insert_id() as id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim idordine As Object = myordini.Fields("id").Value
        myordini.Close()

        'Mettere idordine in testata dettaglio
        myvendite.Open("select * from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=7 order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        myordinidett.Open("select * from ordinidett LIMIT 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' Every edited staged line is copied into ordinidett under that order id.
        Do While Not myvendite.EOF
            myordinidett.AddNew()
            CopiaRecord(myvendite, myordinidett)
            myordinidett.Fields("idordine").Value = idordine
            myordinidett.Update()
            myvendite.MoveNext()
        Loop
        myvendite.Close()
        myordinidett.Close()
        'Aggiorna fatturearticoli
        Conn.Execute("update fatturearticoli set flagDaEliminare=true where numrecdati=" & idfatturadati1)

        myvendite.Open("select * from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=7 order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        myfatturearticoli.Open("select * from fatturearticoli limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' The edited lines are written as new articles of the same document through numrecdati.
        Do While Not myvendite.EOF
            myfatturearticoli.AddNew()
            CopiaRecord(myvendite, myfatturearticoli)
            myfatturearticoli.Fields("numrecdati").Value = idfatturadati1
            myfatturearticoli.Update()
            myvendite.MoveNext()
        Loop
        myvendite.Close()
        myfatturearticoli.Close()
        Conn.Execute("delete from fatturearticoli where flagDaEliminare and  numrecdati=" & idfatturadati1)
        Sottocassan = wSottocassan

        'Aggiornare TOTALEfattura in fatturedati, totale in partitarioclienti e la griglia
        myfatturedati.Open("select * from fatturedati where idnumber=" & idfatturadati1, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim cliente As Object = myfatturedati.Fields("codcliente").Value
        myfatturedati.Fields("NettoDaPagare").Value = totfat
        myfatturedati.Update()
        myfatturedati.Close()
        ' When Aggiornapartitariodamodifica is set, the ledger row is found by customer, document
        ' type, number and date. The comma in the total is replaced by a dot for SQL, so 1234,5
        ' becomes 1234.5.
        If Parametri.Fields("Aggiornapartitariodamodifica").Value Then
            Conn.Execute("UPDATE partitarioclienti SET TOTALE=" & Replace(CdblX(totfat), ",", ".") & ",TOTALEDOC=" & Replace(CdblX(totfat), ",", ".") & " where codcliente=" & cliente & " and tipodocumento='" & Rp(dizione & "") & "' and numdoc='" & Rp(numdoc & "") & "' and data=str_to_date('" & datadoc & "','%d/%m/%Y')")
        End If
        Conn.Execute("UPDATE fatturedati SET TOTALEfattura=" & Replace(CdblX(totfat), ",", ".") & " where idnumber=" & idfatturadati1)

        ' Only the current grid cell is updated; the rest of the grid is not reloaded.
        griglia.CurrentRow.Cells("NettoDaPagare").Value = Format(totfat, SFormato)
        ' Clears staging area 7 so the edited lines are not left in vendite.
        Conn.Execute("delete  from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=7")


    End Sub



    Private Sub categoria_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles categoria.KeyDown
        ' F2 opens a distinct-value lookup on clienti for the category box.
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, "clienti", "", True, "", "")
        End If
    End Sub

    Private Sub categoria_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles categoria.TextChanged

    End Sub
    Private Sub escudicategoria_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles escudicategoria.KeyDown
        ' The same lookup for the excluded category names the categoria column explicitly.
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, "clienti", "categoria", True, "", "")
        End If
    End Sub

    Private Sub escudicategoria_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles escudicategoria.TextChanged

    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub alcodice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles alcodice.TextChanged

    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub dalcodice_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dalcodice.TextChanged

    End Sub

    Private Sub lettera_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lettera.KeyDown
        ' F2 opens a distinct-value lookup on fatturedati for the letter box.
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, "fatturedati", "", True, "", "")
        End If
    End Sub

    Private Sub lettera_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lettera.TextChanged

    End Sub
End Class
