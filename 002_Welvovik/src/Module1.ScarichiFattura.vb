' Shows sale movements and document lines in the modal FrmElenco grid, and works out discounted
' line totals. Sale movements come from the Welvovik0 entity model, filtered and sorted newest
' first, and the grid gets quantity subtotals whenever the quarter or year changes. Document
' headers and lines are read through ADODB recordsets on the shared Conn connection, and a
' discounted grand total is added at the end. The public fields below hold the parameters, format
' strings and decimal count these routines read, so they need to be set before any of them runs.
Imports MySql.Data.MySqlClient


Partial Module Module1
    ''' <summary>
    ''' Supplies the movement code excluded from the sales list as an adjustment.
    ''' </summary>
    Public ParametriObjB As Welvovik0.ParametriObjB
    Public SFormato As String
    ''' <summary>
    ''' Format string for unit prices in the document detail, while SFormato formats line and grand
    ''' totals.
    ''' </summary>
    Public SFormatop As String
    Public SFormatoC As String
    ''' <summary>
    ''' Number of decimals passed to Arrot when rounding discounted line totals.
    ''' </summary>
    Public NDecL As Decimal

    ''' <summary>
    ''' Lists sale movements for one article, optionally for one client, in descending date order
    ''' with quarterly and yearly quantity subtotals. It returns without opening the form if nothing
    ''' matches.
    ''' </summary>
    Sub VisualizzaElencoScarichi(idarticolo As Long, Optional idcliente As Long = 0, Optional AssociaProdotti As Boolean = False)
        'AssociaProdotti: se è TRUE vuol dire che si presenta da lezioni: se ho indicato l'opzione di 
        'Bloccare gli scarichi in acquisto
        'qualora vado ad assegnare merce appartenente a lotti diversi non devono comparire nell'elenco scarichi 
        'quelli con codice diverso dello stesso articolo (lotto diverso)

        Dim rst As ADODB.Recordset
        Dim rs As ADODB.Recordset
        Dim frms As FrmElenco
        Dim P As Welvovik.Welvovik0.DBWelvovik
        Dim magazz As Welvovik0.Magazz
        P = New Welvovik.Welvovik0.DBWelvovik
        rst = New ADODB.Recordset
        rs = New ADODB.Recordset
        frms = New FrmElenco
        frms.Flag = "NOPERAZIONE"

        ' The article record supplies the window title and the supplier code used to pull in
        ' sibling articles in the filter below.
        magazz = P.Magazzs.Where(Function(x) x.Id = idarticolo).FirstOrDefault

        Dim lst As List(Of Welvovik0.Storico)
        Dim r As IQueryable(Of Welvovik0.Storico)

        r = P.Storicos.AsQueryable
        ' Keeps only movements whose causale is of type "S" and is flagged as a sale.
        r = r.Where(Function(x) x.CausaleMovimento.tipomovimento = "S")
        r = r.Where(Function(x) CBool(x.CausaleMovimento.tipovendita))
        ' Keeps only the last ten calendar years. In year Y the check data.Year > Y - 10 keeps Y-9
        ' through Y.
        r = r.Where(Function(x) x.data.Year > Now.Year - 10) 'ultimi 10 anni i dati
        r = r.Where(Function(x) x.Tipomov <> ParametriObjB.CodiceMovimentoRettifica)
        ' A client id of 0 means all clients.
        If idcliente <> 0 Then r = r.Where(Function(x) x.CodCliFor = idcliente)

        ' Matches the requested article. When the recharge block is on, the call comes from
        ' AssociaProdotti and the article has a supplier code, it also matches other articles with
        ' the same supplier code.
        r = r.Where(Function(x) x.IdArticolo = idarticolo Or (ParametriObj.BloccoRicaricaSoloinAumento AndAlso AssociaProdotti AndAlso magazz.CodArtFornitore <> "" AndAlso x.Magazz IsNot Nothing AndAlso x.Magazz.CodArtFornitore = magazz.CodArtFornitore))

        ' Ties on date are ordered by Idnum, so rows keep a stable order within a day.
        lst = r.OrderByDescending(Function(x) x.data).ThenBy(Function(x) x.Idnum).ToList


        If lst.Count = 0 Then Exit Sub

        frms.Text = "Elenco scarichi - " & magazz.Codice & " " & magazz.Descrizione
        With frms.griglia
            .Rows.Clear()
            .RowCount = 0
            .ColumnCount = 0

            .Columns.Add("id", "id")
            .Columns.Add("IdNumberFattura", "IdNumberFattura")
            .Columns.Add("data", "Data")
            .Columns.Add("tipodocumento", "Tipo documento")
            .Columns.Add("data doc.", "Data doc.")
            .Columns.Add("Num. doc.", "Num. doc.")
            .Columns.Add("orario", "Orario")
            .Columns.Add("quantità", "Quantità")
            .Columns.Add("quantità2", "Quantità 2°")
            .Columns.Add("prezzo", "Prezzo")
            .Columns.Add("costo", "Costo")
            .Columns.Add("cliente", "Cliente")
            .Columns.Add("note", "Note")
            .Columns.Add("numero seriale", "Numero seriale")
            .Columns.Add("lotto", "Lotto")
            .Columns.Add("noperazione", "N. operazione")
            .Columns.Add("operatore", "Operatore")
            .Columns.Add("magazzino", "Magazzino")

            ' The hidden id columns keep each row's keys available to the form without showing
            ' them.
            .Columns("id").Visible = False
            .Columns("IdNumberFattura").Visible = False

            Dim q As Decimal = 0
            Dim qbis As Decimal = 0

            Dim irow As Integer = -1

            For i = 0 To lst.Count - 1
                Dim st As Welvovik0.Storico = lst(i)
                irow += 1
                .Rows.Add()

                Dim anno As Integer = st.data.Year
                ' Builds a single key from year and quarter, so that consecutive rows from the
                ' same quarter of different years still compare as different.
                Dim trimestre As Integer = anno * 4 + GetQuarter(st.data)

                .Item("id", irow).Value = st.Idnum
                .Item("IdNumberFattura", irow).Value = st.IdNumberFattura
                .Item("data", irow).Value = NullotoVuoto(st.data)
                .Item("tipodocumento", irow).Value = NullotoVuoto(st.tipodocumento)
                .Item("data doc.", irow).Value = NullotoVuoto(st.Datadoc)
                .Item("Num. doc.", irow).Value = st.numerodoc

                .Item("orario", irow).Value = If(st.orario.HasValue, st.orario.Value.ToString("HH:mm"), "")

                .Item("quantità", irow).Value = st.quantita
                .Item("quantità2", irow).Value = st.quantita2
                ' q holds the running quarter total and qbis the running year total, both summed
                ' from the first quantity only.
                q += Nulloto0(st.quantita)
                qbis += Nulloto0(st.quantita)

                .Item("prezzo", irow).Value = Format(Nulloto0(st.prezzou), SFormatoC)
                .Item("costo", irow).Value = Format(Nulloto0(st.costou), SFormatoC)

                .Item("cliente", irow).Value = NullotoVuoto(st.Cliente?.RagioneRagione2)
                .Item("note", irow).Value = NullotoVuoto(st.note)
                .Item("numero seriale", irow).Value = NullotoVuoto(st.NumeroSeriale)
                .Item("lotto", irow).Value = NullotoVuoto(st.Lotto)
                .Item("operatore", irow).Value = NullotoVuoto(st.operatore)
                .Item("noperazione", irow).Value = NullotoVuoto(st.NOperazione)
                .Item("magazzino", irow).Value = NullotoVuoto(st.magazzino)

                ' Because the list is sorted newest first, a subtotal row goes in after the last
                ' row of each quarter or year, followed by a blank separator row. When the year
                ' changes, the quarter subtotal comes first, then the coloured year total.
                If i < lst.Count - 1 Then
                    Dim stsucc As Welvovik0.Storico = lst(i + 1)
                    Dim trimestrebis As Integer = stsucc.data.Year * 4 + GetQuarter(stsucc.data)
                    If trimestre <> trimestrebis Then
                        irow += 1
                        .Rows.Add()
                        .Item("quantità", irow).Value = q
                        irow += 1 'riga vuota
                        .Rows.Add()
                        q = 0
                    End If
                    If anno <> stsucc.data.Year Then
                        irow += 1
                        .Rows.Add()
                        .Item("quantità", irow).Value = qbis
                        .Rows(irow).DefaultCellStyle.BackColor = Color.LightCoral
                        irow += 1 'riga vuota
                        .Rows.Add()
                        qbis = 0
                    End If
                End If
            Next
            'totale finale
            irow += 1 'non ho togliuto la riga prima
            ' The last rows hold the quantity still accumulated for the final quarter and year.
            .Rows.Add()
            ' Unlike the loop, the closing rows always add the quarter total, a blank row and the
            ' coloured year total with no blank row after it.
            .Item("quantità", irow).Value = q
            irow += 1 'riga vuota
            .Rows.Add()
            irow += 1
            .Rows.Add()
            .Item("quantità", irow).Value = qbis
            .Rows(irow).DefaultCellStyle.BackColor = Color.LightCoral
        End With

        ' Shows the form modally and disposes of it once it closes.
        frms.ShowDialog()
        frms.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the article lines of one document, ordered by idpos, with a final row holding the
    ''' discounted total of all lines.
    ''' </summary>
    Sub VisualizzaDettaglioFattura(idfattura As Long)

        Dim rst As New ADODB.Recordset
        Dim rs As New ADODB.Recordset
        Dim frms As New FrmElenco
        frms.Flag = "DaDettaglioFattura"

        'carico i dati della fattura
        rs.Open("select * from fatturedati where idnumber=" & idfattura, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' BOF on a freshly opened recordset means no header exists for this id, so nothing is
        ' shown.
        If rs.BOF Then rs.Close() : Exit Sub
        frms.Text = "Documento n. " & rs("nfattura_completo").Value & " del " & Format(rs("datadoc").Value, "d")
        rs.Close()
        With frms.griglia
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("idpos", "idpos")
            .Columns.Add("codice", "codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("um", "UM")
            .Columns.Add("Quantità", "Quantità")
            .Columns.Add("Quantità2", "Quantità 2°")
            .Columns.Add("prezzo_unitario", "Prezzo U.")
            .Columns.Add("sconto1", "Sconto 1")
            .Columns.Add("sconto2", "Sconto 2")
            .Columns.Add("Prezzo tot.", "Prezzo tot.")
            .Columns.Add("aliquota", "Iva")
            .Columns("idpos").Visible = False

            frms.griglia.ReadOnly = True
            frms.griglia.SelectionMode = DataGridViewSelectionMode.CellSelect

            frms.griglia.Columns("Prezzo tot.").ReadOnly = True
        End With

        'carico i dati degli articoli
        Dim sql As String
        sql = "select fatturearticoli.* from (Fatturearticoli inner join fatturedati "
        sql = sql & " on fatturearticoli.numrecdati=fatturedati.idnumber) "
        sql = sql & " where fatturedati.idnumber=" & idfattura
        sql = sql & " order by fatturearticoli.idpos"
        rst.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' The form gets the document id before its rows are filled.
        frms.IdFattura = idfattura

        Dim irow As Integer = -1
        Dim Tot As Decimal = 0

        With rst
            Do While Not .EOF
                irow += 1
                frms.griglia.Rows.Add()
                With frms.griglia
                    .Item("idpos", irow).Value = rst("idpos").Value
                    .Item("codice", irow).Value = rst("codice").Value
                    .Item("descrizione", irow).Value = rst("Descrizione").Value
                    .Item("um", irow).Value = rst("UM").Value
                    .Item("Quantità", irow).Value = rst("Quantità").Value
                    .Item("Quantità2", irow).Value = rst("Quantità2").Value
                    .Item("prezzo_unitario", irow).Value = Format(rst("prezzo_unitario").Value, SFormatop)

                    .Item("sconto1", irow).Value = zerotoVuoto(rst("Sconto1").Value)
                    .Item("sconto2", irow).Value = zerotoVuoto(rst("Sconto2").Value)

                    ' The second quantity replaces the first whenever it is non-zero. For example,
                    ' Quantità 3 and Quantità2 2.5 give 2.5, while Quantità2 0 keeps 3.
                    Dim quan As Single = Nulloto0(rst("Quantità").Value)
                    If Nulloto0(rst("Quantità2").Value) <> 0 Then quan = Nulloto0(rst("Quantità2").Value)

                    ' The displayed line total is the unit price times the quantity, before any
                    ' discount.
                    .Item("Prezzo tot.", irow).Value = Format(rst("prezzo_unitario").Value * quan, SFormato)

                    .Item("aliquota", irow).Value = rst("aliquota").Value

                    'calcolo il prezzo totale della riga e lo aggiungo
                    Dim prezzotot As Single
                    ' The amount added to the grand total applies both percentage discounts in
                    ' turn, subtracts ScontoValore and rounds to NDecL decimals, all in Single.
                    ' For example, price 10, quantity 3, discounts 10 and 5 and ScontoValore 1
                    ' give 30 × 0.9 × 0.95 - 1 = 24.65.
                    prezzotot = Arrot(quan * CSng(Nulloto0(rst("Prezzo_unitario").Value)) * CSng(1 - Nulloto0(rst("sconto1").Value) / 100) * CSng(1 - Nulloto0(rst("sconto2").Value) / 100) - CSng(Nulloto0(rst("ScontoValore").Value)), NDecL, 0)
                    Tot += prezzotot

                End With

                .MoveNext()
            Loop

            'scrivo il totale
            irow += 1
            ' The extra row only fills Prezzo tot. with the grand total, and its other cells stay
            ' empty.
            frms.griglia.Rows.Add()
            With frms.griglia
                .Item("Prezzo tot.", irow).Value = Format(Tot, SFormato)
            End With

            .Close()
        End With

        frms.ShowDialog()
        frms.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the discounted total of the row with the given idpos in the named table, or 0 when
    ''' no such row exists.
    ''' </summary>
    Public Function PrezzoTotaleScontato(ByVal MyTabella As String, ByVal idd As Long) As Decimal

        Dim rst As New ADODB.Recordset

        rst.Open("Select * from " & MyTabella & " where idpos=" & idd, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rst.BOF Then

            'calcolo il prezzo totale della riga
            PrezzoTotaleScontato = Arrot(Nulloto0(rst("Quantità").Value) * Nulloto0(rst("prezzo_unitario").Value) * (1 - Nulloto0(rst("sconto1").Value) / 100) * (1 - Nulloto0(rst("sconto2").Value) / 100), NDecL, 0)
        Else
            PrezzoTotaleScontato = 0
        End If
        rst.Close()

    End Function

End Module
