' Builds an Entity Framework 6 query over the Storico records of a history search form, turning
' each filled-in box or checkbox into a Where clause. Clauses are appended one after another, so
' they combine with AND. Most numeric values are converted into local variables before the lambda,
' so the query captures a constant. Only the lot lookup through production lines runs against the
' database here. Everything else stays deferred and runs when the caller enumerates the returned
' query.
Imports System.Data.Entity
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Linq
Imports System.Linq.Expressions
Imports System.Runtime.CompilerServices

Partial Public Class Frmstorico
    Inherits System.Windows.Forms.Form

    Function CreaQueryEF6() As IQueryable(Of Welvovik0.Storico)
        Dim dalladatax As Date = Nothing
        Dim alladatax As Date = Nothing
        ' The returned query is tied to this context instance, so it can only be run while this
        ' context is still usable.
        Dim db As New Welvovik0.DBWelvovik
        If IsDate(dalladata.Text) Then dalladatax = CDate(dalladata.Text)
        If IsDate(alladata.Text) Then alladatax = CDate(alladata.Text)
        Dim sottoquery1 As IQueryable(Of Welvovik0.Storico)
        sottoquery1 = db.Storicos.AsQueryable()
        ' Prefix filters on description and code are always applied, even when their boxes are
        ' empty.
        sottoquery1 = sottoquery1.Where(Function(x) x.descrizione.StartsWith(descrizioneiniziale.Text))
        sottoquery1 = sottoquery1.Where(Function(x) x.codice.StartsWith(codiceiniziale.Text))
        If IsDate(dalladata.Text) Then sottoquery1 = sottoquery1.Where(Function(x) x.data >= dalladatax)
        If IsDate(alladata.Text) Then sottoquery1 = sottoquery1.Where(Function(x) x.data <= alladatax)
        ' The code range is a string comparison and includes both ends, so it works
        ' lexicographically rather than by number.
        If dacodice.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.codice >= dacodice.Text)
        If acodice.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.codice <= acodice.Text)
        If fidelity.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.fidelity = fidelity.Text)
        If CdblX(codmovimento.Text) <> 0 Then

            ' CdblX is converted outside the lambda because the provider cannot translate a call
            ' to it into SQL, but it can use a captured Double. A value of zero means the box adds
            ' no filter.
            Dim codmovimentox As Double = CdblX(codmovimento.Text)
            sottoquery1 = sottoquery1.Where(Function(x) x.Tipomov = codmovimentox)
        End If
        'controllo
        If soggettosi.Checked = False Then sottoquery1 = sottoquery1.Where(Function(x) x.CodCliFor = 0)
        If SoggettoNo.Checked = False Then sottoquery1 = sottoquery1.Where(Function(x) x.CodCliFor <> 0)
        Dim NCliForx As Double = CdblX(idanagrafica.Text)
        ' A specific subject code narrows further, on top of the checkbox pair.
        If CdblX(idanagrafica.Text) <> 0 Then sottoquery1 = sottoquery1.Where(Function(x) x.CodCliFor = NCliForx)

        If numerodoc.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.numerodoc = numerodoc.Text)
        If numerospedizione.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.numerospedizione = numerospedizione.Text)
        If Note.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.note = Note.Text)

        If Taglia.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.Taglia = Taglia.Text)
        If nomeutente.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.nomeutente = nomeutente.Text)
        If numeroseriale.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.NumeroSeriale = numeroseriale.Text)

        ' Unlike Magazzino or codagente, this test is on the text and not on the value, so typing
        ' 0 filters for a rate of zero.
        If codiceiva.Text <> "" Then
            Dim codiceivax As Double = CdblX(codiceiva.Text)
            sottoquery1 = sottoquery1.Where(Function(x) x.aliquotaiva = codiceivax)
        End If
        If noperazione.Text <> "" Then
            Dim noperazionex As Double = CdblX(noperazione.Text)
            sottoquery1 = sottoquery1.Where(Function(x) x.NOperazione = noperazionex)
        End If
        If CdblX(Magazzino.Text) <> 0 Then

            Dim magazzinoxy As Double = CdblX(Magazzino.Text)
            sottoquery1 = sottoquery1.Where(Function(x) x.magazzino = magazzinoxy)
        End If

        ' These two checkboxes form the same pair as soggettosi/SoggettoNo, here on whether
        ' Datadoc holds a value or the default.
        If documentatisi.Checked = False Then sottoquery1 = sottoquery1.Where(Function(x) x.Datadoc = Nothing)
        If documentatino.Checked = False Then sottoquery1 = sottoquery1.Where(Function(x) x.Datadoc <> Nothing)

        If CdblX(cassanstorico.Text) <> 0 Then

            Dim cassanstoricox As Double = CdblX(cassanstorico.Text)
            sottoquery1 = sottoquery1.Where(Function(x) x.cassanstorico = cassanstoricox)
        End If

        If Operatore.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.operatore = Operatore.Text)
        ' When unchecked, lot, sublot and expiry are matched on the history row itself.
        If cercaLottoInDistintaBase.Checked = False Then


            If lotto.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.Lotto = lotto.Text)

            If SubLotto.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.SubLotto = SubLotto.Text)
            If IsDate(DataScadenza.Text) Then
                Dim datascadenzax As Date = CDate(DataScadenza.Text)
                sottoquery1 = sottoquery1.Where(Function(x) x.datascadenza = datascadenzax)
            End If
        Else
            Dim idnum As List(Of Integer)
            Dim sottoquery2 As IQueryable(Of Welvovik0.Storico)
            sottoquery2 = db.Storicos.AsQueryable()
            If lotto.Text <> "" Then sottoquery2 = sottoquery2.Where(Function(x) x.Lotto = lotto.Text)
            If SubLotto.Text <> "" Then sottoquery2 = sottoquery2.Where(Function(x) x.SubLotto = SubLotto.Text)
            If IsDate(DataScadenza.Text) Then
                Dim datascadenzax As Date = CDate(DataScadenza.Text)
                sottoquery2 = sottoquery2.Where(Function(x) x.datascadenza = datascadenzax)
            End If
            ' ToList runs sottoquery2 immediately and brings back the Idnum of every row matching
            ' the lot fields. With no lot fields filled in, that means every row.
            idnum = sottoquery2.Select(Function(x) x.Idnum).ToList
            ' Contains on the in-memory list becomes an IN condition. Rows are kept when
            ' IdStoricoProduzioneSierolat points to a matching row. If the list is empty, no rows
            ' remain.
            sottoquery1 = sottoquery1.Where(Function(x) idnum.Contains(x.IdStoricoProduzioneSierolat))
        End If





        If CdblX(codagente.Text) <> 0 Then

            Dim codagentex As Double = CdblX(codagente.Text)
            sottoquery1 = sottoquery1.Where(Function(x) x.CodAgente = codagentex)
        End If

        If CdblX(codfornitoreda.Text) <> 0 Then

            Dim codfornitoredax As Double = CdblX(codfornitoreda.Text)
            sottoquery1 = sottoquery1.Where(Function(x) x.codfornitoreda = codfornitoredax)
        End If

        If tipodocumento.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.tipodocumento = tipodocumento.Text)
        ' Each unchecked key box excludes rows whose tasto holds that key label.
        If f9.Checked = False Then sottoquery1 = sottoquery1.Where(Function(x) x.tasto <> "F9")
        If f11.Checked = False Then sottoquery1 = sottoquery1.Where(Function(x) x.tasto <> "F11")
        If f12.Checked = False Then sottoquery1 = sottoquery1.Where(Function(x) x.tasto <> "F12")
        ' Include eager-loads the related customer, movement reason and article data. The string
        ' paths reach the nested navigation properties of Magazz.
        sottoquery1 = sottoquery1.Include(Function(x) x.Cliente)
        sottoquery1 = sottoquery1.Include(Function(x) x.CausaleMovimento)
        sottoquery1 = sottoquery1.Include("Magazz.Categoria0")
        sottoquery1 = sottoquery1.Include("Magazz.CodiceIva0")
        ' This keeps only rows where the unit price differs from the article's Prezzo1.
        If DifferenzaPrezzo.Checked = True Then sottoquery1 = sottoquery1.Where(Function(x) x.prezzou <> x.Magazz.Prezzo1)

        If citta.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.Cliente.citta = citta.Text)
        If zona.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.Cliente.Zona = zona.Text)
        If CdblX(codfornitorearticolo.Text) <> 0 Then

            Dim codfornitoreax As Double = CdblX(codfornitorearticolo.Text)
            sottoquery1 = sottoquery1.Where(Function(x) x.Magazz.codfornitore = codfornitoreax)
        End If
        If Marca.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.Magazz.marca = Marca.Text)

        If chkcodicearticoloimpostadiconsumo.Checked Then

            ' Define input array
            Dim ArrOfArtOverride As String() = Parametri.Fields("codiciarticoloimpostadiconsumo").Value.ToString.Split(vbCr)
            For i As Integer = 0 To ArrOfArtOverride.Length - 1
                ArrOfArtOverride(i) = ArrOfArtOverride(i).Replace(vbCr, "")
                ArrOfArtOverride(i) = ArrOfArtOverride(i).Replace(vbLf, "")
                ' A blank line is replaced with a long filler value instead of being removed, so
                ' it does not produce a condition matching an empty Codice.
                If ArrOfArtOverride(i).Trim = "" Then ArrOfArtOverride(i) = "xxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxxx"
            Next

            ' This condition is ANDed with the code list below, so an article must have a
            ' consumption-tax code and also be in the list.
            sottoquery1 = sottoquery1.Where(Function(x) x.Magazz.codicearticoloimpostadiconsumo <> "")
            ' Build OrElse condition
            Dim xCon As Expression = Nothing
            Dim xParam = Expression.Parameter(GetType(Welvovik0.Storico), "x")
            For i As Integer = 0 To ArrOfArtOverride.Length - 1
                ' The OrElse chain is built by hand because the number of codes is only known at
                ' run time. For example, lines "A1" and "B2" give x.Magazz.Codice = "A1" OrElse
                ' x.Magazz.Codice = "B2".
                Dim eq As BinaryExpression = Expression.Equal(Expression.Property(Expression.Property(xParam, "Magazz"), "Codice"), Expression.Constant(ArrOfArtOverride(i)))
                If xCon Is Nothing Then xCon = eq Else xCon = Expression.OrElse(xCon, eq)
            Next

            ' Apply condition to the query 
            If xCon IsNot Nothing Then
                ' Wrapping the expression with the same xParam used in the body produces a lambda
                ' that EF can translate into SQL.
                Dim lambda As Expression(Of Func(Of Welvovik0.Storico, Boolean)) = Expression.Lambda(Of Func(Of Welvovik0.Storico, Boolean))(xCon, xParam)
                sottoquery1 = sottoquery1.Where(lambda)
            End If
        End If
        If Scaffale.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.Magazz.Scaffale = Scaffale.Text)
        If Stagione.Text <> "" Then sottoquery1 = sottoquery1.Where(Function(x) x.Magazz.stagione = Stagione.Text)
        If Categoria.Text <> "" Then
            Dim xParam = Expression.Parameter(GetType(Welvovik0.Storico), "x")
            Dim xCon As Expression = Nothing
            ' Categories are separated by commas and are not trimmed. "A, B" tests "A" and " B",
            ' and a trailing comma adds a test for an empty category.
            For Each value In Categoria.Text.Split(","c)
                Dim eq As BinaryExpression = Expression.Equal(Expression.Property(Expression.Property(xParam, "Magazz"), "Categoria"), Expression.Constant(value))
                If xCon Is Nothing Then xCon = eq Else xCon = Expression.OrElse(xCon, eq)
            Next
            If xCon IsNot Nothing Then
                Dim lambda As Expression(Of Func(Of Welvovik0.Storico, Boolean)) = Expression.Lambda(Of Func(Of Welvovik0.Storico, Boolean))(xCon, xParam)
                sottoquery1 = sottoquery1.Where(lambda)
            End If
        End If
        ' The query is returned unexecuted, and the caller decides how to enumerate or page it.
        Return sottoquery1
    End Function
End Class
