''' <summary>
''' Piano dei conti (contpiano): elenco modificabile in griglia, aperto da frmcontricerca, da
''' frmcontcausali e da FrmContRegistrazione. Ogni cella modificata è scritta subito.
''' </summary>
Public Class frmContPiano

    ''' <summary>
    ''' Caricamento is True while code writes into the grid, so CellValueChanged does not send those
    ''' values back to contpiano. It is also set while a new id is placed in the hidden cell.
    ''' </summary>
    Private Caricamento As Boolean

    ''' <summary>
    ''' Each value becomes one positional input parameter, in the same order as the ? marks in sql.
    ''' The parameter is created with adEmpty and size 0 rather than a fixed type. The command runs
    ''' on the shared Conn.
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

    Public Sub RiempiGriglia()
        Caricamento = True
        With Griglia
            ' New-row entry is off while filling, so the grid holds only the rows added here and i
            ' matches each record. It is switched back on at the end, so the user can type a new
            ' account in the last row.
            .AllowUserToAddRows = False
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("id", "id")
            .Columns.Add("codice", "Codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("sezionebilancio", "Sezione (P/E)")
            .Columns.Add("sottoconto", "Sottoconto")
            .Columns.Add("dareavere", "Dare/Avere")
            .Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "contoimponibile", .HeaderText = "Imponibile"})
            .Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "contoiva", .HeaderText = "Iva"})
            .Columns.Add("saldodare", "Saldo dare")
            .Columns.Add("saldoavere", "Saldo avere")
            .Columns("id").Visible = False
            ' The balances are display-only. They are formatted text and are never written back
            ' from the grid.
            .Columns("saldodare").ReadOnly = True
            .Columns("saldoavere").ReadOnly = True
            mylibreria.LeggilarghezzaColonne(Griglia)
            Dim rs As New ADODB.Recordset
            ' The filter matches codes that start with the text, or descriptions that contain it.
            ' For example, "12" finds code 1205 and any description containing "12". Because the
            ' text is passed as a parameter value, a % or _ the user types still acts as a LIKE
            ' wildcard.
            rs.Open(ComandoParametri("select * from contpiano where codice like ? or descrizione like ? order by codice", filtro.Text & "%", "%" & filtro.Text & "%"), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim i As Integer = -1
            Do While Not rs.EOF
                i += 1
                .Rows.Add()
                .Item("id", i).Value = rs.Fields("id").Value
                .Item("codice", i).Value = NullotoVuoto(rs.Fields("codice").Value)
                .Item("descrizione", i).Value = NullotoVuoto(rs.Fields("descrizione").Value)
                .Item("sezionebilancio", i).Value = NullotoVuoto(rs.Fields("sezionebilancio").Value)
                .Item("sottoconto", i).Value = NullotoVuoto(rs.Fields("sottoconto").Value)
                .Item("dareavere", i).Value = NullotoVuoto(rs.Fields("dareavere").Value)
                ' Any nonzero stored flag shows as a ticked box.
                .Item("contoimponibile", i).Value = CdblX(rs.Fields("contoimponibile").Value) <> 0
                .Item("contoiva", i).Value = CdblX(rs.Fields("contoiva").Value) <> 0
                .Item("saldodare", i).Value = Format(Nulloto0(rs.Fields("saldodare").Value), SFormato)
                .Item("saldoavere", i).Value = Format(Nulloto0(rs.Fields("saldoavere").Value), SFormato)
                rs.MoveNext()
            Loop
            rs.Close()
            .AllowUserToAddRows = True
        End With
        Caricamento = False
    End Sub

    Private Sub frmContPiano_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' Every keystroke in filtro reloads the whole list from the database.
    ''' </summary>
    Private Sub filtro_TextChanged(sender As Object, e As EventArgs) Handles filtro.TextChanged
        RiempiGriglia()
    End Sub

    ''' <summary>La cella modificata va nella colonna omonima di contpiano; una riga nuova prende un id.</summary>
    Private Sub Griglia_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellValueChanged
        ' Edits made by code during a fill, and events from the header row, are ignored.
        If Caricamento Or e.RowIndex < 0 Then Exit Sub
        Dim riga As DataGridViewRow = Griglia.Rows(e.RowIndex)
        Dim idt As Long = CdblX(riga.Cells("id").Value)
        ' A row with no id is one the user is typing. The first edited cell creates an empty
        ' contpiano record through RecordVuotoMysql, and later edits on that row reuse the id
        ' stored in the hidden cell. The id is written under Caricamento so that placing it does
        ' not itself trigger an update.
        If idt = 0 Then
            idt = RecordVuotoMysql("contpiano", Conn, "id", 0)
            Caricamento = True
            riga.Cells("id").Value = idt
            Caricamento = False
        End If
        ' Mono raises the event for the new row before the typed value reaches the cell.
        Dim valore As Object = If(riga.IsNewRow, riga.Cells(e.ColumnIndex).EditedFormattedValue, riga.Cells(e.ColumnIndex).Value)
        ' Checkbox values are stored as booleans. Everything else is stored as upper-case text,
        ' with null stored as "". For example, typing "cassa" saves "CASSA", but the grid keeps
        ' showing "cassa" until the next fill.
        If TypeOf valore Is Boolean Then
            valore = CBool(valore)
        Else
            valore = If(valore, "").ToString.ToUpper
        End If
        ' The grid column name is used as the field name, so each editable column must be named
        ' exactly like a contpiano field. The parameters are value then id, matching the order of
        ' the ? marks.
        ComandoParametri("update contpiano set " & Griglia.Columns(e.ColumnIndex).Name & "=? where id=?", valore, idt).Execute()
    End Sub

    Private Sub Griglia_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles Griglia.CurrentCellDirtyStateChanged
        ' A ticked box would otherwise stay in edit mode until the cell loses focus. Committing at
        ' once raises CellValueChanged, so the tick is saved immediately.
        If TypeOf Griglia.CurrentCell Is DataGridViewCheckBoxCell Then Griglia.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub Griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        mylibreria.ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' FrmElenco receives a copy of the current grid, is shown modally and is disposed once
        ' closed.
        Dim f As New FrmElenco
        f.Text = "Piano dei conti"
        mylibreria.DuplicaGriglia(Griglia, f.griglia)
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Btn_chiudi_Click(sender As Object, e As EventArgs) Handles Btn_chiudi.Click
        Me.Close()
    End Sub
End Class
