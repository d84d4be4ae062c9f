''' <summary>
''' Elenco di tutte le schede anagrafiche (clienti e fornitori); il tipo filtra, il doppio clic
''' apre la scheda.
''' </summary>
Public Class FrmClientiLista

    ''' <summary>
    ''' The grid is filled once here and then again on every change of Tipo and after each card is
    ''' closed, so all loading goes through RiempiGriglia.
    ''' </summary>
    Private Sub FrmClientiLista_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' Rebuilds the columns from nothing on every call, then restores the saved widths and reloads
    ''' the rows of clienti whose tipo starts with Tipo.Text, ordered by ragione.
    ''' </summary>
    Sub RiempiGriglia()
        With griglia
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("codice", "Cod.")
            .Columns.Add("tipo", "Tipo")
            .Columns.Add("ragione", "Ragione soc.")
            .Columns.Add("indirizzo", "Indirizzo")
            .Columns.Add("cap", "Cap")
            .Columns.Add("citta", "Città")
            .Columns.Add("provincia", "Prov.")
            .Columns.Add("partitaiva", "Partita iva")
            .Columns.Add("codicefiscale", "Codice fiscale")
            .Columns.Add("TELEFONO", "Telefono")
            .Columns.Add("Cellulare", "Cellulare")
            .Columns.Add("indirizzoemail", "Email")
        End With
        ' Widths are read only after all columns exist, so each saved width can find its column.
        LeggilarghezzaColonne(griglia)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = "select * from clienti where tipo like ? order by ragione"
        ' The pattern is the typed text plus "%", so "C" becomes "C%" and matches every tipo
        ' starting with C, while an empty Tipo gives "%"; the size Len + 1 leaves room for that
        ' extra character.
        cmd.Parameters.Append(cmd.CreateParameter("tipo", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Len(Tipo.Text) + 1, Tipo.Text & "%"))
        Dim rs As New ADODB.Recordset
        rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        RiempiGrigliaFromRstSuColonne(rs, griglia)
        rs.Close()
    End Sub

    Private Sub Tipo_TextChanged(sender As Object, e As EventArgs) Handles Tipo.TextChanged
        RiempiGriglia()
    End Sub

    Private Sub griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        BTN_SCHEDAANAGRAFICA_Click(sender, e)
    End Sub

    Private Sub BTN_SCHEDAANAGRAFICA_Click(sender As Object, e As EventArgs) Handles BTN_SCHEDAANAGRAFICA.Click
        If IsNothing(griglia.CurrentRow) Then Exit Sub
        ' A blank or zero code means no record behind the row, so no card is opened.
        If CdblX(griglia.CurrentRow.Cells("codice").Value) = 0 Then Exit Sub
        Dim fr As New FrmAnagrafica
        fr.codice.Text = CdblX(griglia.CurrentRow.Cells("codice").Value)
        fr.ShowDialog()
        fr.Dispose()
        ' Reloads after the modal card closes, so changes made in it show in the list.
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' Every width change is written back at once, so the next opening restores it.
    ''' </summary>
    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(griglia)
    End Sub

    Private Sub FrmClientiLista_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub btnchiudi_Click(sender As Object, e As EventArgs) Handles btnchiudi.Click
        Me.Close()
    End Sub
End Class
