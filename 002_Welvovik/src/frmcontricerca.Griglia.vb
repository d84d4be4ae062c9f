''' <summary>
''' Giornale (Contabilità PD): la griglia delle righe registrate con i filtri del form, e i
''' comandi che la usano (nuova registrazione, apertura, brogliaccio, chiusura del form).
''' </summary>
Partial Public Class frmcontricerca

    ''' <summary>
    ''' Builds an ADODB command on the shared connection Conn and appends one unnamed input
    ''' parameter per value. The parameters bind to the ? placeholders by position only, so callers
    ''' must add values in the same order as the placeholders appear in the SQL text.
    ''' </summary>
    Private Function ComandoValori(sql As String, valori As List(Of Object)) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = sql
        For Each v As Object In valori
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adEmpty, ADODB.ParameterDirectionEnum.adParamInput, 0, v))
        Next
        Return cmd
    End Function

    ''' <summary>
    ''' Colonne: 0 id della registrazione, 1 Data, 2 Num.doc., 3 Causale, 4 Note, 5 Conto, 6 Dare,
    ''' 7 Avere, 8 Saldo progressivo, 9 Sottoconto, 10 Cliente/fornitore (l'email dell'estratto
    ''' conto copia le colonne 1-7 tranne la 5).
    ''' </summary>
    Public Sub RiempiGriglia()
        ' The clause starts with "where true" so each active filter can simply append " and ...".
        ' With no filter set, every detail line matches.
        Dim where As String = " where true"
        Dim valori As New List(Of Object)
        ' The same date field is used for both range bounds and for the opening balance query
        ' further down.
        Dim campodata As String = If(chk_filtraperdatadoc.Checked, "datadocumento", "dataregistrazione")
        If IsDate(dalladata.Text) Then
            where &= " and " & campodata & ">=?"
            valori.Add(CDate(dalladata.Text))
        End If
        If IsDate(alladata.Text) Then
            where &= " and " & campodata & "<=?"
            valori.Add(CDate(alladata.Text))
        End If
        ' A box that CdblX reads as zero adds no condition. The same rule holds for causale,
        ' sottoconto, centro and both amount bounds.
        If CdblX(id.Text) <> 0 Then
            where &= " and contregistrazioni.id=?"
            valori.Add(CLng(CdblX(id.Text)))
        End If
        ' This is a prefix match: "12" also finds "123" and "12/A".
        If Numdoc.Text <> "" Then
            where &= " and numerodocumento like ?"
            valori.Add(Numdoc.Text & "%")
        End If
        If IsDate(Datadoc.Text) Then
            where &= " and datadocumento=?"
            valori.Add(CDate(Datadoc.Text))
        End If
        If CdblX(idcausale.Text) <> 0 Then
            where &= " and idcausale=?"
            valori.Add(CInt(CdblX(idcausale.Text)))
        End If
        ' Each code in the exclusion box adds its own "idcausale<>?" condition. For example, "3,
        ' 7" splits into "3" and "7", because the empty piece between the comma and the space is
        ' dropped, and that gives two conditions.
        For Each esclusa As String In Escludicausali.Text.Split({",", ";", " "}, StringSplitOptions.RemoveEmptyEntries)
            where &= " and idcausale<>?"
            valori.Add(CInt(CdblX(esclusa)))
        Next
        If codice.Text <> "" Then
            where &= " and contregistrazionidett.codice=?"
            valori.Add(codice.Text)
        End If
        If CdblX(sottoconto.Text) <> 0 Then
            where &= " and contregistrazionidett.sottoconto=?"
            valori.Add(CInt(CdblX(sottoconto.Text)))
        End If
        If tiposottoconto.Text <> "" Then
            where &= " and tiposottoconto=?"
            valori.Add(tiposottoconto.Text)
        End If
        If sezionalefatturazione.Text <> "" Then
            where &= " and registro=?"
            valori.Add(sezionalefatturazione.Text)
        End If
        ' One filter uses two placeholders, so the pattern is added twice and in the same order.
        If partedinota.Text <> "" Then
            where &= " and (contregistrazioni.note like ? or noter like ?)"
            valori.Add("%" & partedinota.Text & "%")
            valori.Add("%" & partedinota.Text & "%")
        End If
        ' The line amount is taken as dare plus avere, whichever side it sits on. For example,
        ' dare 0 and avere 150 gives 150, which falls inside a range of 100 to 200. A bound of
        ' exactly zero cannot be set, because zero turns that bound off.
        If CdblX(dallimporto.Text) <> 0 Then
            where &= " and importodare+importoavere>=?"
            valori.Add(CDec(CdblX(dallimporto.Text)))
        End If
        If CdblX(allimporto.Text) <> 0 Then
            where &= " and importodare+importoavere<=?"
            valori.Add(CDec(CdblX(allimporto.Text)))
        End If
        ' The filter applies only when exactly one of the two boxes is checked. With both or
        ' neither checked, lines from either side are shown.
        If MovimentiDare.Checked And Not MovimentiAvere.Checked Then where &= " and importodare<>0"
        If MovimentiAvere.Checked And Not MovimentiDare.Checked Then where &= " and importoavere<>0"
        ' These are the rows the loop below paints yellow.
        If EscludiFattureChiuse.Checked Then where &= " and giallo=0"
        If CdblX(IdCentro.Text) <> 0 Then
            where &= " and idcentro=?"
            valori.Add(CInt(CdblX(IdCentro.Text)))
        End If

        ' In totals mode the query returns one row per registration, grouped by
        ' contregistrazioni.id, with summed amounts, a blank account and sottoconto 0.
        Dim sql As String = "select contregistrazioni.id,dataregistrazione,numerodocumento,contcausali.descrizione as causale,contregistrazioni.note,noter,giallo,"
        If chk_totaliregistrazione.Checked Then
            sql &= "'' as codice,0 as sottoconto,'' as ragione,sum(importodare) as importodare,sum(importoavere) as importoavere"
        Else
            sql &= "contregistrazionidett.codice,contregistrazionidett.sottoconto,clienti.ragione,importodare,importoavere"
        End If
        sql &= " from contregistrazionidett inner join contregistrazioni on contregistrazioni.id=contregistrazionidett.idregistrazione"
        sql &= " left join contcausali on contcausali.id=contregistrazioni.idcausale"
        ' A detail line with sottoconto 0 matches no customer, so its ragione comes back null and
        ' is shown empty.
        sql &= " left join clienti on clienti.codice=contregistrazionidett.sottoconto and contregistrazionidett.sottoconto<>0"
        sql &= where
        If chk_totaliregistrazione.Checked Then sql &= " group by contregistrazioni.id"
        ' The running balance is built in this row order, so changing the sort changes every Saldo
        ' value.
        sql &= " order by dataregistrazione,contregistrazioni.id"
        If Not chk_totaliregistrazione.Checked Then sql &= ",contregistrazionidett.id"

        With griglia
            ' The rows and all columns are removed and rebuilt on each call, so the method can run
            ' again after any dialog closes.
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("id", "Id")
            .Columns.Add("data", "Data")
            .Columns.Add("numdoc", "Num.doc.")
            .Columns.Add("causale", "Causale")
            .Columns.Add("note", "Note")
            .Columns.Add("codice", "Conto")
            .Columns.Add("dare", "Dare")
            .Columns.Add("avere", "Avere")
            .Columns.Add("saldo", "Saldo")
            .Columns.Add("sottoconto", "Sottoconto")
            .Columns.Add("ragione", "Cliente/Fornitore")
            .Columns("dare").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("avere").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("saldo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .ReadOnly = True
            mylibreria.LeggilarghezzaColonne(griglia)

            Dim progressivo As Double = 0
            ' Con saldo iniziale: il saldo progressivo parte dai movimenti prima del periodo.
            If ConSaldoIniziale.Checked And IsDate(dalladata.Text) And (codice.Text <> "" Or CdblX(sottoconto.Text) <> 0) Then
                ' The opening balance sums dare minus avere before the start date, filtered only
                ' by account and sottoconto. It ignores the causale, giallo and amount filters
                ' used for the listed rows.
                Dim wi As String = " where " & campodata & "<?"
                Dim vi As New List(Of Object) From {CDate(dalladata.Text)}
                If codice.Text <> "" Then
                    wi &= " and contregistrazionidett.codice=?"
                    vi.Add(codice.Text)
                End If
                If CdblX(sottoconto.Text) <> 0 Then
                    wi &= " and contregistrazionidett.sottoconto=?"
                    vi.Add(CInt(CdblX(sottoconto.Text)))
                End If
                Dim rsi As New ADODB.Recordset
                ' For example, earlier dare of 1000 and avere of 400 give a starting progressivo
                ' of 600.
                rsi.Open(ComandoValori("select sum(importodare-importoavere) as s from contregistrazionidett inner join contregistrazioni on contregistrazioni.id=contregistrazionidett.idregistrazione" & wi, vi), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' Without earlier movements the sum is null, and the balance starts at 0.
                progressivo = Nulloto0(rsi.Fields("s").Value)
                rsi.Close()
                ' The grid was just cleared, so this row is index 0. It has no id, so
                ' double-clicking it opens nothing.
                .Rows.Add()
                .Item("causale", 0).Value = "Saldo iniziale"
                .Item("saldo", 0).Value = Format(progressivo, SFormato)
            End If

            Dim rs As New ADODB.Recordset
            rs.Open(ComandoValori(sql, valori), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not rs.EOF
                Dim i As Integer = .Rows.Add()
                Dim d As Double = Nulloto0(rs.Fields("importodare").Value)
                Dim a As Double = Nulloto0(rs.Fields("importoavere").Value)
                ' For example, starting at 600, a dare of 200 gives 800, and a later avere of 300
                ' gives 500.
                progressivo += d - a
                .Item("id", i).Value = rs.Fields("id").Value
                If IsDate(rs.Fields("dataregistrazione").Value) Then .Item("data", i).Value = CDate(rs.Fields("dataregistrazione").Value).ToShortDateString
                .Item("numdoc", i).Value = NullotoVuoto(rs.Fields("numerodocumento").Value)
                .Item("causale", i).Value = NullotoVuoto(rs.Fields("causale").Value)
                ' Trim drops the joining space when either note is empty.
                .Item("note", i).Value = Trim(NullotoVuoto(rs.Fields("note").Value) & " " & NullotoVuoto(rs.Fields("noter").Value))
                .Item("codice", i).Value = NullotoVuoto(rs.Fields("codice").Value)
                ' Zero amounts stay blank, so each row shows only its own side.
                If d <> 0 Then .Item("dare", i).Value = Format(d, SFormato)
                If a <> 0 Then .Item("avere", i).Value = Format(a, SFormato)
                .Item("saldo", i).Value = Format(progressivo, SFormato)
                If Nulloto0(rs.Fields("sottoconto").Value) <> 0 Then .Item("sottoconto", i).Value = rs.Fields("sottoconto").Value
                .Item("ragione", i).Value = NullotoVuoto(rs.Fields("ragione").Value)
                If CdblX(rs.Fields("giallo").Value) <> 0 Then .Rows(i).DefaultCellStyle.BackColor = Color.Yellow
                rs.MoveNext()
            Loop
            rs.Close()
        End With
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub Label7_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub frmcontricerca_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When the boxes are empty, the range defaults to 1 January through 31 December of the
        ' accounting year before the first fill.
        If dalladata.Text = "" Then dalladata.Text = DateSerial(CInt(Val(MyAnnoContabile)), 1, 1).ToShortDateString
        If alladata.Text = "" Then alladata.Text = DateSerial(CInt(Val(MyAnnoContabile)), 12, 31).ToShortDateString
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' The grid is refilled after the dialog closes so that the new registration appears under the
    ''' current filters.
    ''' </summary>
    Private Sub NuovaRegistrazione_Click(sender As Object, e As EventArgs) Handles Button1.Click, ScaricoToolStripMenuItem.Click
        Dim f As New FrmContRegistrazione
        f.ShowDialog()
        f.Dispose()
        RiempiGriglia()
    End Sub

    Private Sub griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        ' A header click gives row index -1. Rows without an id, such as the opening balance row,
        ' are ignored.
        If e.RowIndex < 0 Then Exit Sub
        If CdblX(griglia.Rows(e.RowIndex).Cells("id").Value) = 0 Then Exit Sub
        Dim f As New FrmContRegistrazione
        f.id.Text = CdblX(griglia.Rows(e.RowIndex).Cells("id").Value)
        f.ShowDialog()
        f.Dispose()
        RiempiGriglia()
    End Sub

    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ' Every width change is saved as it happens.
        mylibreria.ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub BtnChiudi_Click(sender As Object, e As EventArgs) Handles BtnChiudi.Click, FineToolStripMenuItem.Click, NuovoToolStripMenuItem3.Click
        Me.Close()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' This reuses the VAT count handler, so the button and the menu item give the same result.
        ConteggioIvaToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>Brogliaccio: la griglia così come filtrata, in anteprima di stampa.</summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click, AnteprimaDiStamToolStripMenuItem.Click
        Dim f As New FrmElenco
        f.Text = "Brogliaccio dal " & dalladata.Text & " al " & alladata.Text
        ' The copy is taken from the grid as it is currently filtered, not from a fresh query.
        mylibreria.DuplicaGriglia(griglia, f.griglia)
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub codice_TextChanged(sender As Object, e As EventArgs) Handles codice.TextChanged
        Dim rs As New ADODB.Recordset
        ' The description is cleared first, so a code that matches nothing leaves it blank. The
        ' lookup runs on every keystroke.
        descrizione.Text = ""
        rs.Open(ComandoValori("select descrizione from contpiano where codice=?", New List(Of Object) From {codice.Text}), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' BOF is true only when the query returned no row.
        If Not rs.BOF Then descrizione.Text = NullotoVuoto(rs.Fields("descrizione").Value)
        rs.Close()
    End Sub

    Private Sub codice_KeyDown(sender As Object, e As KeyEventArgs) Handles codice.KeyDown
        ' F2 opens the account lookup for this box.
        If e.KeyCode = Keys.F2 Then TabellaCodiceConto(sender)
    End Sub

    Private Sub sottoconto_TextChanged(sender As Object, e As EventArgs) Handles sottoconto.TextChanged
        Dim rs As New ADODB.Recordset
        descrizionec.Text = ""
        ' The text goes through CdblX before the query, so the lookup uses the same numeric
        ' reading as the grid filter.
        rs.Open(ComandoValori("select ragione from clienti where codice=?", New List(Of Object) From {CdblX(sottoconto.Text)}), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then descrizionec.Text = NullotoVuoto(rs.Fields("ragione").Value)
        rs.Close()
    End Sub

    Private Sub sottoconto_KeyDown(sender As Object, e As KeyEventArgs) Handles sottoconto.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender)
    End Sub

    Private Sub idcausale_TextChanged(sender As Object, e As EventArgs) Handles idcausale.TextChanged
        Dim rs As New ADODB.Recordset
        causale.Text = ""
        rs.Open(ComandoValori("select descrizione from contcausali where id=?", New List(Of Object) From {CdblX(idcausale.Text)}), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then causale.Text = NullotoVuoto(rs.Fields("descrizione").Value)
        rs.Close()
    End Sub

    Private Sub idcausale_KeyDown(sender As Object, e As KeyEventArgs) Handles idcausale.KeyDown
        ' The current text is passed along to the causale lookup.
        If e.KeyCode = Keys.F2 Then TabellaIdDescrizione(sender, "contcausali", sender.Text)
    End Sub

    Private Sub OpzionePaginaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpzionePaginaToolStripMenuItem.Click, OpzioniPaginaToolStripMenuItem.Click
        mylibreria.ResetColonne(griglia)
    End Sub

    Private Sub CambioPasswordToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambioPasswordToolStripMenuItem.Click
        Dim f As New FrmCambioPassword
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>Parametri: come Tabelle > Parametri del menu, dopo la password dell'amministratore.</summary>
    Private Sub ParametriFatturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ParametriFatturaToolStripMenuItem.Click
        ' The method exits unless TipoUtente is 1 or character 22 of glchiaveutente is not "0".
        ' Even then, the parameters open only if LoginSucceeded is set after the login dialog.
        If TipoUtente <> 1 And Mid(glchiaveutente, 22, 1) = "0" Then Exit Sub
        With New frmlogin1
            .ShowDialog()
            .Dispose()
        End With
        If LoginSucceeded Then
            With New FrmParametri
                .ShowDialog()
                .Dispose()
            End With
        End If
    End Sub
End Class
