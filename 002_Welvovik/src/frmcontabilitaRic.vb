''' <summary>
''' Ricerca della primanota semplice (tabella contabilità): elenco per conto e periodo; Nuova
''' registrazione e il doppio clic aprono FrmContabilita.
''' </summary>
Public Class frmcontabilitaRic

    ''' <summary>
    ''' Builds a command on Conn with one input parameter per value, in the given order. The values
    ''' bind to the ? placeholders by position.
    ''' </summary>
    Private Function ComandoParametri(sql As String, ParamArray valori() As Object) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = sql
        For Each v As Object In valori
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adEmpty, ADODB.ParameterDirectionEnum.adParamInput, 0, v))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Unlike the ledger, this form has no default period: an empty or invalid date box drops that
    ''' bound entirely.
    ''' </summary>
    Public Sub RiempiGriglia()
        With Griglia
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("id", "id")
            .Columns.Add("data", "Data")
            .Columns.Add("conto", "Conto")
            .Columns.Add("clifor", "Sottoconto")
            .Columns.Add("causale", "Causale")
            .Columns.Add("entrata", "Entrata")
            .Columns.Add("uscita", "Uscita")
            .Columns.Add("note", "Note")
            .Columns("id").Visible = False
            .Columns("entrata").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("uscita").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            mylibreria.LeggilarghezzaColonne(Griglia)
            Dim sql As String = "select * from contabilità where conto like ?"
            ' The account filter is a prefix match. For example, "06" finds "0601" and "0602", and
            ' an empty box becomes "%", which matches every non-null conto.
            Dim valori As New List(Of Object) From {conto.Text & "%"}
            ' The dates are appended only when valid, each together with its placeholder, so the
            ' values stay aligned with the ? marks.
            If IsDate(dalladata.Text) Then
                sql &= " and data>=?"
                valori.Add(CDate(dalladata.Text))
            End If
            If IsDate(alladata.Text) Then
                sql &= " and data<=?"
                valori.Add(CDate(alladata.Text))
            End If
            sql &= " order by data,id"
            Dim rs As New ADODB.Recordset
            rs.Open(ComandoParametri(sql, valori.ToArray), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim i As Integer = -1
            Do While Not rs.EOF
                i += 1
                .Rows.Add()
                .Item("id", i).Value = rs.Fields("id").Value
                If IsDate(rs.Fields("data").Value) Then .Item("data", i).Value = CDate(rs.Fields("data").Value).ToShortDateString
                .Item("conto", i).Value = NullotoVuoto(rs.Fields("conto").Value)
                .Item("clifor", i).Value = NullotoVuoto(rs.Fields("clifor").Value)
                .Item("causale", i).Value = NullotoVuoto(rs.Fields("causale").Value)
                ' Amounts are always formatted, so a zero shows in the Entrata or Uscita column
                ' instead of a blank cell.
                .Item("entrata", i).Value = Format(Nulloto0(rs.Fields("entrata").Value), SFormato)
                .Item("uscita", i).Value = Format(Nulloto0(rs.Fields("uscita").Value), SFormato)
                .Item("note", i).Value = NullotoVuoto(rs.Fields("note").Value)
                ' Any non-zero verde value marks the row light green; a zero or empty value leaves
                ' the default colour.
                If CdblX(rs.Fields("verde").Value) <> 0 Then .Rows(i).DefaultCellStyle.BackColor = Color.LightGreen
                rs.MoveNext()
            Loop
            rs.Close()
        End With
    End Sub

    Private Sub frmcontabilitaRic_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RiempiGriglia()
    End Sub

    Private Sub conto_KeyDown(sender As Object, e As KeyEventArgs) Handles conto.KeyDown
        ' F2 opens a list of the distinct conto values found in contabilità.
        If e.KeyCode = Keys.F2 Then TabellaDistinct(sender, "contabilità", "conto")
    End Sub

    Private Sub Aggiorna_Click(sender As Object, e As EventArgs) Handles Aggiorna.Click
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' Opens FrmContabilita with no id, for a new entry, then reloads the grid so the new row
    ''' appears.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim f As New FrmContabilita
        f.ShowDialog()
        f.Dispose()
        RiempiGriglia()
    End Sub

    Private Sub Griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Dim f As New FrmContabilita
        ' The hidden id of the clicked row goes into the form's Id box, so the form opens on that
        ' entry. The grid is reloaded afterwards.
        f.Id.Text = CdblX(Griglia.Rows(e.RowIndex).Cells("id").Value)
        f.ShowDialog()
        f.Dispose()
        RiempiGriglia()
    End Sub

    Private Sub Griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        mylibreria.ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim f As New FrmElenco
        f.Text = "Primanota"
        ' The current rows are copied into an FrmElenco window titled "Primanota".
        mylibreria.DuplicaGriglia(Griglia, f.griglia)
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Btn_chiudi_Click(sender As Object, e As EventArgs) Handles Btn_chiudi.Click
        Me.Close()
    End Sub
End Class
