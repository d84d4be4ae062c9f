' Searches protocol records and shows them in Griglia, one row per record, rebuilding the grid
' whenever a filter changes. RiempiGriglia turns the filter controls into a SQL string, opens an
' ADODB recordset on the shared connection Conn and copies each record into the grid. The text-box
' TextChanged handlers and Button3 call it again. Double-clicking a row opens either the attached
' file or FrmProtocollo for that id. RiempiGrigliaDettaglio shows records in an FrmElenco grid,
' spreading each record over several rows.
Imports ADODB
Public Class frmProtocolloRicerca
    ''' <summary>
    ''' Used both as the FROM table and as the value matched against
    ''' documentiallegati.tabellacollegata, so attachments are tied to a record by this table name
    ''' plus idprimario.
    ''' </summary>
    Dim MyTabella As String = "Protocollo"
    Private Sub frmProtocolloRicerca_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RiempiGriglia()
    End Sub
    Public Sub RiempiGriglia()
        Dim RsF As New RecordsetClass
        Griglia.SuspendLayout()
        Griglia.Visible = False
        Griglia.Rows.Clear()
        ' Dropping all columns first keeps repeated calls from adding duplicate columns.
        Griglia.ColumnCount = 0
        Griglia.Columns.Add("id", "Id")
        Griglia.Columns.Add("data", "Data")
        Griglia.Columns.Add("tipo", "Tipo")
        Griglia.Columns.Add("prog.", "Prog.")
        Griglia.Columns.Add("Mittente/Destinatario", "Mittente/Destinatario")
        Griglia.Columns.Add("Oggetto", "Oggetto")
        Griglia.Columns.Add("file", "File")
        Griglia.Columns("id").Visible = False
        ' Called only after every column exists; the ColumnWidthChanged handler writes widths back
        ' with ScriviLarghezzaColonne.
        LeggilarghezzaColonne(Griglia)
        Griglia.Columns("data").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Griglia.Columns("prog.").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
 
        Dim Ls As String = ""
        Ls = "select "
        Ls = Ls & " protocollo.*,"
        ' The correlated subquery returns the attachment with the lowest documentiallegati.id, so
        ' a record with several files shows only the first. A record with none yields NULL, which
        ' NullotoVuoto turns into an empty cell.
        Ls = Ls & " (select documentofile  from documentiallegati where documentiallegati.idprimario=protocollo.id and documentiallegati.tabellacollegata='" & MyTabella & "' order by documentiallegati.id limit 1) as documentofile ,"
        Ls = Ls & " clienti.ragione as nominativo from  " & MyTabella
        Ls = Ls & " left join clienti on clienti.id=protocollo.idanagrafica "
        ' Starting with "where true" lets every later filter be appended the same way, as " and
        ' ...".
        Ls = Ls & " where true "
        ' The note filter matches the text anywhere inside protocollo.note, with % on both sides.
        If Filtro.Text <> "" Then Ls = Ls & " and protocollo.note like '%" & Rp(Filtro.Text) & "%'"
        ' A value of 0, including text that CdblX turns into 0, adds no progressive filter.
        If CdblX(Filtronprot.Text) <> 0 Then Ls = Ls & " and progressivo = " & CdblX(Filtronprot.Text)
        ' Unchecking Entrata keeps only rows with entrata=0, and unchecking uscita keeps only rows
        ' where entrata is true. With both unchecked the two conditions together match no row.
        If Entrata.Checked = False Then
            Ls = Ls & " and   entrata=0"
        End If
        If uscita.Checked = False Then
            Ls = Ls & " and   entrata"
        End If
        If CdblX(idanagrafica.Text) <> 0 Then Ls = Ls & " and idanagrafica = " & CdblX(idanagrafica.Text)

        ' Always appended as a prefix match; empty text gives like '%'.
        Ls = Ls & " and oggetto like '" & Rp(Oggetto.Text) & "%'"

       
        ' The text goes through pdata and IsDate first, so an empty or invalid box adds no bound.
        If IsDate(pdata(Dalladata.Text)) Then Ls = Ls & " and data >=" & str_to_date(pdata(Dalladata.Text))
        If IsDate(pdata(Alladata.Text)) Then Ls = Ls & " and data <=" & str_to_date(pdata(Alladata.Text))

        Ls = Ls & " order by data desc,progressivo desc"
        ' This check uses the raw box text rather than pdata. Unless both boxes hold dates, only
        ' the 100 newest rows are returned, because of the descending order above.
        If Not IsDate(Dalladata.Text) Or Not IsDate(Alladata.Text) Then
            Ls = Ls & " limit 100"
        End If
        RsF.Open(Ls, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' Rg starts at -1 and is raised before Rows.Add, so it always equals the index of the row
        ' just added: 0 for the first record.
        Dim Rg As Integer = -1
        Do While Not RsF.EOF
            Rg = Rg + 1
            Griglia.Rows.Add()
            Griglia.Item("id", Rg).Value = RsF.Fields("id").Value
            Griglia.Item("data", Rg).Value = FormatoData(RsF.Fields("data").Value)
            ' A true entrata value shows "Entrata"; any false value shows "Uscita".
            Griglia.Item("tipo", Rg).Value = IIf(RsF.Fields("entrata").Value, "Entrata", "Uscita")
            If RsF.Fields("Uscita").Value Then
                Griglia.Rows(Rg).Cells("tipo").Style.BackColor = Color.Yellow
            End If
            Griglia.Item("prog.", Rg).Value = RsF.Fields("Progressivo").Value
            Griglia.Item("Mittente/Destinatario", Rg).Value = RsF.Fields("nominativo").Value
            Griglia.Item("Oggetto", Rg).Value = NullotoVuoto(RsF.Fields("oggetto").Value)
            Griglia.Item("file", Rg).Value = NullotoVuoto(RsF.Fields("documentofile").Value)
            RsF.MoveNext()
        Loop
        RsF.Close()
        ' The grid stays hidden with layout suspended until every row is in, which avoids
        ' redrawing once per record.
        Griglia.ResumeLayout()
        Griglia.Visible = True
    End Sub
    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the rows currently shown into a modal FrmElenco.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim NF As New FrmElenco
        DuplicaGriglia(Griglia, NF.griglia)
        NF.ShowDialog()
        NF.Dispose()
    End Sub

    Private Sub Griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs)
        ScriviLarghezzaColonne(Griglia)
    End Sub
    Private Sub RiempiGrigliaDettaglio()
        Dim RsF As New RecordsetClass
        Dim DirProtocollo As String = Parametri.Fields("percorsoprotocollo").Value

        Dim NF As New FrmElenco
        With NF
            Dim Gr As DoubleBufferedDataGridView = .griglia
            Gr.SuspendLayout()
            .Text = "Protocollo  - " & Microsoft.VisualBasic.Left(Now, 14)
            Gr.Visible = False
            Gr.Rows.Clear()
            ' Rows are allocated in advance, grown inside the loop when needed, and cut back after
            ' the read.
            Gr.RowCount = 50000
            Gr.ColumnCount = 4
            Gr.Columns(0).HeaderText = ""
            Gr.Columns(1).HeaderText = "Prog."
            Gr.Columns(2).HeaderText = "Data"
            Gr.Columns(3).HeaderText = "Mittente/Destinatario"
            Gr.Columns(0).Visible = False
            Gr.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Gr.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Gr.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            Dim Ls As String = ""
            ' The left join supplies the object description as dd, and it stays NULL when
            ' idoggetto has no match.
            Ls = "select protocollo.*,protocollooggetti.oggetto as dd from  " & MyTabella & " left join protocollooggetti on protocollooggetti.id=protocollo.idoggetto  where true "

            Ls = Ls & " and soggetto like '" & Rp(Filtro.Text) & "%'"
            If CdblX(Filtronprot.Text) <> 0 Then Ls = Ls & " and progressivo = " & CdblX(Filtronprot.Text)
            ' Dates are converted with DataItToUs and wrapped in # delimiters, unlike the
            ' str_to_date form used in RiempiGriglia.
            If IsDate(pdata(Dalladata.Text)) Then Ls = Ls & " and data >=#" & DataItToUs(pdata(Dalladata.Text)) & "#"
            If IsDate(pdata(Alladata.Text)) Then Ls = Ls & " and data <=#" & DataItToUs(pdata(Alladata.Text)) & "#"
            Ls = Ls & " order by data, progressivo "

            RsF.Open(Ls, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Dim Rg As Integer = -1
            Do While Not RsF.EOF
                Rg = Rg + 1
                ' Makes sure rows Rg through Rg+4 exist before the five writes below.
                If Rg + 4 >= Gr.RowCount Then Gr.RowCount = Rg + 5
                Gr(0, Rg).Value = RsF.Fields("id").Value
                Gr(1, Rg).Value = RsF.Fields("Progressivo").Value
                Gr(2, Rg).Value = FormatoData(RsF.Fields("data").Value)
                Gr(3, Rg).Value = RsF.Fields("soggetto").Value
                Gr(3, Rg + 1).Value = RsF.Fields("indirizzo").Value
                Gr(3, Rg + 2).Value = RsF.Fields("cap").Value & " " & RsF.Fields("citta").Value
                Gr(3, Rg + 3).Value = "Note: " & RsF.Fields("note").Value
                Gr(3, Rg + 4).Value = "Oggetto: " & RsF.Fields("dd").Value
                ' Adding 5 here and 1 at the top of the loop gives each record six rows. For
                ' example, the first record fills rows 0–4, row 5 stays blank, and the next record
                ' starts at row 6.
                Rg = Rg + 5
                RsF.MoveNext()
            Loop
            ' After the last record, Rg points at its blank separator row, so that row is kept.
            ' With no records, Rg is -1 and the grid gets 0 rows.
            Gr.RowCount = Rg + 1
            Gr.ResumeLayout()
            Gr.Visible = True
        End With
        NF.ShowDialog()
        NF.Dispose()
    End Sub

    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Dalladata.Text = Today.ToShortDateString
        Alladata.Text = Today.ToShortDateString
    End Sub

    Private Sub Griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellContentClick

    End Sub

    Private Sub Griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        ' A double-click on the column header reports RowIndex -1.
        If e.RowIndex < 0 Then Exit Sub
        ' Rows whose id converts to 0 do nothing.
        If CdblX(Griglia.Rows(e.RowIndex).Cells("id").Value) <> 0 Then

            ' In the file column, the file is looked up in the docum folder under the application
            ' directory and opened with its default program. If the file is missing, nothing
            ' happens.
            If Griglia.Columns(e.ColumnIndex).Name.ToUpper = "FILE" Then
                If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\docum\" & Griglia.Rows(e.RowIndex).Cells("file").Value) Then
                    Process.Start(My.Application.Info.DirectoryPath & "\docum\" & Griglia.Rows(e.RowIndex).Cells("file").Value)
                End If
            Else
                ' Any other column opens the record in FrmProtocollo, passing the id through its
                ' Id text box.
                Dim NF As New FrmProtocollo
                NF.Id.Text = Griglia.Rows(e.RowIndex).Cells("id").Value
                NF.ShowDialog()
                NF.Dispose()
            End If
        End If
    End Sub

    Private Sub Griglia_ColumnWidthChanged1(sender As Object, e As DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub Chkfile_CheckedChanged(sender As Object, e As EventArgs)
        RiempiGriglia()
    End Sub

    Private Sub ChkTutti_CheckedChanged(sender As Object, e As EventArgs)
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' F2 opens a list of protocollooggetti entries whose oggetto contains the typed text. Numeric
    ''' text is cleared first, so the list then shows every entry.
    ''' </summary>
    Private Sub IdOggetto_KeyDown(sender As Object, e As KeyEventArgs) Handles Oggetto.KeyDown
        Dim Rs As New RecordsetClass
        Dim Ls As String
        Dim Rg As Short
        If e.KeyCode = Keys.F2 Then
            ' The focused control is saved in ActControl before the list form opens, and its text
            ' becomes the search filter.
            ActControl = Me.ActiveControl
            Dim NF As New FrmListaGen
            NF.Text = "Elenco voci"
            With NF.Lista
                .Rows.Clear()
                ' Rows are allocated in advance, grown when more are read, and cut back after
                ' the read.
                .RowCount = 10000
                .ColumnCount = 2
                .Columns(0).HeaderText = "Id"
                .Columns(1).HeaderText = "Oggetto"
                .Columns(0).Width = 70
                .Columns(1).Width = 1500
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                If IsNumeric(ActControl.Text) Then ActControl.Text = ""
                Ls = "select * from protocollooggetti where true "
                Ls = Ls & " and oggetto  like '%" & Rp(ActControl.Text) & "%'"
                Ls = Ls & " order by oggetto"
                Rs.Open(Ls, Conn, 3)
                ' Rg counts rows read. It stays 0 when the recordset is empty, so the check after
                ' the loop closes the list without showing it.
                If Not Rs.BOF Then Rg = 0
                Do While Not Rs.EOF
                    If Rg >= .RowCount Then .RowCount = Rg + 1
                    .Item(0, Rg).Value = Rs.Fields("id").Value
                    .Item(1, Rg).Value = NullotoVuoto(Rs.Fields("oggetto").Value)
                    Rs.MoveNext()
                    Rg = Rg + 1
                Loop
                Rs.Close()
                If Rg = 0 Then NF.Dispose() : Exit Sub
                ' One row beyond the last record is kept.
                .RowCount = Rg + 1
                NF.ShowDialog()
                NF.Dispose()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Every keystroke in Oggetto re-runs the whole query.
    ''' </summary>
    Private Sub Oggetto_TextChanged(sender As Object, e As EventArgs) Handles Oggetto.TextChanged
        RiempiGriglia()
    End Sub

    Private Sub idanagrafica_KeyDown(sender As Object, e As KeyEventArgs) Handles idanagrafica.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaAnagrafica(sender, "c")
        End If
    End Sub

    Private Sub idanagrafica_TextChanged(sender As Object, e As EventArgs) Handles idanagrafica.TextChanged
        IdClienteModifica(sender, idanagrafica_desc)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Opens an empty FrmProtocollo. The grid is not refreshed after it closes; Button3 reloads
        ' it.
        Dim NF As New FrmProtocollo
        NF.ShowDialog()
        NF.Dispose()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' Like Oggetto, each change of the note filter reloads the grid at once.
    ''' </summary>
    Private Sub Filtro_TextChanged(sender As Object, e As EventArgs) Handles Filtro.TextChanged
        RiempiGriglia()
    End Sub
End Class
