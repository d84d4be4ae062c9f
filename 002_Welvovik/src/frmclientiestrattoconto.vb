''' <summary>
''' Mastrino: movimenti di un conto (e del sottoconto cliente/fornitore, se indicato) nel periodo,
''' con saldo progressivo. Il doppio clic apre la registrazione.
''' </summary>
Public Class frmclientiestrattoconto

    ''' <summary>
    ''' Builds a command on the shared Conn with one input parameter per value, appended in the
    ''' order given. ADO binds them to the ? placeholders by position, so the values must follow the
    ''' order in which the placeholders appear in sql.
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
        ' If a date box does not hold a valid date, the period falls back to 1 January (and, on
        ' the next line, 31 December) of MyAnnoContabile. A typed date still takes priority.
        Dim dal As Date = If(IsDate(dalladata.Text), CDate(dalladata.Text), DateSerial(CInt(Val(MyAnnoContabile)), 1, 1))
        Dim al As Date = If(IsDate(alladata.Text), CDate(alladata.Text), DateSerial(CInt(Val(MyAnnoContabile)), 12, 31))
        With Griglia
            ' Clearing the rows and setting ColumnCount to 0 removes the previous columns, so
            ' every refresh rebuilds the same layout instead of adding duplicate columns.
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("id", "id")
            .Columns.Add("data", "Data")
            .Columns.Add("causale", "Causale")
            .Columns.Add("numdoc", "Num.doc.")
            .Columns.Add("note", "Note")
            .Columns.Add("dare", "Dare")
            .Columns.Add("avere", "Avere")
            .Columns.Add("saldo", "Saldo")
            ' The id column stays hidden; Griglia_CellDoubleClick reads it to open the
            ' registration behind a row.
            .Columns("id").Visible = False
            .Columns("dare").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("avere").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("saldo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Saved widths are applied only after every column has been added, so each one has a
            ' column to apply to.
            mylibreria.LeggilarghezzaColonne(Griglia)
            ' With neither an account nor a sottoconto, the grid is left with headers only rather
            ' than listing every journal line in the period.
            If codice.Text = "" And CdblX(sottoconto.Text) = 0 Then Exit Sub
            Dim sql As String = "select contregistrazioni.id,dataregistrazione,contcausali.descrizione as causale,numerodocumento,contregistrazioni.note,noter,importodare,importoavere from contregistrazionidett"
            sql &= " left join contregistrazioni on contregistrazioni.id=contregistrazionidett.idregistrazione"
            sql &= " left join contcausali on contcausali.id=contregistrazioni.idcausale"
            sql &= " where dataregistrazione>=? and dataregistrazione<=?"
            ' Each filter adds its value right after adding its placeholder, so the list stays in
            ' placeholder order: dates, then codice, then sottoconto.
            Dim valori As New List(Of Object) From {dal, al}
            If codice.Text <> "" Then
                sql &= " and contregistrazionidett.codice=?"
                valori.Add(codice.Text)
            End If
            If CdblX(sottoconto.Text) <> 0 Then
                sql &= " and contregistrazionidett.sottoconto=?"
                valori.Add(CInt(CdblX(sottoconto.Text)))
            End If
            ' Sorting by date and then registration id fixes the order the running balance builds
            ' in, so each row's saldo covers that row and every row above it.
            sql &= " order by dataregistrazione,contregistrazioni.id"
            Dim rs As New ADODB.Recordset
            rs.Open(ComandoParametri(sql, valori.ToArray), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim progressivo As Double = 0
            Dim i As Integer = -1
            Do While Not rs.EOF
                i += 1
                .Rows.Add()
                Dim d As Double = Nulloto0(rs.Fields("importodare").Value)
                Dim a As Double = Nulloto0(rs.Fields("importoavere").Value)
                ' Example: a first line with dare 100 and a second with avere 30 show saldo 100
                ' and then 70. If the first line is credit-only, the balance starts negative.
                progressivo += d - a
                .Item("id", i).Value = rs.Fields("id").Value
                If IsDate(rs.Fields("dataregistrazione").Value) Then .Item("data", i).Value = CDate(rs.Fields("dataregistrazione").Value).ToShortDateString
                .Item("causale", i).Value = NullotoVuoto(rs.Fields("causale").Value)
                .Item("numdoc", i).Value = NullotoVuoto(rs.Fields("numerodocumento").Value)
                ' Trim removes the joining space when either note is empty.
                .Item("note", i).Value = Trim(NullotoVuoto(rs.Fields("note").Value) & " " & NullotoVuoto(rs.Fields("noter").Value))
                ' Zero amounts leave their cell blank, so each row shows only its own side; saldo
                ' is always filled.
                If d <> 0 Then .Item("dare", i).Value = Format(d, SFormato)
                If a <> 0 Then .Item("avere", i).Value = Format(a, SFormato)
                .Item("saldo", i).Value = Format(progressivo, SFormato)
                rs.MoveNext()
            Loop
            rs.Close()
        End With
    End Sub

    Private Sub frmclientiestrattoconto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        descrizione.Enabled = False
        If dalladata.Text = "" Then dalladata.Text = DateSerial(CInt(Val(MyAnnoContabile)), 1, 1).ToShortDateString
        If alladata.Text = "" Then alladata.Text = DateSerial(CInt(Val(MyAnnoContabile)), 12, 31).ToShortDateString
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' Handles changes to both boxes, so the description follows either one. If the account is not
    ''' found but the customer is, the text begins with " - " followed by the name.
    ''' </summary>
    Private Sub codice_TextChanged(sender As Object, e As EventArgs) Handles codice.TextChanged, sottoconto.TextChanged
        Dim rs As New ADODB.Recordset
        Dim descr As String = ""
        rs.Open(ComandoParametri("select descrizione from contpiano where codice=?", codice.Text), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' BOF is false when at least one row came back; the first row's description is used.
        If Not rs.BOF Then descr = NullotoVuoto(rs.Fields("descrizione").Value)
        rs.Close()
        If CdblX(sottoconto.Text) <> 0 Then
            rs.Open(ComandoParametri("select ragione from clienti where codice=?", CdblX(sottoconto.Text)), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rs.BOF Then descr = descr & " - " & NullotoVuoto(rs.Fields("ragione").Value)
            rs.Close()
        End If
        descrizione.Text = descr
    End Sub

    Private Sub codice_KeyDown(sender As Object, e As KeyEventArgs) Handles codice.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaCodiceConto(sender)
    End Sub

    Private Sub sottoconto_KeyDown(sender As Object, e As KeyEventArgs) Handles sottoconto.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender)
    End Sub

    Private Sub Aggiorna_Click(sender As Object, e As EventArgs) Handles Aggiorna.Click
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' A negative row index is the header row, which has no registration behind it.
    ''' </summary>
    Private Sub Griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Dim f As New FrmContRegistrazione
        ' The registration opens modally. After it closes, the grid is reloaded so any edits or
        ' deletions made there appear.
        f.id.Text = CdblX(Griglia.Rows(e.RowIndex).Cells("id").Value)
        f.ShowDialog()
        f.Dispose()
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' Writes the widths back every time a column is resized, so the next RiempiGriglia restores
    ''' them.
    ''' </summary>
    Private Sub Griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        mylibreria.ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim f As New FrmElenco
        ' The copy in FrmElenco is titled with the account, its description and the period shown.
        f.Text = "Mastrino " & codice.Text & " " & descrizione.Text & " dal " & dalladata.Text & " al " & alladata.Text
        mylibreria.DuplicaGriglia(Griglia, f.griglia)
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Btn_chiudi_Click(sender As Object, e As EventArgs) Handles Btn_chiudi.Click
        Me.Close()
    End Sub
End Class
