''' <summary>
''' Saldi dei clienti dal partitario: il totale delle partite meno i pagamenti registrati, una
''' riga per cliente con saldo diverso da zero; il doppio clic apre la scheda.
''' </summary>
Public Class FrmClientiSaldi

    ''' <summary>
    ''' One pass over the partitario grouped by client: only clients with at least one partita
    ''' appear, because of the inner join, and of those only the ones whose saldo is not zero get a
    ''' grid row.
    ''' </summary>
    Private Sub FrmClientiSaldi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With griglia
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("codice", "Cod.")
            .Columns.Add("ragione", "Ragione soc.")
            .Columns.Add("citta", "Città")
            .Columns.Add("totale", "Totale")
            .Columns.Add("pagato", "Pagato")
            .Columns.Add("saldo", "Saldo")
            .Columns("totale").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("pagato").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("saldo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
        ' Widths are restored after the columns exist and before any row is added.
        LeggilarghezzaColonne(griglia)
        Dim sql As String = "select clienti.codice, clienti.ragione, clienti.citta, sum(partitarioclienti.totale) as t,"
        ' For each partita the inner select adds up its payments, and ifnull turns a partita with
        ' no payments into 0 instead of null; the outer sum then adds these per-partita amounts
        ' for the whole client.
        sql = sql & " sum((select ifnull(sum(importo),0) from partitarioclientipag where partitarioclientipag.idpartita=partitarioclienti.idnum)) as p"
        sql = sql & " from partitarioclienti inner join clienti on clienti.codice=partitarioclienti.codcliente"
        sql = sql & " group by clienti.codice, clienti.ragione, clienti.citta order by clienti.ragione"
        Dim rs As New ADODB.Recordset
        rs.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' Grid rows are added only for non-zero saldi, so this counter, not the recordset
        ' position, gives the index of the row just added; it starts at -1 so the first Add brings
        ' it to 0.
        Dim riga As Integer = -1
        Dim somma As Decimal = 0
        While Not rs.EOF
            ' Example: t = 500 and p = 350 give a saldo of 150 and a row; t = 200 and p = 200 give
            ' 0 and no row; an overpaid client such as t = 100 and p = 120 shows -20.
            Dim saldo As Decimal = Nulloto0(rs.Fields("t").Value) - Nulloto0(rs.Fields("p").Value)
            If saldo <> 0 Then
                riga = riga + 1
                griglia.Rows.Add()
                griglia.Item("codice", riga).Value = rs.Fields("codice").Value
                griglia.Item("ragione", riga).Value = rs.Fields("ragione").Value
                griglia.Item("citta", riga).Value = rs.Fields("citta").Value
                griglia.Item("totale", riga).Value = Format(Nulloto0(rs.Fields("t").Value), SFormato)
                griglia.Item("pagato", riga).Value = Format(Nulloto0(rs.Fields("p").Value), SFormato)
                griglia.Item("saldo", riga).Value = Format(saldo, SFormato)
                ' The footer total is the sum of the listed saldi, so negative saldi lower it.
                somma = somma + saldo
            End If
            rs.MoveNext()
        End While
        rs.Close()
        Totale.Text = Format(somma, SFormato)
    End Sub

    Private Sub griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        BTN_SCHEDAANAGRAFICA_Click(sender, e)
    End Sub

    Private Sub BTN_SCHEDAANAGRAFICA_Click(sender As Object, e As EventArgs) Handles BTN_SCHEDAANAGRAFICA.Click
        If IsNothing(griglia.CurrentRow) Then Exit Sub
        ' A row without a numeric client code opens nothing.
        If CdblX(griglia.CurrentRow.Cells("codice").Value) = 0 Then Exit Sub
        Dim fr As New FrmAnagrafica
        fr.codice.Text = CdblX(griglia.CurrentRow.Cells("codice").Value)
        fr.ShowDialog()
        fr.Dispose()
    End Sub

    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(griglia)
    End Sub

    Private Sub FrmClientiSaldi_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnchiudi_Click(sender As Object, e As EventArgs) Handles btnchiudi.Click
        Me.Close()
    End Sub
End Class
