Imports System.Linq

Partial Public Class Frmstorico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the movements chosen by the filters (CreaQueryEF6) in FrmElenco; a double click there
    ''' opens frmstoricomodifica (Flag "storico"). NRighe, when set, keeps only that many rows.
    ''' </summary>
    Public Sub RiempiGriglia()
        Dim query = CreaQueryEF6()
        ' Sorting is by description then date, or by date then Idnum. This only shapes the query,
        ' which still has not run.
        If ordinaperdescrizione.Checked Then
            query = query.OrderBy(Function(x) x.descrizione).ThenBy(Function(x) x.data)
        Else
            query = query.OrderBy(Function(x) x.data).ThenBy(Function(x) x.Idnum)
        End If
        ' ToList runs the query and loads every matching movement.
        Dim elenco As List(Of Welvovik0.Storico) = query.ToList()
        ' The row limit is applied in memory after loading. For example, NRighe 50 with 2000
        ' matches loads 2000 rows and keeps the first 50 in the chosen order.
        If CdblX(NRighe.Text) > 0 Then elenco = elenco.Take(CInt(CdblX(NRighe.Text))).ToList()
        Dim f As New FrmElenco
        f.Flag = "storico"
        For Each s In elenco
            ' Movements without a causale or customer get empty text instead of a null reference.
            ' The time is shown as HH:mm, or left empty when missing.
            f._entityStoricos.Add(New Welvovik0.StoricoViewModel With {
                .IdNum = s.Idnum, .IdArticolo = s.IdArticolo, .TipoMov = s.Tipomov,
                .Causale = If(s.CausaleMovimento IsNot Nothing, s.CausaleMovimento.descrizione, ""),
                .TipoMovimento = If(s.CausaleMovimento IsNot Nothing, s.CausaleMovimento.tipomovimento, ""),
                .Codice = s.codice, .Descrizione = s.descrizione,
                .Soggetto = If(s.Cliente IsNot Nothing, s.Cliente.Ragione, ""),
                .TipoDocumento = s.tipodocumento, .Data = s.data, .DataDoc = s.Datadoc, .NumDoc = s.numerodoc,
                .Orario = If(s.orario.HasValue, s.orario.Value.ToString("HH:mm"), ""), .Tasto = s.tasto,
                .NOperazione = s.NOperazione, .UM = s.um, .Quantità = s.quantita, .Quantità2 = CType(s.quantita2, Decimal?),
                .CostoU = s.costou, .PrezzoU = s.prezzou, .CodFornitoreDA = s.codfornitoreda, .Magazzino = s.magazzino,
                .Taglia = s.Taglia, .Segno = s.segno, .AliquotaIVA = s.aliquotaiva, .Lotto = s.Lotto, .SubLotto = s.SubLotto,
                .DataScadenza = s.datascadenza, .NumeroSeriale = s.NumeroSeriale, .Note = s.note, .Operatore = s.operatore,
                .Fidality = s.fidelity, .NomeUtente = s.nomeutente})
        Next
        f.griglia.DataSource = f._entityStoricos
        ' The latest date is taken from the rows kept after the NRighe limit, not from all
        ' matches.
        If elenco.Count > 0 Then ultimomovimento.Text = Format(elenco.Max(Function(x) x.data), "d")
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' The FROM and WHERE part ("storico ... where ...") of the movements chosen by the main
    ''' filters of the form, for the callers that read storico with SQL.
    ''' </summary>
    Function CreaWhere() As String
        ' Left joins keep movements with no item or no customer. They drop out only when a magazz
        ' or clienti filter is set, since a NULL never matches.
        Dim w As String = "storico left join magazz on magazz.id=storico.idarticolo left join clienti on clienti.codice=storico.codclifor where true "
        ' The prefix filters are always added. Empty text gives like '%', which still excludes
        ' NULL descriptions and codes.
        w += " and storico.descrizione like '" & Rp(descrizioneiniziale.Text) & "%'"
        w += " and storico.codice like '" & Rp(codiceiniziale.Text) & "%'"
        ' str_to_date expects the boxes in dd/mm/yyyy form. Text that IsDate accepts in another
        ' layout would give a different date or NULL.
        If IsDate(dalladata.Text) Then w += " and storico.data>=str_to_date('" & Rp(dalladata.Text) & "','%d/%m/%Y')"
        If IsDate(alladata.Text) Then w += " and storico.data<=str_to_date('" & Rp(alladata.Text) & "','%d/%m/%Y')"
        If CdblX(codmovimento.Text) <> 0 Then w += " and storico.tipomov=" & CdblX(codmovimento.Text)
        If CdblX(idanagrafica.Text) <> 0 Then w += " and storico.codclifor=" & CdblX(idanagrafica.Text)
        If CdblX(Magazzino.Text) <> 0 Then w += " and storico.magazzino=" & CdblX(Magazzino.Text)
        If CdblX(cassanstorico.Text) <> 0 Then w += " and storico.cassanstorico=" & CdblX(cassanstorico.Text)
        If CdblX(codagente.Text) <> 0 Then w += " and storico.codagente=" & CdblX(codagente.Text)
        ' CreaWhere covers fewer filters than CreaQueryEF6, for example no fidelity, code range or
        ' lot search. Categoria here is a single value, not a comma list, so SQL callers can see
        ' more rows than the grid.
        If numerodoc.Text <> "" Then w += " and storico.numerodoc='" & Rp(numerodoc.Text) & "'"
        If tipodocumento.Text <> "" Then w += " and storico.tipodocumento='" & Rp(tipodocumento.Text) & "'"
        If Operatore.Text <> "" Then w += " and storico.operatore='" & Rp(Operatore.Text) & "'"
        If lotto.Text <> "" Then w += " and storico.lotto='" & Rp(lotto.Text) & "'"
        If Marca.Text <> "" Then w += " and magazz.marca='" & Rp(Marca.Text) & "'"
        If Scaffale.Text <> "" Then w += " and magazz.scaffale='" & Rp(Scaffale.Text) & "'"
        If Stagione.Text <> "" Then w += " and magazz.stagione='" & Rp(Stagione.Text) & "'"
        If Categoria.Text <> "" Then w += " and magazz.categoria='" & Rp(Categoria.Text) & "'"
        ' Both unchecked adds codclifor=0 and codclifor<>0 together, which returns no rows.
        If soggettosi.Checked = False Then w += " and storico.codclifor=0"
        If SoggettoNo.Checked = False Then w += " and storico.codclifor<>0"
        ' Each unchecked key box removes the movements entered with that key. All three checked
        ' adds no tasto filter.
        If f9.Checked = False Then w += " and storico.tasto<>'F9'"
        If f11.Checked = False Then w += " and storico.tasto<>'F11'"
        If f12.Checked = False Then w += " and storico.tasto<>'F12'"
        Return w
    End Function

End Class
