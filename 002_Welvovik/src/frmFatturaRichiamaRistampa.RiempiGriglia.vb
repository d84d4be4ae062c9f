' Fills the invoice-recall grid with one page of documents that match the search controls on the
' form. The documents are queried through the Entity Framework context, with each filled-in
' control adding one condition. The total match count drives the page label and the next and
' previous buttons. The chosen page is then mapped in memory to view-model rows, and a totals row
' is appended before the list is bound to the grid. The method depends on CurrentPage and
' PageSize, and it updates contaTutti and fatturas.
Imports System.Data.Entity
Imports System.Web
Imports Welvovik.Welvovik0

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads CurrentPage and PageSize as they stand, so the page index must be set before this is
    ''' called. Each call rebuilds the query, the count and the grid binding from scratch.
    ''' </summary>
    Private Async Sub RiempiGriglia()


        ' The context is disposed when the block ends, so every query and navigation load has to
        ' finish inside it.
        Using db As New DBWelvovik

            Me.Cursor = Cursors.WaitCursor
            Dim strSQL As String = ""


            strSQL = "select colore,a.nomefilexml, causaleaggiuntivafe,sum(partitarioclientipag.importo) as incasso,"
            strSQL += " rendimento,a.operatore,speseripartite,fatturato,a.idnumber,a.dizione,"
            strSQL += "a.fatturatodatafattura, a.fatturatonumerofattura, a.tipodocumento,a.esigibilitaiva, a.datadoc,"
            strSQL += "a.lettera,a.nfattura_completo, a.numdoc, a.totalefattura, a.nettodapagare, a.annotazioni,"
            strSQL += "a.luogo3, a.notebis, clienti.citta, clienti.zona, "
            strSQL += " concat(clienti.ragione,' ',clienti.ragione2) as nominativo "
            strSQL += " from ((FattureDati a "
            strSQL += " left join clienti on a.codcliente=clienti.codice) "
            strSQL += " left join partitarioclienti on partitarioclienti.iddocumento=a.idnumber)"
            strSQL += " left join partitarioclientipag on partitarioclienti.idnum=partitarioclientipag.idpartita"
            strSQL += " where 1=1 "

            If codicecig.Text <> "" Then strSQL &= " and a.codicecig like '" & Rp(codicecig.Text) & "%'"


            If CdblX(idcliente.Text) > 0 Then strSQL &= " and a.codcliente = " & Val(idcliente.Text)


            If lettera.Text = " " Then
                strSQL += " and lettera = ''"
            ElseIf lettera.Text <> "" Then
                strSQL &= " and (lettera = '" & lettera.Text & "' or lettera = '/" & lettera.Text & "')"
            End If

            If Colore.Text <> "" Then strSQL &= " and colore=" & CdblX(Colore.Text)

            If tipodocumento.Text <> "" Then
                If tipodocumento.Text = "IMMEDIATA/DIFFERITA" Then
                    strSQL += " and a.tipodocumento in ('IMMEDIATA','DIFFERITA')"
                Else
                    strSQL &= " and a.tipodocumento = '" + tipodocumento.Text + "' "
                End If
            End If

            If annotazioni.Text <> "" Then strSQL &= " and a.annotazioni like  '%" & Rp(annotazioni.Text) & "' "

            If chkdocumentiricevuti Then strSQL += " and tipomovimento=1"

            If Emessiacliente.Checked = False Then strSQL += " and clienti.tipo<>'C'"
            If emessiafornitore.Checked = False Then strSQL += " and clienti.tipo<>'F'"
            If chkdocumentiricevuti = False Then strSQL += " and tipomovimento=0"
            If numdoc.Text <> "" Then strSQL &= " and a.numdoc='" & numdoc.Text.Replace("'", "''") & "'"

            If CdblX(importo.Text) <> 0 Then strSQL &= " and a.nettodapagare>" & CdblX(importo.Text)

            If luogo1.Text <> "" Then strSQL &= " and luogo1 like '%" & Rp(luogo1.Text) & "%'"
            If citta.Text <> "" Then strSQL &= " and citta like '" & Rp(citta.Text) & "'"
            If zona.Text <> "" Then strSQL &= " and zona like '" & Rp(zona.Text) & "'"

            If codicearticolo.Text <> "" Then strSQL += " and a.idnumber in (select numrecdati from fatturearticoli where codice='" & Rp(codicearticolo.Text) & "')"

            If nf.Checked Then
                strSQL += " and   (fatturato=0 or fatturato=null or not fatturato)"
            End If

            If IsDate(dalladata.Text) Then strSQL &= " and a.datadoc >= str_to_date('" & dalladata.Text & "','%d/%m/%Y') "
            If IsDate(alladata.Text) Then strSQL &= " and a.datadoc <= str_to_date('" & alladata.Text & "','%d/%m/%Y') "

            strSQL += " group by a.esigibilitaiva,speseripartite,a.nfattura_completo, a.notebis,a.operatore,fatturato,luogo3,a.dizione,a.fatturatodatafattura,a.fatturatonumerofattura,a.tipodocumento,a.idnumber,a.datadoc,a.lettera,a.numdoc,a.totalefattura,a.nettodapagare,a.annotazioni,clienti.ragione"

            strSQL += " order by a.datadoc,cast(a.numdoc as unsigned)"

            Dim ricerca As IQueryable(Of Fattura)
            ' AsNoTracking gives read-only entities for display, and the conditions below are
            ' chained onto this query one at a time.
            ricerca = db.Fatturas.AsQueryable.AsNoTracking

            ' pdata converts the typed text, and the result is copied into a local so the query
            ' compares against a fixed value. An empty or invalid date leaves that bound open.
            If IsDate(pdata(dalladata.Text)) Then
                Dim dDAta As DateTime = pdata(dalladata.Text)
                ricerca = ricerca.Where(Function(a) a.Datadoc >= dDAta)
            End If

            If IsDate(pdata(alladata.Text)) Then
                Dim dDAta As DateTime = pdata(alladata.Text)
                ricerca = ricerca.Where(Function(a) a.Datadoc <= dDAta)
            End If

            ' A single space in the letter box picks documents with an empty letter. Any other
            ' value, such as "A", matches both "A" and "/A".
            If lettera.Text = " " Then
                ricerca = ricerca.Where(Function(a) a.lettera = "")
            ElseIf Not String.IsNullOrEmpty(lettera.Text) Then
                ricerca = ricerca.Where(Function(a) a.lettera = lettera.Text Or a.lettera = "/" & lettera.Text)
            End If

            ' The client, ledger entries and their payments are loaded eagerly because the
            ' in-memory mapping reads all three after the query has run.
            ricerca = ricerca.Include(Function(x As Fattura) x.Cliente)
            ricerca = ricerca.Include(Function(x As Fattura) x.Partitarios)
            ricerca = ricerca.Include(Function(x As Fattura) x.Partitarios.Select(Function(y As Partitario) y.PartitarioPags))

            If Not String.IsNullOrEmpty(codicecig.Text) Then ricerca = ricerca.Where(Function(a) a.codicecig.Contains(codicecig.Text))
            ' Val reads the leading number of the client box, and the result is stored in an
            ' Integer. Zero or blank adds no client filter.
            Dim iCliente As Integer = Val(idcliente.Text)
            If Val(idcliente.Text) > 0 Then ricerca = ricerca.Where(Function(a) a.codcliente = iCliente)
            If Not String.IsNullOrEmpty(Colore.Text) Then ricerca = ricerca.Where(Function(a) a.colore = Colore.Text)
            If Operatore.Text <> "" Then ricerca = ricerca.Where(Function(a) a.operatore = Me.Operatore.Text)
            If Not String.IsNullOrEmpty(tipodocumento.Text) Then
                If tipodocumento.Text = "IMMEDIATA/DIFFERITA" Then
                    ricerca = ricerca.Where(Function(a) a.TipoDocumento = "IMMEDIATA" Or a.TipoDocumento = "DIFFERITA")
                Else
                    ricerca = ricerca.Where(Function(a) a.TipoDocumento = Me.tipodocumento.Text)
                End If
            End If
            If Not String.IsNullOrEmpty(annotazioni.Text) Then ricerca = ricerca.Where(Function(a) a.Annotazioni.Contains(Me.annotazioni.Text))
            If CdblX(TerminaleN.Text) <> 0 Then ricerca = ricerca.Where(Function(a) a.TerminaleN = TerminaleN.Text)

            ' The received-documents flag picks tipomovimento 1 when set and 0 when not, so
            ' exactly one of the two conditions always applies.
            If chkdocumentiricevuti Then ricerca = ricerca.Where(Function(a) a.tipomovimento = 1)
            ' An unchecked box excludes clients of that type, and when both boxes are unchecked
            ' both exclusions apply together.
            If Me.Emessiacliente.Checked = False Then ricerca = ricerca.Where(Function(c) c.Cliente.tipo <> "C")
            If Me.emessiafornitore.Checked = False Then ricerca = ricerca.Where(Function(c) c.Cliente.tipo <> "F")
            If Not chkdocumentiricevuti Then ricerca = ricerca.Where(Function(a) a.tipomovimento = 0)
            If Not String.IsNullOrEmpty(numdoc.Text) Then ricerca = ricerca.Where(Function(a) a.numdoc = numdoc.Text)

            ' A non-zero amount keeps only documents whose net due is strictly greater than it.
            ' For example, 100 drops a document of exactly 100.
            If CdblX(importo.Text) <> 0 Then
                Dim dImporto As Decimal = CDec(CdblX(importo.Text))
                ricerca = ricerca.Where(Function(a) a.NettoDaPagare > dImporto)
            End If

            If Not String.IsNullOrEmpty(luogo1.Text) Then ricerca = ricerca.Where(Function(a) a.luogo1.Contains(luogo1.Text))
            If Not String.IsNullOrEmpty(citta.Text) Then ricerca = ricerca.Where(Function(c) c.Cliente.citta.Contains(citta.Text))
            If Not String.IsNullOrEmpty(zona.Text) Then ricerca = ricerca.Where(Function(c) c.Cliente.Zona.Contains(zona.Text))


            ' This keeps documents that have at least one detail line with exactly that article
            ' code.
            If Not String.IsNullOrEmpty(codicearticolo.Text) Then
                ricerca = ricerca.Where(Function(a) a.FatturaDetts.Any(Function(fa) fa.Codice = codicearticolo.Text))
            End If

            ' With the box ticked, only documents whose invoiced flag is false or null are kept.
            If nf.Checked Then
                ricerca = ricerca.Where(Function(a) Not a.Fatturato Or a.Fatturato Is Nothing)
            End If

            ' The count runs on the fully filtered query before paging, so it covers every page.
            ' For example, 45 matches with PageSize 20 on CurrentPage 2 shows "3 di 3", because
            ' 45/20 rounds up to 3. With no matches the label reads "1 di 0".
            Me.contaTutti = ricerca.Count()
            Me.lblpage.Text = Me.CurrentPage + 1 & " di " & Math.Ceiling(Me.contaTutti / Me.PageSize)

            Me.Avanti.Enabled = True
            ' Next is disabled once this page reaches the end. In the example above, (2+1)*20 = 60
            ' is at least 45, so it is disabled.
            If (Me.CurrentPage + 1) * Me.PageSize >= Me.contaTutti Then Me.Avanti.Enabled = False
            Me.Indietro.Enabled = True
            If Me.CurrentPage = 0 Then Me.Indietro.Enabled = False


            ' The database ordering is by date, then numeric document number, then id. The id
            ' keeps ties in a fixed order, so Skip and Take return consistent pages.
            Dim ls = ricerca.OrderBy(Function(g) g.Datadoc).ThenBy(Function(g) CType(g.numdoc, Integer)).ThenBy(Function(g) g.idnumber).Skip(CurrentPage * PageSize).Take(PageSize).ToList()

            ' The mapping runs in memory on this page only. Incasso sums the payments recorded on the
            ' document's ledger entries, and the page is re-sorted by the leading number that Val
            ' reads from the full document number.
            Me.fatturas = ls.Select(
                Function(x)
                    Return New FatturaViewModel With {
                                .IdNumber = x.idnumber,
                                .Fatturato = x.FatturatoStringa,
                                .TipoDocumento = x.TipoDocumento & " " & x.dizione & " " & x.esigibilitaiva,
                                .DataDoc = x.Datadoc,
                                .NumDoc = x.NumeroCompleto,
                                .Intestazione = x.Cliente?.RagioneRagione2,
                                .Città = x.Cliente?.citta & " " & x.Cliente?.Zona,
                                .Colore = x.colore,
                                .NettoDaPagare = x.NettoDaPagare,
                                .Incasso = x.Partitarios.Sum(Function(p) p.PartitarioPags.Sum(Function(q) q.importo)),
                                .FatturatoDataFattura = x.fatturatodatafattura,
                                .FatturatoNumeroFattura = x.fatturatoNumerofattura,
                                .Rendimento = x.rendimento,
                                .Annotazioni = x.Annotazioni,
                                .SpeseRipartite = x.speseripartite,
                                .Operatore = x.operatore,
                                .NomeFileXML = x.nomefilexml
                        }
                End Function).OrderBy(Function(g) g.DataDoc).ThenBy(Function(g) Val(g.NumDoc)).ThenBy(Function(g) g.IdNumber).ToList()


            ' Both totals cover only the rows of this page. They are computed before the totals
            ' row is added, so that row is not counted in them.
            Dim totale As Decimal = Me.fatturas.Sum(Function(x) x.NettoDaPagare)
            Dim rendimento As Decimal = 0
            Dim conta As Integer = Me.fatturas.Count
            ' Rendimento is an average, not a sum. For example, rows with 10, 20 and 30 give 60/3
            ' = 20. An empty page skips the division and leaves 0.
            If conta <> 0 Then
                Dim ff = Me.fatturas.Sum(Function(x) x.Rendimento)
                Dim mcnt = CDec(conta)
                rendimento = ff / mcnt
            End If

            ' The totals row is appended after the ordering, so it comes last in the bound list.
            ' Only its amount and average are filled in.
            Me.fatturas.Add(New FatturaViewModel() With {
                .NettoDaPagare = totale.ToString("n2"),
                .Rendimento = Convert.ToDecimal(rendimento)
            })

            ' Wrapping the rows in a SortableBindingList lets the grid columns be sorted by header
            ' click.
            Dim lista As New SortableBindingList(Of FatturaViewModel)(Me.fatturas)
            Me.griglia.DataSource = lista

            With Me.griglia
                ' Column lookups use the view-model property names, so renaming a property in
                ' FatturaViewModel would break these lines.
                .Columns("idnumber").Visible = False
                .Columns("colore").Visible = False
                .Columns("tipodocumento").HeaderText = "Tipo doc."
                .Columns("datadoc").HeaderText = "Data"
                .Columns("numdoc").HeaderText = "Numero"
                .Columns("NettoDaPagare").HeaderText = "Importo"
                .Columns("FatturatoDataFattura").HeaderText = "Data fattura"
                .Columns("FatturatoNumeroFattura").HeaderText = "Numero fattura"
                .Columns("SpeseRipartite").HeaderText = "Spese ripartite"
                .Columns("SpeseRipartite").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("NettoDaPagare").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("Incasso").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("Rendimento").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns("NettoDaPagare").DefaultCellStyle.Format = "N2"
                .Columns("Rendimento").DefaultCellStyle.Format = "N2"
                ' LeggilarghezzaColonne runs after the columns exist on the new data source, so it
                ' applies to the current set of columns.
                LeggilarghezzaColonne(Me.griglia)

                ' The first row's id is placed in idfattura. When no document matched, row 0 is
                ' the totals row, so its IdNumber value is used.
                If .Rows.Count > 0 Then
                    idfattura.Text = .Rows(0).Cells("idnumber").Value
                End If
            End With
            Me.Cursor = Cursors.Default


        End Using

    End Sub


End Class
