''' <summary>
''' Builds two per-customer sales summaries in a FrmElenco grid and shows the grid as a modal
''' dialog. One summary comes from invoice lines and excludes DDT documents. The other comes from
''' storico movements with tipomov 1. Each handler walks a customer recordset and runs a second
''' query per customer, grouped by categoria. It adds a grid column the first time a category
''' appears, then appends a blank row and a totals row that sums every category column from index 4
''' onward. The date bounds from dalladata and alladata and the prefix filter from Articolo are
''' applied the same way to every query.
''' </summary>
Public Class frmclientiriepilogo

    Private Sub btn_dadocumentiemessi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_dadocumentiemessi.Click
        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim ff As New FrmElenco
        ff.Text = "Riepilogativo vendite per cliente - Dal " & dalladata.Text & " al " & alladata.Text
        With ff.griglia

            ' Clearing rows and columns first makes indexes 0 to 3 the fixed columns, so every
            ' category column added later lands at index 4 or beyond.
            .RowCount = 0
            .ColumnCount = 0

            .Columns.Add("id", "id")
            .Columns.Add("cliente", "Cliente")
            .Columns.Add("città", "Città")
            .Columns.Add("totale", "Totale")
            .Columns.Item("totale").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Dim selez As String = ""
            ' Net line value applies the four discounts one after another: price 10, quantity 3,
            ' sconto1 10 and sconto2 5 with the others 0 gives 10*3*0.9*0.95 = 25.65.
            selez = "SELECT Clienti.codice, Clienti.ragione, Clienti.citta, Sum(prezzo_unitario*`quantità`*(1-FattureArticoli.sconto1/100)*(1-FattureArticoli.sconto2/100)*(1-FattureArticoli.sconto3/100)*(1-FattureArticoli.sconto4/100)) AS t "
            selez = selez & " FROM (Clienti INNER JOIN (FattureDati INNER JOIN FattureArticoli ON FattureDati.idnumber = FattureArticoli.NumRecdati) ON Clienti.codice = FattureDati.codcliente) INNER JOIN magazz ON FattureArticoli.codice = magazz.codice "

            ' "where true" lets every following condition start with "and", whether or not the
            ' optional date bounds are appended.
            selez = selez & " where true "
            selez = selez & " and tipodocumento<>'DDT' "
            ' Each bound is added only when the text is a valid date, and str_to_date reads it as
            ' day/month/year, so an empty or invalid box leaves that side of the range open.
            If IsDate(dalladata.Text) Then selez = selez & "and datadoc>=str_to_date('" & dalladata.Text & "','%d/%m/%Y') "
            If IsDate(alladata.Text) Then selez = selez & "and datadoc<=str_to_date('" & alladata.Text & "','%d/%m/%Y') "
            ' Prefix match on the line description; an empty Articolo box matches every line.
            selez = selez & " and fatturearticoli.descrizione like '" & mylibreria.Rp(Articolo.Text) & "%'"

            selez = selez & " GROUP BY Clienti.codice, Clienti.ragione, Clienti.citta "
            ' HAVING repeats the same sum so that customers whose net total is zero or negative
            ' get no row.
            selez = selez & " having Sum(prezzo_unitario*`quantità`*(1-FattureArticoli.sconto1/100)*(1-FattureArticoli.sconto2/100)*(1-FattureArticoli.sconto3/100)*(1-FattureArticoli.sconto4/100))>0"

            selez = selez & " ORDER BY Clienti.ragione "

            rs.Open(selez, Module1.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' An empty result leaves BOF true and the progress bar untouched. MoveLast precedes
            ' reading RecordCount, and MoveFirst returns to the start. Maximum is set one above
            ' the count so the per-row increment stays in range.
            If rs.BOF = False Then
                rs.MoveLast()
                ProgressBar1.Maximum = rs.RecordCount + 1
                ProgressBar1.Value = 0
                rs.MoveFirst()
            End If
            ' Starting at -1 and incrementing before each Rows.Add keeps indiceriga equal to the
            ' index of the row just added.
            Dim indiceriga As Integer = -1
            Dim Totaleriga As Decimal
            Totaleriga = 0
            Do While rs.EOF = False
                ProgressBar1.Value = ProgressBar1.Value + 1
                indiceriga = indiceriga + 1

                .Rows.Add()
                .Item("id", indiceriga).Value = rs.Fields("Codice").Value
                .Item("cliente", indiceriga).Value = rs.Fields("ragione").Value
                .Item("città", indiceriga).Value = rs.Fields("citta").Value
                .Item("totale", indiceriga).Value = Format(rs.Fields("T").Value, SFormato)
                ' The running total uses the raw field value, because the cell only holds the
                ' formatted text.
                Totaleriga = Totaleriga + rs.Fields("T").Value

                selez = "SELECT categoria, Sum(prezzo_unitario*`quantità`*(1-FattureArticoli.sconto1/100)*(1-FattureArticoli.sconto2/100)*(1-FattureArticoli.sconto3/100)*(1-FattureArticoli.sconto4/100)) AS t "
                selez = selez & " FROM (FattureArticoli INNER JOIN FattureDati ON FattureDati.idnumber = FattureArticoli.NumRecdati) INNER JOIN magazz ON FattureArticoli.codice = magazz.codice "

                selez = selez & " where true "
                selez = selez & " and tipodocumento<>'DDT' "
                ' The category query repeats the outer filters, restricted to the current customer
                ' code, so its groups cover the same lines as that row's Totale.
                selez = selez & " and FattureDati.codcliente=" & rs.Fields("Codice").Value & " "
                If IsDate(dalladata.Text) Then selez = selez & "and datadoc>=str_to_date('" & dalladata.Text & "','%d/%m/%Y') "
                If IsDate(alladata.Text) Then selez = selez & "and datadoc<=str_to_date('" & alladata.Text & "','%d/%m/%Y') "
                selez = selez & " and fatturearticoli.descrizione like '" & mylibreria.Rp(Articolo.Text) & "%'"

                selez = selez & " GROUP BY categoria "

                rs1.Open(selez, Module1.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Do While rs1.EOF = False
                    Dim trovata As Boolean = False
                    ' Searches only the category columns from index 4, matching on header text.
                    For icol As Integer = 4 To .ColumnCount - 1

                        trovata = False
                        If .Columns(icol).HeaderText = rs1.Fields("Categoria").Value Then
                            ' Adds the amount to whatever the cell already holds and reformats it
                            ' with SFormato, so the grid keeps text throughout.
                            .Item(icol, indiceriga).Value = Format(mylibreria.CdblV(.Item(icol, indiceriga).Value) + mylibreria.Arrot(System.Convert.ToDouble(mylibreria.Nulloto0(rs1.Fields("T").Value)), 0.01D, 0), SFormato)
                            trovata = True
                            Exit For
                        End If
                    Next

                    If trovata = False Then
                        ' A category not seen for earlier customers gets a new column, named and
                        ' titled after it; earlier rows leave their cells in that column empty.
                        .Columns.Add(rs1.Fields("Categoria").Value, rs1.Fields("Categoria").Value)
                        .Columns(rs1.Fields("Categoria").Value).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        .Item(rs1.Fields("Categoria").Value, indiceriga).Value = Format(mylibreria.Arrot(System.Convert.ToDouble(mylibreria.Nulloto0(rs1.Fields("T").Value)), 0.01D, 0), SFormato)
                    End If

                    rs1.MoveNext()
                Loop
                ' rs1 is reused for every customer, so it has to be closed before the next Open.
                rs1.Close()

                rs.MoveNext()
            Loop
            rs.Close()
            ' Stepping two past the last data row leaves one blank separator row. For example,
            ' three customers in rows 0 to 2 give indiceriga 4, so the two Rows.Add create a blank
            ' row 3 and a totals row 4. With no customers, indiceriga becomes 1 and the totals go
            ' in row 1.
            indiceriga = indiceriga + 2

            .Rows.Add()
            .Rows.Add()

            ' Column 1 is cliente and column 3 is totale, so the label and the grand total line up
            ' under them.
            .Item(1, indiceriga).Value = "Totale"
            .Item(3, indiceriga).Value = Format(Totaleriga, SFormato)

            Dim Totalecolonna As Decimal
            For icolonne As Integer = 4 To .ColumnCount - 1
                Totalecolonna = 0
                ' Summing rows 0 to indiceriga-2 covers only the customer rows and skips the blank
                ' separator. The cell text is turned back into a number through mylibreria.CdblX.
                For iite As Integer = 0 To indiceriga - 2
                    Totalecolonna = Totalecolonna + mylibreria.CdblX(.Item(icolonne, iite).Value)
                Next
                .Item(icolonne, indiceriga).Value = Format(Totalecolonna, SFormato)
            Next
        End With
        ff.ShowDialog()
        ff.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the same layout from storico movements. It starts from every customer in clienti and
    ''' adds a row only for those whose filtered total is nonzero.
    ''' </summary>
    Private Sub btn_ingrigliascarico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ingrigliascarico.Click
        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim rs2 As New ADODB.Recordset
        Dim ff As New FrmElenco
        ff.Text = "Riepilogativo vendite per cliente - Dal " & dalladata.Text & " al " & alladata.Text
        With ff.griglia

            .RowCount = 0
            .ColumnCount = 0

            .Columns.Add("id", "id")
            .Columns.Add("cliente", "Cliente")
            .Columns.Add("città", "Città")
            .Columns.Add("totale", "Totale")

            Dim selez As String = ""
            selez = "select * from clienti where true"
            selez = selez & " order by ragione"

            rs.Open(selez, Module1.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If rs.BOF = False Then
                rs.MoveLast()
                ProgressBar1.Maximum = rs.RecordCount + 1
                ProgressBar1.Value = 0
                rs.MoveFirst()
            End If
            Dim indiceriga As Integer = -1
            Dim totalecolonna As Decimal
            totalecolonna = 0
            Do While rs.EOF = False
                ProgressBar1.Value = ProgressBar1.Value + 1
                ' The per-customer total is the sum of quantita*prezzou over movements with
                ' tipomov 1, filtered on the storico date and description the same way as the
                ' invoice version.
                selez = "select sum(quantita*prezzou) as tot from storico inner join magazz on magazz.id=storico.idarticolo where true "
                If IsDate(dalladata.Text) Then selez = selez & "and data>=str_to_date('" & dalladata.Text & "','%d/%m/%Y') "
                If IsDate(alladata.Text) Then selez = selez & "and data<=str_to_date('" & alladata.Text & "','%d/%m/%Y') "
                selez = selez & " and storico.descrizione like '" & mylibreria.Rp(Articolo.Text) & "%'"
                selez = selez & " and tipomov=1 "
                selez = selez & " and codclifor=" & rs.Fields("Codice").Value

                rs1.Open(selez, Module1.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' Only a nonzero result of mylibreria.Nulloto0 on the sum adds a row, so
                ' indiceriga advances only for rows actually added.
                If mylibreria.Nulloto0(rs1.Fields("tot").Value) <> 0 Then
                    indiceriga = indiceriga + 1

                    .Rows.Add()
                    .Item("id", indiceriga).Value = rs.Fields("Codice").Value
                    .Item("cliente", indiceriga).Value = rs.Fields("ragione").Value
                    .Item("città", indiceriga).Value = rs.Fields("citta").Value
                    .Item("totale", indiceriga).Value = Format(rs1.Fields("tot").Value, SFormato)
                    totalecolonna = totalecolonna + rs1.Fields("tot").Value

                    ' Same filters as the total query, plus GROUP BY categoria, so one rs2 record
                    ' comes back per category.
                    selez = "select categoria,sum(quantita*prezzou) as tot from storico inner join magazz on magazz.id=storico.idarticolo where true "
                    If IsDate(dalladata.Text) Then selez = selez & "and data>=str_to_date('" & dalladata.Text & "','%d/%m/%Y') "
                    If IsDate(alladata.Text) Then selez = selez & "and data<=str_to_date('" & alladata.Text & "','%d/%m/%Y') "
                    selez = selez & " and storico.descrizione like '" & mylibreria.Rp(Articolo.Text) & "%'"
                    selez = selez & " and tipomov=1 "
                    selez = selez & " and codclifor=" & rs.Fields("Codice").Value
                    selez = selez & " group by categoria"

                    rs2.Open(selez, Module1.Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    Do While rs2.EOF = False
                        Dim trovata As Boolean = False
                        For icol As Integer = 4 To .ColumnCount - 1
                            If .Columns(icol).HeaderText = rs2.Fields("Categoria").Value Then
                                .Item(icol, indiceriga).Value = Format(mylibreria.CdblX(.Item(icol, indiceriga).Value) + mylibreria.Arrot(System.Convert.ToDouble(mylibreria.Nulloto0(rs2.Fields("tot").Value)), 0.01D, 0), SFormato)
                                trovata = True
                                Exit For
                            End If
                        Next
                        If trovata = False Then
                            .Columns.Add(rs2.Fields("Categoria").Value, rs2.Fields("Categoria").Value)
                            ' New category columns here are not right-aligned, unlike those in the
                            ' invoice summary.
                            .Item(rs2.Fields("Categoria").Value, indiceriga).Value = Format(mylibreria.Arrot(System.Convert.ToDouble(mylibreria.Nulloto0(rs2.Fields("tot").Value)), 0.01D, 0), SFormato)
                        End If

                        rs2.MoveNext()
                    Loop
                    rs2.Close()
                End If
                ' rs1 is opened on every pass, so it is closed on both branches; rs2 is opened and
                ' closed only inside the nonzero branch.
                rs1.Close()

                rs.MoveNext()
            Loop
            rs.Close()
            ' Same two-row offset as the invoice summary: one blank row, then the totals row.
            indiceriga = indiceriga + 2

            .Rows.Add()
            .Rows.Add()

            .Item(1, indiceriga).Value = "Totale"
            .Item(3, indiceriga).Value = Format(totalecolonna, SFormato)

            For icolonne As Integer = 4 To .ColumnCount - 1
                Dim totalecolonna2 As Decimal = 0
                For iite As Integer = 0 To indiceriga - 2
                    ' Cell text is converted back to a number through mylibreria.CdblV before
                    ' adding it to the column total.
                    totalecolonna2 = totalecolonna2 + mylibreria.CdblV(.Item(icolonne, iite).Value)
                Next
                .Item(icolonne, indiceriga).Value = Format(totalecolonna2, SFormato)
            Next
        End With
        ff.ShowDialog()
        ff.Dispose()
    End Sub

End Class
