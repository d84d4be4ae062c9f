''' <summary>
''' Riepilogo agenti: i documenti che fatture e bollette scrivono in partitarioagenti, per agente
''' e periodo, con l'importo della provvigione e il suo totale.
''' </summary>
Public Class frmpartitarioagenti

    Private Sub codagente_KeyDown(sender As Object, e As KeyEventArgs) Handles codagente.KeyDown
        ' F2 opens a lookup through TabellaAnagrafica, with the code box as its target.
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender, "")
    End Sub

    Private Sub codagente_TextChanged(sender As Object, e As EventArgs) Handles codagente.TextChanged
        ' Every change to the agent code refreshes the name shown in agente_desc through
        ' IdClienteModifica.
        IdClienteModifica(sender, agente_desc)
    End Sub

    Private Sub btn_visualizza_Click(sender As Object, e As EventArgs) Handles btn_visualizza.Click
        ' Rows and columns are recreated on each search, so the layout doesn't depend on an
        ' earlier run.
        With griglia
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("datadoc", "Data")
            .Columns.Add("tipodoc", "Documento")
            .Columns.Add("numdoc", "Numero")
            .Columns.Add("ragione", "Cliente")
            .Columns.Add("importofattura", "Totale documento")
            .Columns.Add("importosiva", "Imponibile")
            .Columns.Add("importo", "Provvigione")
            .Columns("importofattura").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("importosiva").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("importo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
        LeggilarghezzaColonne(griglia)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        ' The left join keeps ledger rows whose idcliente has no match in clienti; their client
        ' name comes back null.
        Dim sql As String = "select partitarioagenti.*, clienti.ragione from partitarioagenti left join clienti on clienti.codice=partitarioagenti.idcliente where idagente=?"
        ' ADODB binds the question marks by position, so the agent parameter is appended first and
        ' each date parameter right after its own condition is added to sql.
        cmd.Parameters.Append(cmd.CreateParameter("idagente", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, CLng(CdblX(codagente.Text))))
        ' A date bound applies only when its box holds a valid date, and an empty or invalid box
        ' leaves that side open. For example, filling only dalladata gives "... where idagente=?
        ' and datadoc>=?" with two parameters.
        If IsDate(dalladata.Text) Then
            sql = sql & " and datadoc>=?"
            cmd.Parameters.Append(cmd.CreateParameter("dalladata", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 8, CDate(dalladata.Text)))
        End If
        If IsDate(alladata.Text) Then
            sql = sql & " and datadoc<=?"
            cmd.Parameters.Append(cmd.CreateParameter("alladata", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, 8, CDate(alladata.Text)))
        End If
        cmd.CommandText = sql & " order by datadoc, numdoc"
        Dim rs As New ADODB.Recordset
        rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim riga As Integer = -1
        ' somma adds the numeric value of each row's importo as returned by Nulloto0, not the
        ' formatted cell text.
        Dim somma As Decimal = 0
        While Not rs.EOF
            riga = riga + 1
            griglia.Rows.Add()
            griglia.Item("datadoc", riga).Value = FormatoData(rs.Fields("datadoc").Value)
            griglia.Item("tipodoc", riga).Value = rs.Fields("tipodoc").Value
            griglia.Item("numdoc", riga).Value = rs.Fields("numdoc").Value
            griglia.Item("ragione", riga).Value = rs.Fields("ragione").Value
            griglia.Item("importofattura", riga).Value = Format(Nulloto0(rs.Fields("importofattura").Value), SFormato)
            griglia.Item("importosiva", riga).Value = Format(Nulloto0(rs.Fields("importosiva").Value), SFormato)
            griglia.Item("importo", riga).Value = Format(Nulloto0(rs.Fields("importo").Value), SFormato)
            somma = somma + Nulloto0(rs.Fields("importo").Value)
            rs.MoveNext()
        End While
        rs.Close()
        ' Totale is the sum of the commission column only; document totals and taxable amounts are
        ' not added.
        Totale.Text = Format(somma, SFormato)
    End Sub

    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(griglia)
    End Sub

    Private Sub frmpartitarioagenti_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnchiudi_Click(sender As Object, e As EventArgs) Handles btnchiudi.Click
        Me.Close()
    End Sub
End Class
