Imports System.Data.Entity
Imports Welvovik.Welvovik0

Partial Public Class FrmInventario
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a stock inventory listing from the filter controls on this form and shows it in a
    ''' FrmElenco grid dialog; both Button1 and Button8 run it. RiempimentoRapido picks one of two
    ''' paths. The first composes an Entity Framework query over Magazzs, runs it once, and then
    ''' either shows a per-category value summary or projects rows into InventarioViewModel,
    ''' back-dates stock to the chosen date, adds a totals row and binds the list. The second opens
    ''' a recordset from CreaQuery and fills hand-made grid columns row by row, computing quantity,
    ''' cost and extra lookups per article. Both paths write the totals into totalequantita,
    ''' totaleinventario and totaleinventaioivainclusa, then show ff modally and dispose it.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click, Button8.Click
        ' rs1 drives the recordset path; rs2 to rs5 are reused for per-article lookups, and each
        ' is closed within the same iteration so it can be reopened for the next article.
        Dim rs1 As New ADODB.Recordset
        Dim rs2 As New ADODB.Recordset
        Dim rs3 As New ADODB.Recordset
        Dim rs4 As New ADODB.Recordset
        Dim rs5 As New ADODB.Recordset
        ' The single dialog that either path fills; it is shown modally and disposed before the
        ' handler ends.
        Dim ff As New FrmElenco
        Dim mystring As String = ""
        ' The context is open for the whole handler, so the deferred queries and the per-article
        ' Storicos lookups in the first path must all run before End Using; Exit Sub inside still
        ' disposes it.
        Using dbcontext As New DBWelvovik
        If Me.RiempimentoRapido.Checked = True Then
            ' Only blank, meaning all warehouses, or 1 to 3 pass; the value is later turned into a
            ' warehouse number with Val, where blank gives 0 and disables the warehouse filter.
            If (magazzino.Text <> "" And magazzino.Text <> "1" And magazzino.Text <> "2" And magazzino.Text <> "3") Then
                MsgBox("Magazzino indicato errato", vbExclamation)
                Exit Sub
            End If
            If ArticoliVecchiDiAcquisto.Checked = True Then
                ' This mode compares purchases against a reference date, so an unparsable date or
                ' today's date stops the run before any query is built.
                If Not IsDate(Data.Text) OrElse Convert.ToDateTime(Data.Text) = Today Then
                    MsgBox("Specifica una data di riferimento per continuare l'elaborazione", vbExclamation)
                    Exit Sub
                End If
            End If
            ff.Text = testatareport.Text
            ff.Flag = "anagraficaarticolo"
            Me.Cursor = Cursors.WaitCursor
            ' Rows are cleared and ColumnCount is set to 0 so that the only columns are the ones
            ' created by data binding plus the one added by hand later.
            With ff.griglia
                .Rows.Clear()
                .ColumnCount = 0

                ' Include loads each article's Cliente together with it, so supplier ordering and
                ' the Fornitore projection need no extra query per row; qa stays an unexecuted
                ' query until ToList.
                Dim qa = dbcontext.Magazzs.Include(Function(x) x.Cliente).AsQueryable()


                ' The sign filters run in the database only when the date is today; for a past
                ' date, stock is recomputed later and the same checkboxes are applied in memory.
                ' Each Where keeps a row when its box is ticked or the summed stock falls outside
                ' that class. For example, with only chk_maggiore0 ticked, a total of 5 passes all
                ' three, 0 fails the first and -2 fails the third.
                If IsDate(Data.Text) AndAlso DateValue(Data.Text) = DateValue(Today.ToShortDateString) Then
                    qa = qa.Where(Function(x) Me.chk_uguale0.Checked Or x.Esistenza1 + x.Esistenza2 + x.Esistenza3 <> 0)
                    qa = qa.Where(Function(x) Me.chk_maggiore0.Checked Or x.Esistenza1 + x.Esistenza2 + x.Esistenza3 <= 0)
                    qa = qa.Where(Function(x) Me.chk_minore0.Checked Or x.Esistenza1 + x.Esistenza2 + x.Esistenza3 >= 0)

                End If
                ' Prefix match on the description, so "VIT" matches "VITE 4MM" but not "DADO VIT".
                If Articolo.Text <> "" Then qa = qa.Where(Function(x) x.Descrizione.StartsWith(Me.Articolo.Text))
                If categoria.Text <> "" Then qa = qa.Where(Function(x) x.Categoria = Me.categoria.Text)
                If articoloecommerce.Checked Then qa = qa.Where(Function(x) x.articoloecommerce)
                ' Val returns 0 for blank or non-numeric text, so an empty box keeps every article
                ' whose Id is above 0.
                Dim filtriid As Double = Val(idfiltro.Text)
                qa = qa.Where(Function(x) x.Id > filtriid)
                ' This filter is added even when the box is blank.
                qa = qa.Where(Function(x) x.CodiceBarre.StartsWith(Me.inizialecodicebarre.Text))
                If flagofferta.Text <> "" Then
                    qa = qa.Where(Function(x) x.flagofferta = CDbl(Me.flagofferta.Text))
                End If
                If chktagliacolori.Checked Then qa = qa.Where(Function(x) x.MagazzTaglias.Any())
                If Me.TipoPromozione.Text <> "" Then qa = qa.Where(Function(x) x.TipoPromozione = CDbl(TipoPromozione.Text))
                If chkconimmagini.Checked Then qa = qa.Where(Function(x) x.documentofile <> "")

                If Me.evidenziazioneofferta.Text <> "" Then qa = qa.Where(Function(x) x.evidenziazioneofferta = Me.evidenziazioneofferta.Text)
                ' Restricts to articles that appear in sale lines with TipoOperazione 1 for the
                ' current Cassan and Sottocassan. The inner query is not materialized, so Entity
                ' Framework folds it into the main query as a subquery.
                If Incrociacongriglia.Checked Then
                    Dim articoliristretto = dbcontext.Venditas.Where(Function(x) x.TipoOperazione = 1 And x.Cassan = Cassan And x.SottoCassaN = Sottocassan).Select(Function(x) x.IdArticolo)
                    qa = qa.Where(Function(x) articoliristretto.Contains(x.Id))
                End If


                If Me.categoriacatalogo.Text <> "" Then qa = qa.Where(Function(x) x.categoriacatalogo = Me.categoriacatalogo.Text)
                If Me.Scaffale.Text <> "" Then qa = qa.Where(Function(x) x.Scaffale = Me.Scaffale.Text)
                ' CdblX gives 0 for a blank box, so a threshold of 0 means no filter; "at least 0"
                ' cannot be asked for here.
                If mylibreria.CdblX(Me.quantitamaggioreugualea.Text) <> 0 Then
                    Dim quantitaminima = Convert.ToSingle(Me.quantitamaggioreugualea.Text)
                    qa = qa.Where(Function(x) x.Esistenza1 + x.Esistenza2 + x.Esistenza3 >= quantitaminima)
                End If
                If Me.dalprezzo.Text <> "" Then qa = qa.Where(Function(x) x.Prezzo1 >= Convert.ToDecimal(Me.dalprezzo.Text))
                If Me.alprezzo.Text <> "" Then qa = qa.Where(Function(x) x.Prezzo1 <= Convert.ToDecimal(Me.alprezzo.Text))
                If Me.dacodice.Text <> "" Then qa = qa.Where(Function(x) x.Codice >= Me.dacodice.Text)
                If Me.Marca.Text <> "" Then qa = qa.Where(Function(x) x.marca = Me.Marca.Text)
                If codiceiva.Text <> "" Then qa = qa.Where(Function(x) x.CodiceIva = CDbl(codiceiva.Text))
                ' The component list is materialized first, so Contains is sent as a list of
                ' literal Ids.
                If articolidistintaase.Checked Then
                    Dim articoli = dbcontext.Compostos.Select(Function(x) x.IDARTICOLO).ToList
                    qa = qa.Where(Function(x) articoli.Contains(x.Id))
                End If
                If chksenzascortaminima.Checked Then qa = qa.Where(Function(x) x.scortaminima = 0 Or x.ScortaMassima = 0)
                ' Keeps articles that have Tipomov 1 movements in Storicos for the given customer
                ' code.
                If mylibreria.CdblX(Me.idcliente.Text) <> 0 Then
                    Dim idarticoli = dbcontext.Storicos.Where(Function(x) x.Tipomov = 1 And x.CodCliFor = CDbl(Me.idcliente.Text)).Select(Function(x) x.IdArticolo)
                    qa = qa.Where(Function(x) idarticoli.Contains(x.Id))
                End If
                If chk_Elencasoloivisibili.Checked Then qa = qa.Where(Function(x) Not x.NonVisibile)
                ' Appending "zzzzzzz" lets codes that start with the upper bound pass. For
                ' example, acodice "AB" admits "AB123", which sorts above a plain "AB".
                If Me.acodice.Text <> "" Then qa = qa.Where(Function(x) x.Codice <= Me.acodice.Text & "zzzzzzz")
                If Me.stagione.Text <> "" Then qa = qa.Where(Function(x) x.stagione = Me.stagione.Text)
                If mylibreria.CdblX(Me.codfornitore.Text) <> 0 Then qa = qa.Where(Function(x) x.codfornitore = CDbl(Me.codfornitore.Text))
                If Me.chk_sottoscorta.Checked = True Then
                    qa = qa.Where(Function(x) x.Esistenza1 + x.Esistenza2 + x.Esistenza3 < x.scortaminima And x.scortaminima > 0)
                End If
                ' Keeps only articles with no Storicos movement on or after this date; the block
                ' below does the opposite for dataultimomovimento.
                If IsDate(Me.dataultimomovimentonon.Text) Then
                    Dim myDataMinima = Convert.ToDateTime(dataultimomovimentonon.Text)
                    Dim articoliConMovimenti = dbcontext.Storicos _
                    .Where(Function(x) x.data >= myDataMinima) _
                    .Select(Function(x) x.IdArticolo)
                    qa = qa.Where(Function(x) Not articoliConMovimenti.Contains(x.Id))
                End If
                If IsDate(Me.dataultimomovimento.Text) Then
                    Dim myDataMinima = Convert.ToDateTime(dataultimomovimento.Text)
                    Dim articoliConMovimenti = dbcontext.Storicos _
                    .Where(Function(x) x.data >= myDataMinima) _
                    .Select(Function(x) x.IdArticolo)
                    qa = qa.Where(Function(x) articoliConMovimenti.Contains(x.Id))
                End If
                ' The first ticked option wins, checked in this order: stock value descending,
                ' then category, then supplier, then code, and finally description alone. For
                ' supplier order a missing Cliente maps to "", so articles without a supplier sort
                ' first.
                If Me.chkordinaperimportogiacenza.Checked Then
                    qa = qa.OrderByDescending(Function(x) (x.Esistenza1 + x.Esistenza2 + x.Esistenza3) * CSng(x.Prezzo1))
                Else
                    If Me.ordinapercategoria.Checked Then
                        qa = qa.OrderBy(Function(x) x.Categoria).ThenBy(Function(x) x.Descrizione)
                    Else
                        If Me.ordinaperfornitore.Checked Then
                            qa = qa.OrderBy(Function(x) If(x.Cliente Is Nothing, "", x.Cliente.RagioneRagione2)).ThenBy(Function(x) x.codfornitore).ThenBy(Function(x) x.Descrizione)
                        Else
                            If Me.Ordinapercodice.Checked Then
                                qa = qa.OrderBy(Function(x) x.Codice).ThenBy(Function(x) x.Descrizione)
                            Else
                                qa = qa.OrderBy(Function(x) x.Descrizione)
                            End If
                        End If
                    End If
                End If
                ' Adding Where after OrderBy keeps the chosen order.
                If mylibreria.CdblX(Me.ricaricaminore.Text) <> 0 Then
                    qa = qa.Where(Function(x) x.RicaricaCalcolo1 < CDbl(Me.ricaricaminore.Text))
                End If
                ' The SQL runs here; every step before this only composed the query.
                Dim mylista = qa.ToList()

                ' The summary is grouped in memory: each category's value is the sum of total
                ' stock × Prezzo1, categories at zero or below are dropped, and the rest are
                ' sorted by name. For example, items with stock 3 at 2.00 and stock 1 at 4.00 give
                ' 10.00. The sum is nullable, and a null price makes that item's term null, which
                ' Sum skips.
                If Me.RiepilogoPerCategoria.Checked = True Then
                    Dim importipercategoria = mylista.GroupBy(Function(x) x.Categoria).Select(Function(x) New With {.Primo = x.Key, .Secondo = x.Sum(Function(y) (y.Esistenza1 + y.Esistenza2 + y.Esistenza3) * y.Prezzo1)}).
                                Where(Function(x) x.Secondo > 0).OrderBy(Function(x) x.Primo).ToList()
                    Dim totalesummary = importipercategoria.Sum(Function(x) x.Secondo)
                    Dim righeriepilogo = importipercategoria.Select(Function(x) New With {.Categoria = x.Primo, .TotaleImporto = x.Secondo.GetValueOrDefault().ToString("N2")}).ToList
                    ' Adds an empty entry so a blank row separates the categories from the TOTALE
                    ' line.
                    righeriepilogo.Add(Nothing)
                    righeriepilogo.Add(New With {.Categoria = "TOTALE", .TotaleImporto = totalesummary.GetValueOrDefault().ToString("N2")})

                    ff.griglia.DataSource = righeriepilogo
                    .Columns("TotaleImporto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Columns("TotaleImporto").ValueType = GetType(Decimal)

                    Me.Cursor = Cursors.Default
                    ' The summary ends the handler here, so none of the detail logic below runs.
                    ff.ShowDialog()
                    ff.Dispose()
                    Exit Sub

                End If
                Dim art = mylista.Select(Function(x) New InventarioViewModel() With {.Id = x.Id, .Codice = x.Codice, .Descrizione = x.Descrizione, .UM1 = x.UM1, .codicebarre = x.CodiceBarre, .Esistenza1 = x.Esistenza1, .Costo = x.Costo, .CostoIvato = x.CostoIvato, .Prezzo1 = x.Prezzo1, .Prezzo2 = x.Prezzo2, .Prezzo3 = x.Prezzo3, .Prezzo1IE = x.Prezzo1IE, .Prezzo2IE = x.Prezzo2IE, .Prezzo3IE = x.Prezzo3IE, .prezzoLISTINO = x.PrezzoLISTINO, .GiacenzaStringa = x.GiacenzaStringa, .Categoria = x.Categoria, .Fornitore = x.Cliente?.RagioneRagione2, .codiceiva = x.CodiceIva}).ToList


                ' First keeps only articles with a Tipomov 2 movement after ds, using one database
                ' query per article. The loop then removes any article whose latest Tipomov 2
                ' movement is after ds.
                If ArticoliVecchiDiAcquisto.Checked Then
                    Dim ds = Convert.ToDateTime(Data.Text)
                    art = art.Where(Function(x) dbcontext.Storicos.Where(Function(y) y.Tipomov = 2).Where(Function(y) y.IdArticolo = x.Id).Any(Function(y) y.data > ds)).ToList
                    ProgressBar1.Value = 0
                    ProgressBar1.Maximum = art.Count
                    ' Iterating over a ToList copy lets art.Remove run inside the For Each without
                    ' breaking the enumeration.
                    For Each voce In art.ToList()
                        ProgressBar1.Value += 1
                        Dim dataultimaVendita = dbcontext.Storicos.Where(Function(x) x.Tipomov = 2).Where(Function(x) x.IdArticolo = voce.Id).GroupBy(Function(x) x.IdArticolo).Select(Function(x) x.OrderByDescending(Function(y) y.data).FirstOrDefault)
                        Dim datastoricavenditagr = dataultimaVendita.Where(Function(x) x.data > ds).ToList
                        If datastoricavenditagr.Any Then art.Remove(voce)
                    Next
                End If
                ' Stock at the reference date is current stock with every later movement undone;
                ' each movement adds quantita × segno × -1. For example, current 10, a later sale
                ' of 3 with segno -1 adds 3, and a later load of 5 with segno +1 subtracts 5,
                ' giving 8.
                If IsDate(Data.Text) AndAlso DateValue(Data.Text) <> DateValue(Today.ToShortDateString) Then
                    '2) una seconda idea è quella di prendere la data inserita e togliere tutte le vendite e carichi successivi a tale data. 
                    ProgressBar1.Value = 0
                    ProgressBar1.Maximum = art.Count
                    Dim datariferimento = Convert.ToDateTime(Data.Text)
                    Dim magazzinoselezionato = CInt(Val(magazzino.Text))
                    ' The loop runs backwards so RemoveAt at the current index does not shift
                    ' articles still to be visited.
                    For indice = art.Count - 1 To 0 Step -1
                        Dim voce = art(indice)
                        ProgressBar1.Value += 1
                        Dim quantitacalcolovenduto As Decimal = 0
                        Dim movimentisuccessivi = dbcontext.Storicos.
                            Where(Function(x) x.IdArticolo = voce.Id).
                            Where(Function(x) x.data > datariferimento).
                            Where(Function(x) magazzinoselezionato = 0 Or x.magazzino = magazzinoselezionato).
                            Where(Function(x) x.quantita <> Nothing And x.segno <> Nothing)
                        ' Checking Any first means an article with no later movements keeps an
                        ' adjustment of 0 instead of summing an empty set.
                        If movimentisuccessivi.Any Then quantitacalcolovenduto = movimentisuccessivi.Sum(Function(x) x.quantita * x.segno * -1)
                        voce.Esistenza1 += quantitacalcolovenduto
                        ' The value is recomputed from the back-dated quantity and cost and stored
                        ' as text with two decimals; the total below parses it back.
                        voce.GiacenzaStringa = Convert.ToDecimal(voce.Esistenza1 * voce.Costo).ToString("n2")

                        ' The stock-sign choice is reapplied here because the database filter only
                        ' ran when the date was today.
                        If voce.Esistenza1 = 0 And chk_uguale0.Checked = False Then art.RemoveAt(indice)
                        If voce.Esistenza1 > 0 And chk_maggiore0.Checked = False Then art.RemoveAt(indice)
                        If voce.Esistenza1 < 0 And chk_minore0.Checked = False Then art.RemoveAt(indice)
                    Next
                End If

                ' The total is taken by converting each GiacenzaStringa back to Decimal. The
                ' appended row fills only GiacenzaStringa, so it shows the total under Giacenza
                ' and default values elsewhere.
                Dim totaleimporto As Decimal = art.Sum(Function(x) CType(x.GiacenzaStringa, Decimal?))
                art.Add(New InventarioViewModel() With {.GiacenzaStringa = totaleimporto.ToString("n2")})
                Dim rsbinding As New SortableBindingList(Of InventarioViewModel)(art)

                ' Binding creates one column per view-model property, so every column name used
                ' below must match a property name, or the lookup fails.
                ff.griglia.DataSource = rsbinding
                ff.griglia.Columns("UM1").HeaderText = "UM"
                ff.griglia.Columns("Esistenza1").HeaderText = "Quantità"
                ff.griglia.Columns("CostoIvato").HeaderText = "Costo ivato"
                ff.griglia.Columns("Prezzo1").HeaderText = "Prezzo 1"
                ff.griglia.Columns("Prezzo2").HeaderText = "Prezzo 2"
                ff.griglia.Columns("Prezzo3").HeaderText = "Prezzo 3"
                ff.griglia.Columns("Prezzo1IE").HeaderText = "Prezzo 1 I.E."
                ff.griglia.Columns("Prezzo2IE").HeaderText = "Prezzo 2 I.E."
                ff.griglia.Columns("Prezzo3IE").HeaderText = "Prezzo 3 I.E."
                ff.griglia.Columns("prezzolistino").HeaderText = "Prezzo listino"
                ff.griglia.Columns("GiacenzaStringa").HeaderText = "Giacenza"
                ff.griglia.Columns("GiacenzaStringa").ValueType = GetType(Decimal)

                ' IndiceDiDurata is not a bound property, so it is added as an unbound column and
                ' filled by hand below.
                .Columns.Add("IndiceDiDurata", "Indice di durata")
                .Columns("Id").Visible = False
                .Columns("Codice").Visible = Me.chk_codice.Checked
                .Columns("CodiceBarre").Visible = Me.chk_codicebarre.Checked
                .Columns("Costo").Visible = Me.chk_costo.Checked
                .Columns("CostoIvato").Visible = Me.chk_costoivato.Checked
                .Columns("Prezzo1").Visible = Me.chk_prezzo1.Checked
                .Columns("Prezzo2").Visible = Me.chk_prezzo2.Checked
                .Columns("Prezzo3").Visible = Me.chk_prezzo3.Checked
                .Columns("Prezzo1IE").Visible = Me.chk_prezzo1_IE.Checked
                .Columns("Prezzo2IE").Visible = Me.chk_prezzo2_IE.Checked
                .Columns("Prezzo3IE").Visible = Me.chk_prezzo3_IE.Checked
                .Columns("prezzolistino").Visible = Me.chk_prezzolistino.Checked
                ' These visibility lines rely on the bound names RicaricaCalcolo1, ScortaMassima,
                ' Scaffale, UltimaDtVe and UltimaDtAc existing on InventarioViewModel.
                .Columns("RicaricaCalcolo1").Visible = False
                .Columns("GiacenzaStringa").Visible = chk_giacenza.Checked
                .Columns("ScortaMassima").Visible = Me.chk_scortamassima.Checked
                .Columns("Esistenza1").Visible = Me.chk_quantita.Checked
                .Columns("CodiceIva").Visible = Me.chk_codiceiva.Checked
                .Columns("Categoria").Visible = Me.chk_categoria.Checked

                .Columns("Fornitore").Visible = Me.chk_fornitore.Checked
                .Columns("Scaffale").Visible = Me.chk_scaffale.Checked
                .Columns("UltimaDtVe").Visible = Me.chk_ultdtvend.Checked
                .Columns("UltimaDtAc").Visible = Me.chk_ultdtacqu.Checked
                .Columns("IndiceDiDurata").Visible = Me.chk_indiceDiDurata.Checked

                .Columns("Costo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("ScortaMassima").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("CostoIvato").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("Prezzo1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("Prezzo2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("Prezzo3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("IndiceDiDurata").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("Prezzo1IE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("Prezzo2IE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("Prezzo3IE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("prezzolistino").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("Esistenza1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("GiacenzaStringa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' Computed per grid row from the hidden Id cell. Setting Value to i keeps it
                ' within Maximum, which equals RowCount.
                If Me.chk_indiceDiDurata.Checked Then
                    ProgressBar1.Value = 0
                    ProgressBar1.Maximum = ff.griglia.RowCount
                    For i = 0 To ff.griglia.RowCount - 1
                        ProgressBar1.Value = i
                        .Item("IndiceDiDurata", i).Value = Format(IndiceDiDurata(CInt(ff.griglia.Rows(i).Cells("Id").Value)), "0.#0")
                    Next
                End If


                ' Count - 1 leaves out the appended totals row.
                ff.RigaBassa.Text = "Numero righe: " & (art.Count - 1)
                ff.RigaBassa.Text &= " - Totale quantità: " & art.Sum(Function(x) x.Esistenza1)
                ff.RigaBassa.Text &= " - Totale magazzino: " & totaleimporto.ToString("n2")

                ' The totals row's quantity adds nothing, so these sums cover only the article
                ' rows.
                Me.totalequantita.Text = art.Sum(Function(x) x.Esistenza1)
                Me.totaleinventario.Text = totaleimporto
                Me.totaleinventaioivainclusa.Text = art.Sum(Function(x) x.Esistenza1 * x.CostoIvato)
                Me.Cursor = Cursors.Default
                ff.ShowDialog()
                ff.Dispose()
            End With
        End If
        ' The recordset path builds its own columns with lowercase keys such as "costo" and
        ' "cod.iva", separate from the bound names used in the first path.
        If Me.RiempimentoRapido.Checked = False Then
            ff.Text = testatareport.Text
            ff.Flag = "anagraficaarticolo"
            Me.Cursor = Cursors.WaitCursor
            With ff.griglia
                .Rows.Clear()
                .ColumnCount = 0
                .Columns.Add("id", "Id")
                .Columns.Add("codice", "Codice")
                .Columns.Add("codicebarre", "Codice barre")
                .Columns.Add("Descrizione", "Descrizione")
                .Columns.Add("um", "UM")
                .Columns.Add("Quantità", "Quantità")
                .Columns.Add("costo", "Costo")
                .Columns.Add("costoivato", "Costo ivato")

                .Columns.Add("prezzo1", "Prezzo 1")
                .Columns.Add("prezzo2", "Prezzo 2")
                .Columns.Add("prezzo3", "Prezzo 3")
                .Columns.Add("prezzo1IE", "Prezzo 1 I.E.")
                .Columns.Add("prezzo2IE", "Prezzo 2 I.E.")
                .Columns.Add("prezzo3IE", "Prezzo 3 I.E.")
                .Columns.Add("prezzolistino", "Prezzo listino")
                .Columns.Add("giacenza", "Giacenza")
                .Columns.Add("scorta massima", "Scorta massima")
                .Columns.Add("cod.iva", "Cod.Iva")
                .Columns.Add("categoria", "Categoria")
                .Columns.Add("fornitore", "Fornitore")
                .Columns.Add("scaffale", "Scaffale")
                .Columns.Add("ultdtvend", "ultdtvend")
                .Columns.Add("ultdtacqu", "ultdtacqu")
                .Columns.Add("IndiceDiDurata", "Indice di durata")

                .Columns("id").Visible = False
                .Columns("codice").Visible = Me.chk_codice.Checked
                .Columns("codicebarre").Visible = Me.chk_codicebarre.Checked
                .Columns("costo").Visible = Me.chk_costo.Checked
                .Columns("costoivato").Visible = Me.chk_costoivato.Checked
                .Columns("prezzo1").Visible = Me.chk_prezzo1.Checked
                .Columns("prezzo2").Visible = Me.chk_prezzo2.Checked
                .Columns("prezzo3").Visible = Me.chk_prezzo3.Checked
                .Columns("prezzo1IE").Visible = Me.chk_prezzo1_IE.Checked
                .Columns("prezzo2IE").Visible = Me.chk_prezzo2_IE.Checked
                .Columns("prezzo3IE").Visible = Me.chk_prezzo3_IE.Checked
                .Columns("prezzolistino").Visible = Me.chk_prezzolistino.Checked
                .Columns("giacenza").Visible = Me.chk_giacenza.Checked
                .Columns("scorta massima").Visible = Me.chk_scortamassima.Checked
                .Columns("Quantità").Visible = Me.chk_quantita.Checked
                .Columns("cod.iva").Visible = Me.chk_codiceiva.Checked
                .Columns("categoria").Visible = Me.chk_categoria.Checked
                .Columns("fornitore").Visible = Me.chk_fornitore.Checked
                .Columns("scaffale").Visible = Me.chk_scaffale.Checked
                .Columns("ultdtvend").Visible = Me.chk_ultdtvend.Checked
                .Columns("ultdtacqu").Visible = Me.chk_ultdtacqu.Checked
                .Columns("IndiceDiDurata").Visible = Me.chk_indiceDiDurata.Checked

                ' Only Quantità gets a numeric type so it sorts by number; the price and cost
                ' cells hold formatted strings.
                .Columns("Quantità").ValueType = GetType(Single)
                .Columns("costo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("scorta massima").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("costoivato").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("prezzo1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("prezzo2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("prezzo3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("IndiceDiDurata").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("prezzo1IE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("prezzo2IE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("prezzo3IE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("prezzolistino").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("Quantità").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("giacenza").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                ' A static cursor makes RecordCount available, which the progress bar and the
                ' 2000-row prompt both need.
                rs1.Open(CStr(CreaQuery()), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If rs1.BOF = False Then
                    ProgressBar1.Maximum = rs1.RecordCount
                    ProgressBar1.Value = 0
                End If
                Dim k As Integer
                ' Over 2000 rows asks first; Cancel leaves before any row is added, and the Using
                ' block still disposes the context.
                If rs1.RecordCount > 2000 Then
                    k = MsgBox(rs1.RecordCount & " righe da visualizzare. Continuare?", vbOKCancel + vbQuestion)
                    If k = vbCancel Then
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If
                Dim totaleqta, totaleimp As Decimal
                totaleqta = 0
                totaleimp = 0
                Dim sommatotaleiva As Decimal = 0
                Dim sommatotaleconpiva As Decimal = 0
                Me.Cursor = Cursors.WaitCursor
                Dim quantita As Single
                quantita = 0
                Dim contatore As Integer = -1
                ' Each rejection jumps to fineciclo, so MoveNext still runs; a skipped row must go
                ' there, or the loop would read the same record forever.
                Do While rs1.EOF = False
                    ProgressBar1.Value += 1

                    ' Net price is prezzo1 / (1 + VAT%/100), and markup % is (net - cost) / cost ×
                    ' 100. For example, prezzo1 122 with 22% VAT and cost 80 gives net 100 and
                    ' markup 25%, so the row is skipped if the threshold is below 25. A cost of 0
                    ' is skipped first so the division never runs.
                    If mylibreria.CdblX(Me.ricaricaminore.Text) <> 0 Then
                        If rs1.Fields("costo").Value = 0 Then GoTo fineciclo
                        If ((rs1.Fields("prezzo1").Value / (1 + (Module1.CercaCodiceIva(rs1.Fields("codiceiva").Value) / 100))) - rs1.Fields("Costo").Value) / rs1.Fields("costo").Value * 100 > mylibreria.CdblX(Me.ricaricaminore.Text) Then GoTo fineciclo
                    End If
                    ' Builds the field name from the warehouse box, for example "esistenza2"; a
                    ' blank box sums all three, with nulls taken as 0.
                    If magazzino.Text <> "" Then
                        quantita = CSng(mylibreria.Nulloto0(rs1.Fields("esistenza" & magazzino.Text).Value))
                    Else
                        quantita = CSng(mylibreria.Nulloto0(rs1.Fields("esistenza1").Value) + mylibreria.Nulloto0(rs1.Fields("esistenza2").Value) + mylibreria.Nulloto0(rs1.Fields("esistenza3").Value))
                    End If

                    ' This is the same back-dating as the first path, done in SQL. The date is
                    ' formatted as dd/MM/yyyy with the invariant culture to match the %d/%m/%Y
                    ' pattern given to str_to_date. A sum over no rows is null and becomes 0
                    ' through Nulloto0.
                    If IsDate(Data.Text) AndAlso DateValue(Data.Text) <> DateValue(Today.ToShortDateString) Then
                        Dim dataselezionata As String = DateValue(Data.Text).ToString("dd'/'MM'/'yyyy", System.Globalization.CultureInfo.InvariantCulture)
                        rs5.Open("Select sum(quantita*segno*(-1)) As tot from storico where storico.idarticolo=" & rs1.Fields("ID").Value & " And data > str_to_date('" & dataselezionata & "','%d/%m/%Y') " & IIf(Me.magazzino.Text <> "", "and magazzino=" & magazzino.Text, ""), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        quantita += CSng(mylibreria.Nulloto0(rs5.Fields("tot").Value))
                        rs5.Close()
                    End If
                    Dim costo1 As Decimal
                    costo1 = mylibreria.Nulloto0(rs1.Fields("costo").Value)
                    ' The sign filters are applied to the quantity after back-dating.
                    If chk_minore0.Checked = False And quantita < 0 Then GoTo fineciclo
                    If chk_uguale0.Checked = False And quantita = 0 Then GoTo fineciclo
                    If chk_maggiore0.Checked = False And quantita > 0 Then GoTo fineciclo

                    ' For average cost, CostoFifo gets the article Id, the back-dated quantity and
                    ' the date text. The purchase lookup then needs the cost as an SQL literal, so
                    ' any decimal comma is replaced by a dot.
                    If rb_costomedio.Checked = True Then costo1 = Module1.CostoFifo(rs1.Fields("ID").Value, quantita, Data.Text)
                    Dim restituisciragiosnesociale = ""
                    If rb_costomedio.Checked = True Then
                        rs4.Open("select ragione from storico inner join clienti on clienti.codice=storico.codclifor where costou=" & Replace(CStr(costo1), ",", ".") & " and tipomov=2", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If rs4.BOF = False Then
                            restituisciragiosnesociale = rs4.Fields("ragione").Value
                        Else
                            restituisciragiosnesociale = ""
                        End If
                        rs4.Close()
                    End If
                    ' For a past date, the newest Tipomov 2 unit cost on or before that date is
                    ' used, since the rows are sorted by date descending and only the first is
                    ' read. If there is none, or the date is today, the article's own cost is
                    ' used.
                    If rb_ultimocosto.Checked = True Then
                        If DateValue(Data.Text) <> DateValue(Today.ToShortDateString) Then
                            Dim datacosto As String = DateValue(Data.Text).ToString("dd'/'MM'/'yyyy", System.Globalization.CultureInfo.InvariantCulture)
                            rs2.Open("select costou from storico where idarticolo=" & rs1.Fields("ID").Value & " and tipomov=2 and data<=str_to_date('" & datacosto & "','%d/%m/%Y') order by data desc", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            If rs2.BOF = False Then
                                costo1 = mylibreria.Nulloto0(rs2.Fields("CostoU").Value)
                            Else
                                costo1 = mylibreria.Nulloto0(rs1.Fields("Costo").Value)
                            End If
                            rs2.Close()
                        Else
                            costo1 = mylibreria.Nulloto0(rs1.Fields("Costo").Value)
                        End If

                    End If
                    ' Ticking registry cost overrides any cost picked above.
                    If rb_costoanagrafica.Checked = True Then
                        costo1 = mylibreria.Nulloto0(rs1.Fields("Costo").Value)
                    End If
                    If k = vbNo And contatore > 2000 Then
                        Me.Cursor = Cursors.Default
                        Exit Do
                    End If
                    ' contatore starts at -1 and rises just before each Rows.Add, so it always
                    ' equals the index of the row just added, given that the grid started empty.
                    contatore += 1
                    .Rows.Add()

                    .Item("id", contatore).Value = rs1.Fields("Id").Value
                    .Item("codice", contatore).Value = rs1.Fields("codice").Value
                    .Item("codicebarre", contatore).Value = rs1.Fields("codicebarre").Value
                    .Item("Descrizione", contatore).Value = rs1.Fields("Descrizione").Value
                    .Item("um", contatore).Value = rs1.Fields("um1").Value
                    .Item("Quantità", contatore).Value = quantita
                    Dim prezzovendita As Decimal
                    prezzovendita = CDec(rs1.Fields("prezzo1").Value)
                    ' With a customer code, the Prezzo 1 cell shows the most recent Tipomov 1 unit
                    ' price for that customer instead of the article's prezzo1.
                    If mylibreria.CdblX(Me.idcliente.Text) <> 0 Then
                        prezzovendita = CDec(mylibreria.PrimoCampoPrimoRecord("Select prezzou from storico where tipomov=1 and idarticolo=" & rs1.Fields("id").Value & " and codclifor=" & mylibreria.CdblX(Me.idcliente.Text) & " order by data desc", Nothing))
                    End If
                    totaleqta += quantita
                    .Item("costo", contatore).Value = Format(costo1, SFormatoC)
                    .Item("scorta massima", contatore).Value = rs1.Fields("scortamassima").Value
                    ' Cost with VAT is cost × (1 + VAT%/100); for example, 80 at 22% gives 97.60.
                    .Item("costoivato", contatore).Value = Format(costo1 * (1 + (Module1.CercaCodiceIva(nulloto0(rs1.Fields("codiceiva").Value)) / 100)), SFormato)
                    .Item("prezzo1", contatore).Value = Format(prezzovendita, SFormatop)
                    .Item("prezzo2", contatore).Value = Format(rs1.Fields("prezzo2").Value, SFormatop)
                    .Item("prezzo3", contatore).Value = Format(rs1.Fields("prezzo3").Value, SFormatop)

                    .Item("prezzo1IE", contatore).Value = Format(rs1.Fields("prezzo1").Value / (1 + (Module1.CercaCodiceIva(nulloto0(rs1.Fields("codiceiva").Value)) / 100)), SFormatop)
                    .Item("prezzo2IE", contatore).Value = Format(rs1.Fields("prezzo2").Value / (1 + (Module1.CercaCodiceIva(nulloto0(rs1.Fields("codiceiva").Value)) / 100)), SFormatop)
                    .Item("prezzo3IE", contatore).Value = Format(rs1.Fields("prezzo3").Value / (1 + (Module1.CercaCodiceIva(nulloto0(rs1.Fields("codiceiva").Value)) / 100)), SFormatop)
                    .Item("prezzolistino", contatore).Value = Format(rs1.Fields("prezzolistino").Value, SFormatop)
                    ' Row value is quantity × chosen cost. The unformatted product goes into
                    ' totaleimp and, with VAT added, into sommatotaleiva.
                    .Item("giacenza", contatore).Value = Format(quantita * costo1, SFormato)
                    totaleimp += quantita * costo1
                    sommatotaleiva += quantita * costo1 * (1 + (Module1.CercaCodiceIva(rs1.Fields("codiceiva").Value) / 100))
                    .Item("cod.iva", contatore).Value = nulloto0(rs1.Fields("codiceiva").Value)
                    .Item("categoria", contatore).Value = rs1.Fields("CATEGORIA_DESCRIZIONE").Value.ToString
                    .Item("scaffale", contatore).Value = rs1.Fields("scaffale").Value.ToString
                    ' The ragione field is read only when the supplier column is shown.
                    If Me.chk_fornitore.Checked Then
                        .Item("fornitore", contatore).Value = rs1.Fields("ragione").Value.ToString
                    End If
                    ' The most recent Tipomov 1 date is the last sale; the block below does the
                    ' same with Tipomov 2 for the last purchase. limit 1 with date descending
                    ' returns only the newest.
                    If chk_ultdtvend.Checked Then
                        rs5.Open("select data from storico where storico.idarticolo=" & rs1.Fields("ID").Value & " and tipomov=1 order by data desc limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If rs5.BOF = False Then
                            If IsDate(rs5.Fields("data").Value) Then .Item("ultdtvend", contatore).Value = Format(rs5.Fields("data").Value, "d")
                        End If
                        rs5.Close()
                    End If
                    If chk_ultdtacqu.Checked Then
                        rs5.Open("select data from storico where storico.idarticolo=" & rs1.Fields("ID").Value & " and tipomov=2 order by data desc limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If rs5.BOF = False Then
                            If IsDate(rs5.Fields("data").Value) Then .Item("ultdtacqu", contatore).Value = Format(rs5.Fields("data").Value, "d")
                        End If
                        rs5.Close()
                    End If
                    If Me.chk_indiceDiDurata.Checked Then
                        .Item("IndiceDiDurata", contatore).Value = Format(IndiceDiDurata(CInt(rs1.Fields("id").Value)), "0.#0")
                    End If
                    ' Serials loaded by Tipomov 2 movements that never appear in a Tipomov 1
                    ' movement count as still in stock. Each one gets an extra row carrying the
                    ' article Id and the serial in Descrizione, and contatore is advanced with
                    ' every Rows.Add to stay aligned.
                    If chk_ConNumeriSeriali.Checked And rs1.Fields("RichiestaNumeroSeriale").Value Then
                        Dim sn1 = "Select numeroseriale from storico where tipomov=2 and idarticolo=" & rs1.Fields("id").Value 'quelli di carico per prelevare quelli poi venduti
                        Dim sn2 = "Select numeroseriale from storico where tipomov=1 and idarticolo=" & rs1.Fields("id").Value 'quelli di vendita da togliere
                        Dim arraysnseriali As New List(Of String)
                        rs3.Open(sn1 & " and not numeroseriale in (" & sn2 & ") order by numeroseriale", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        Do While rs3.EOF = False
                            arraysnseriali.Add(rs3.Fields("numeroseriale").Value)
                            rs3.MoveNext()
                        Loop
                        rs3.Close()
                        For indiceseriale = 0 To arraysnseriali.Count - 1
                            .Rows.Add()
                            contatore += 1
                            .Item("id", contatore).Value = rs1.Fields("id").Value
                            .Item("Descrizione", contatore).Value = arraysnseriali(indiceseriale)
                        Next
                    End If

' Jump target for skipped records, placed so that MoveNext always runs.
fineciclo:
                    rs1.MoveNext()
                Loop
                rs1.Close()
                ' Adds a blank separator row and then the totals row. With 3 data rows (indices 0
                ' to 2), the blank row is 3, totals is 4, and Codice shows contatore - 1, which is
                ' 3, the count of rows above the blank one, serial rows included.
                contatore += 1
                .Rows.Add()
                contatore += 1
                .Rows.Add()
                .Item("codice", contatore).Value = (contatore - 1).ToString
                ' Int drops the fraction for the grid only; totalequantita below receives the full
                ' total.
                .Item("Quantità", contatore).Value = Int(totaleqta)
                .Item("giacenza", contatore).Value = Format(totaleimp, SFormato)
                Me.totaleinventario.Text = totaleimp
                Me.totaleinventaioivainclusa.Text = sommatotaleiva
                Me.totalequantita.Text = totaleqta
                Me.Cursor = Cursors.Default
                ' Shown modally; the dialog is disposed once the user closes it, and End Using
                ' then releases the context.
                ff.ShowDialog()
                ff.Dispose()
            End With

        End If
        End Using

    End Sub
End Class
