''' <summary>
''' Windows form that searches the storico movement table and either lists the matching rows, totals
''' them per article, or copies them into vendite. Each search handler builds its SQL from the same
''' filters: date range, description prefix, movement code, document number, return DDT number and
''' client code. It appends one `?` and one value to a list for each filter, so their order must
''' match. ApriRecordset binds that list positionally and opens a static cursor, which the handlers
''' rely on for RecordCount and MoveFirst. The form also relies on the shared Conn connection and
''' the shared helpers pdata, giust, NullotoVuoto and Nulloto0.
''' </summary>
Public Class frmMagazzinoStorico
    ''' <summary>
    ''' When True, Button5_Click fills its grid but returns before showing the list form.
    ''' </summary>
    Dim Etichetta As Boolean

    ''' <summary>
    ''' Opens rs on Conn with the given SQL, binding each value of valori to the next `?` in list
    ''' order. Callers must add values in the same sequence as the placeholders appear in the text.
    ''' </summary>
    Private Sub ApriRecordset(ByVal rs As ADODB.Recordset, ByVal sql As String, ByVal valori As List(Of Object))
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = sql
        For Each valore As Object In valori
            ' Every value is sent as a wide string, whatever its type, so numeric comparisons
            ' depend on the database converting the text (see `val(?)` for codcliente). A Nothing
            ' value becomes an empty string.
            Dim testo As String = Convert.ToString(valore)
            ' The declared size is kept at least 1, so an empty text still gets a positive
            ' parameter size.
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(testo)), testo))
        Next
        ' A static cursor is required because callers use MoveLast, RecordCount, MoveFirst and BOF
        ' on the result. The optimistic lock lets rs1-style recordsets accept AddNew.
        rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies every storico row matching the filters into vendite as a sale line for cash register
    ''' Cassan. Each row's article is resolved through articoli by supplier code, and its ColTg is
    ''' recomputed from the article's size columns.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim I As Integer
        Dim strsql As String
        Dim parametri As New List(Of Object)
        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim rs2 As New ADODB.Recordset
        Dim rsrighe As New ADODB.Recordset

        strsql = "SELECT Storico.costo as CostosT,storico.prezzo as PrezzoSt,storico.id as idSt,storico.*,clienti.ragione as RagioneCli from "
        strsql = strsql & "((storico " & _
                                " left join fornitori on storico.codfornitore=fornitori.codice) " & _
                                " left join clienti on storico.codcliente=clienti.id) " & _
                                " where 1=1 "
        ' The date range applies only when no document number is given, so a document search
        ' ignores dates.
        If Trim(Me.numdoc.Text) = "" Then
            If IsDate(pdata(dalladata.Text)) = True Then
                ' pdata's output is passed as text in dd/mm/yyyy form and parsed by str_to_date on
                ' the server.
                strsql = strsql & " and data>=str_to_date(?,'%d/%m/%Y') "
                parametri.Add(pdata(dalladata.Text))
            End If
            If IsDate(pdata(alladata.Text)) = True Then
                strsql = strsql & " and data<=str_to_date(?,'%d/%m/%Y') "
                parametri.Add(pdata(alladata.Text))
            End If
        End If
        ' This filter is always present. An empty description box sends just "%", which matches
        ' every non-null description.
        strsql = strsql & " and descrizione like ? "
        parametri.Add(Me.descrizione.Text & "%")
        If Me.Codmovimento.Text <> "" Then
            strsql = strsql & "and codmovimento=? "
            parametri.Add(Me.Codmovimento.Text)
        End If
        If Me.numdoc.Text <> "" Then
            strsql = strsql & "and ndoc=? "
            parametri.Add(Me.numdoc.Text)
        End If

        If Me.NumDDTReso.Text <> "" Then
            strsql = strsql & "and storico.numddtreso=? "
            parametri.Add(Me.NumDDTReso.Text)
        End If
        If Me.codcliente.Text <> "" Then
            strsql = strsql & "and Codcliente = val(?) "
            parametri.Add(Me.codcliente.Text)
        End If

        If Me.rb_descrizione.Checked Then
            strsql = strsql & "order by descrizione,data,ora"
        ElseIf Me.rb_codice.Checked Then
            strsql = strsql & "order by codarticolo,data,ora"
        Else
            strsql = strsql & "order by data,ora,descrizione"
        End If

        ' The parameter list now holds, in order: the optional dates, the description prefix, then
        ' the optional codes, matching the placeholders above.
        ApriRecordset(rs, strsql, parametri)
        Try

        ' Only the recordset's schema is needed here, since it is used solely to add new rows.
        ' `limit 1` keeps the fetch small.
        rs1.Open("select * from vendite limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Do While Not rs.EOF
            Dim Addizione
            Dim Tgl, r, AddStr
            ' Tgl falls back to the stored ColTg when no size column matches below.
            Tgl = rs.Fields("ColTg").Value
            ' For marca "012" in size XX, XS or S, "+" is appended to the supplier code for the
            ' article lookup. For example, ColTg 73 gives Addizione = Int(72/50)+1 = 2 and r = 72
            ' Mod 50 + 1 = 23.
            If rs.Fields("Marca").Value = "012" And _
               (rs.Fields("Taglia").Value = "XX" Or rs.Fields("Taglia").Value = "XS" Or rs.Fields("Taglia").Value = "S") Then
                Addizione = Int((rs.Fields("ColTg").Value - 1) / 50) + 1
                r = (rs.Fields("ColTg").Value - 1) Mod 50 + 1
                AddStr = "+"
            Else
                Addizione = Int((rs.Fields("ColTg").Value - 1) / 50) + 1
                AddStr = ""
            End If

            ' Rows whose supplier code has no article are skipped without writing to vendite. rs2
            ' is closed before moving on, so it can be reopened next pass.
            ApriRecordset(rs2, "select * from articoli where CodiceArtFornitore=?", New List(Of Object) From {rs.Fields("CodiceArtFornitore").Value & AddStr})
            If rs2.EOF Then
                rs2.Close()
                rs.MoveNext()
                Continue Do
            End If

            strsql = "select * from articoliDett where idarticolo=?"
            strsql = strsql & " and Colore=?"
            strsql = strsql & " order by id"
            ' Looks up the article's detail row for the same colour. When one exists, its Riga
            ' replaces the Addizione computed from ColTg.
            ApriRecordset(rsrighe, strsql, New List(Of Object) From {rs2.Fields("id").Value, rs.Fields("Colore").Value})
            If Not rsrighe.BOF Then
                Addizione = rsrighe.Fields("Riga").Value
            End If
            ' Scans taglia1..taglia20 for the row's size, and the first match wins. With Riga 3
            ' and a match on taglia4, Tgl becomes giust of "104", padded with "0" to 3. With no
            ' match, Tgl keeps the stored ColTg.
            For I = 1 To 20
                If rs2.Fields("taglia" & I).Value = rs.Fields("Taglia").Value Then
                    r = I
                    Tgl = giust(Trim((Addizione - 1) * 50 + r), "0", 3)
                    Exit For
                End If
            Next
            ' Each matching storico row produces exactly one new vendite row, always with
            ' SottoCassaN 1.
            rs1.AddNew()
            rs1.Fields("CassaN").Value = Cassan
            rs1.Fields("SottoCassaN").Value = 1
            rs1.Fields("idarticolo").Value = rs2.Fields("id").Value
            rs1.Fields("descrizione").Value = rs2.Fields("descrizione").Value
            rs1.Fields("Quantità").Value = rs.Fields("Quantità").Value
            rs1.Fields("prezzo").Value = rs.Fields("prezzo").Value
            ' prezzointero receives the same storico price as prezzo.
            rs1.Fields("prezzointero").Value = rs.Fields("prezzo").Value
            rs1.Fields("ColTg").Value = Tgl
            rs1.Update()
            ' Both lookup recordsets are closed each pass, because ApriRecordset reopens the same
            ' objects on the next row.
            rs2.Close()
            rsrighe.Close()
            rs.MoveNext()
        Loop
        Finally
            ' rs1 is closed only if it is open, since its Open may be what failed. rs was opened
            ' before the Try and is always closed. On an exception the completion message is not
            ' shown.
            If rs1.State = ADODB.ObjectStateEnum.adStateOpen Then rs1.Close()
            rs.Close()
        End Try
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Builds a per-article summary of the filtered storico rows, with summed quantity, price and
    ''' cost, and shows it in a list form.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Frm As New FrmElenco
        Dim rs As New ADODB.Recordset
        Dim strsql As String
        Dim parametri As New List(Of Object)

        ' The date boxes are rewritten with pdata's result, so both the title and the query
        ' parameters use the normalised text.
        Me.dalladata.Text = pdata(Me.dalladata.Text)
        Me.alladata.Text = pdata(Me.alladata.Text)
        Flag = 2120
        Frm.griglia.Rows.Clear()
        Frm.griglia.ColumnCount = 12
        Frm.griglia.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Frm.Text = "= Storico movimenti articoli da " & Me.dalladata.Text & " a " & Me.alladata.Text
        Frm.griglia.Columns(1).HeaderText = "Codice"
        Frm.griglia.Columns(2).HeaderText = "Descrizione"
        Frm.griglia.Columns(3).HeaderText = "Cod.art.fornitore"
        Frm.griglia.Columns(4).HeaderText = "Marca"
        Frm.griglia.Columns(5).HeaderText = "Stagione"
        Frm.griglia.Columns(6).HeaderText = "UM"
        Frm.griglia.Columns(7).HeaderText = "Quantità"
        Frm.griglia.Columns(8).HeaderText = "Prezzo"
        Frm.griglia.Columns(9).HeaderText = "Costo"
        Frm.griglia.Columns(0).Visible = False


        ' The quantities, costs and prices are summed per group defined by the `group by` clause
        ' below.
        strsql = "SELECT sum(Storico.quantità) as quantitat, sum(Storico.costo) as CostosT,sum(storico.prezzo) as PrezzoSt, "
        strsql = strsql & " storico.codarticolo,storico.descrizione,storico.um,storico.CodiceArtFornitore,storico.tessuto,"
        strsql = strsql & " storico.marca,storico.stagione "
        strsql = strsql & " from storico "
        strsql = strsql & " where 1=1 "
        ' Same filter rules as the other searches: dates only without a document number, and the
        ' description prefix is always applied.
        If Trim(Me.numdoc.Text) = "" Then
            If IsDate(Me.dalladata.Text) = True Then
                strsql = strsql & " and data>=str_to_date(?,'%d/%m/%Y') "
                parametri.Add(Me.dalladata.Text)
            End If
            If IsDate(Me.alladata.Text) = True Then
                strsql = strsql & " and data<=str_to_date(?,'%d/%m/%Y') "
                parametri.Add(Me.alladata.Text)
            End If
        End If
        strsql = strsql & " and descrizione like  ? "
        parametri.Add(Me.descrizione.Text & "%")

        If Me.Codmovimento.Text <> "" Then
            strsql = strsql & "and codmovimento=? "
            parametri.Add(Me.Codmovimento.Text)
        End If
        If Me.numdoc.Text <> "" Then
            strsql = strsql & "and ndoc=? "
            parametri.Add(Me.numdoc.Text)
        End If

        If Me.NumDDTReso.Text <> "" Then
            strsql = strsql & "and storico.numddtreso=? "
            parametri.Add(Me.NumDDTReso.Text)
        End If
        If Me.codcliente.Text <> "" Then
            strsql = strsql & "and Codcliente = val(?) "
            parametri.Add(Me.codcliente.Text)
        End If
        strsql = strsql & "group by storico.marca,storico.stagione,storico.codarticolo,storico.descrizione,storico.um,storico.CodiceArtFornitore,storico.tessuto "

        If Me.rb_descrizione.Checked Then
            strsql = strsql & "order by descrizione"
        ElseIf Me.rb_codice.Checked Then
            strsql = strsql & "order by codarticolo"
        Else
            strsql = strsql & "order by descrizione"
        End If

        ApriRecordset(rs, strsql, parametri)
        ' An empty result exits without showing the list form.
        If rs.BOF Then Exit Sub
        ' Moving to the last row lets RecordCount report the full count on the static cursor. Tot
        ' is at least 1 here, so the progress division is safe.
        rs.MoveLast()
        Dim Tot As Integer
        Dim Quale As Integer
        Tot = rs.RecordCount
        Dim appoggio As Integer
        Quale = 0
        appoggio = -1
        Dim Progres As Integer
        Dim Costop As Integer
        rs.MoveFirst()
        Do While Not rs.EOF
            Quale = Quale + 1
            ' Progress is a percentage of rows read; for example, row 3 of 12 gives 25.
            ProgressBar1.Value = CInt((Quale * 100) / Tot)
            ' Groups with a null article code are skipped and take no grid row. appoggio holds the
            ' index of the last grid row written.
            If IsDBNull(rs.Fields("CodArticolo").Value) = True Then GoTo salta
            appoggio = appoggio + 1
            Frm.griglia.Rows.Add()
            If IsDBNull(rs.Fields("CodArticolo").Value) = False Then
                Frm.griglia.Item(1, appoggio).Value = giust(rs.Fields("CodArticolo").Value, "0", 7)
                Frm.griglia.Item(2, appoggio).Value = rs.Fields("Descrizione").Value
                Frm.griglia.Item(3, appoggio).Value = rs.Fields("CodiceArtFornitore").Value & " " & NullotoVuoto(rs.Fields("Tessuto").Value)
                Frm.griglia.Item(4, appoggio).Value = rs.Fields("Marca").Value
                Frm.griglia.Item(5, appoggio).Value = NullotoVuoto(rs.Fields("Stagione").Value)
                Frm.griglia.Item(6, appoggio).Value = NullotoVuoto(rs.Fields("UM").Value)
                Frm.griglia.Item(7, appoggio).Value = rs.Fields("Quantitat").Value
                Frm.griglia.Item(8, appoggio).Value = Format(rs.Fields("Prezzost").Value, SFormato)
                Frm.griglia.Item(9, appoggio).Value = Format(rs.Fields("costost").Value, SFormato)
            End If
salta:
            rs.MoveNext()
        Loop
        ' After at least one data row, one extra row is appended beneath the data for the totals
        ' columns.
        If appoggio > -1 Then
            appoggio = appoggio + 1
            Frm.griglia.Rows.Add()
            Frm.griglia.Item(9, appoggio).Value = Costop
            Frm.griglia.Item(11, appoggio).Value = Format(Progres, SFormato)
        End If
        Cursor = Cursors.Default
        ' Both branches reset the cursor first, so it is restored even when the list is not shown.
        If Etichetta = True Then Exit Sub
        Cursor = Cursors.Default
        Frm.ShowDialog()
        Frm.Dispose()
        Exit Sub
    End Sub

    Private Sub frmStorico_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F7 runs the same detailed search as the ok button.
        If e.KeyCode = Keys.F7 Then
            ok_Click(sender, e)
        End If
    End Sub

    Private Sub frmStorico_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Lowercase ASCII letters are shifted up by 32; for example, 'a' (97) becomes 'A' (65).
        ' Accented letters pass through unchanged.
        If e.KeyChar >= "a" And e.KeyChar <= "z" Then
            e.KeyChar = Chr(Asc(e.KeyChar) - 32)
        End If
    End Sub

    Private Sub frmStorico_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both dates start at today, converted to text in the current culture's date format.
        Me.dalladata.Text = Today
        Me.alladata.Text = Today
    End Sub

    ''' <summary>
    ''' Lists every filtered storico row in detail, with client name, document data, lot and expiry.
    ''' It appends quantity and value totals, then shows everything in a modal list form.
    ''' </summary>
    Private Sub ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ok.Click
        Dim Qtot As Object
        Dim CostoTot As Object
        Dim parametri As New List(Of Object)
        ' The date boxes are normalised through pdata before they are used in the title and the
        ' parameters.
        dalladata.Text = pdata(dalladata.Text)
        alladata.Text = pdata(alladata.Text)
        Dim Frm As New FrmElenco
        Frm.Flag = "storico"
        Dim rs As New ADODB.Recordset
        Frm.griglia.Rows.Clear()
        ' Sixteen numbered columns are created, and "lotto" and "scadenza" are added after them by
        ' name, for 18 in all.
        Frm.griglia.ColumnCount = 16
        Frm.Text = "= Storico movimenti articoli da " & dalladata.Text & " a " & alladata.Text
        Frm.griglia.Columns(1).HeaderText = "Data"
        Frm.griglia.Columns(2).HeaderText = "Ora"
        Frm.griglia.Columns(3).HeaderText = "Codice"
        Frm.griglia.Columns(4).HeaderText = "Descrizione"
        Frm.griglia.Columns(5).HeaderText = "UM"
        Frm.griglia.Columns(6).HeaderText = "Quantità"
        Frm.griglia.Columns(7).HeaderText = "Cod.mov."
        Frm.griglia.Columns(8).HeaderText = "Prezzo"
        Frm.griglia.Columns(9).HeaderText = "Costo"
        Frm.griglia.Columns(10).HeaderText = "Cliente"
        Frm.griglia.Columns(11).HeaderText = "Tipo documento"
        Frm.griglia.Columns(12).HeaderText = "Data doc."
        Frm.griglia.Columns(13).HeaderText = "N.Doc."
        Frm.griglia.Columns(14).HeaderText = "Prog. vendita"
        Frm.griglia.Columns(15).HeaderText = "Note"
        Frm.griglia.Columns.Add("lotto", "Lotto")
        Frm.griglia.Columns.Add("scadenza", "Scadenza")
        Frm.griglia.Columns(0).Visible = False
        Frm.griglia.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Frm.griglia.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Frm.griglia.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim strsql As String
        ' The client name is built from produttori's surname and first name. CONCAT_WS skips null
        ' parts.
        strsql = "SELECT Storico.costo as CostosT,storico.prezzo as PrezzoSt,storico.id as idSt,storico.*,CONCAT_WS(' ',produttori.cognome ,produttori.nome) as RagioneCli from "
        strsql = strsql & "storico " & _
                                " left join produttori on storico.idcliente=produttori.idnum " & _
                                " where 1=1 "
        If Trim(Me.numdoc.Text) = "" Then
            If IsDate(dalladata.Text) = True Then
                strsql = strsql & " and data>=str_to_date(?,'%d/%m/%Y') "
                parametri.Add(dalladata.Text)
            End If
            If IsDate(alladata.Text) = True Then
                strsql = strsql & " and data<=str_to_date(?,'%d/%m/%Y') "
                parametri.Add(alladata.Text)
            End If
        End If

        strsql = strsql & " and descrizione like ? "
        parametri.Add(Me.descrizione.Text & "%")
        If Me.Codmovimento.Text <> "" Then
            ' In this search the movement-code box filters on idmovimento.
            strsql = strsql & " and idmovimento=?"
            parametri.Add(Me.Codmovimento.Text)
        End If
        If Me.numdoc.Text <> "" Then
            strsql = strsql & " and ndoc=? "
            parametri.Add(Me.numdoc.Text)
        End If

        If Me.NumDDTReso.Text <> "" Then
            strsql = strsql & " and storico.numddtreso=? "
            parametri.Add(Me.NumDDTReso.Text)
        End If
        If Me.codcliente.Text <> "" Then
            strsql = strsql & " and Codcliente = val(?) "
            parametri.Add(Me.codcliente.Text)
        End If


        If Me.rb_descrizione.Checked Then
            ' storico.id breaks ties, so rows sharing the same sort keys keep a stable order.
            strsql = strsql & " order by descrizione,data,ora,storico.id"
        ElseIf Me.rb_codice.Checked Then
            strsql = strsql & " order by idarticolo,data,ora,storico.id"
        Else
            strsql = strsql & " order by data,ora,descrizione,storico.id"
        End If

        ApriRecordset(rs, strsql, parametri)
        ' With no rows, the recordset is closed and no form is shown.
        If rs.BOF Then
            rs.Close()
            Exit Sub
        End If
        ' MoveLast makes RecordCount available and guarantees Tot is at least 1 for the progress
        ' calculation.
        rs.MoveLast()
        Dim Tot As Integer
        Dim Quale As Integer
        Dim Progres As Decimal = 0
        Dim appoggio As Integer
        Dim Costo As Decimal = 0
        Tot = rs.RecordCount
        Quale = 0
        appoggio = -1
        rs.MoveFirst()
        Do While Not rs.EOF
            Quale = Quale + 1
            ProgressBar1.Value = CInt((Quale * 100) / Tot)
            appoggio = appoggio + 1
            Frm.griglia.Rows.Add()
            ' Hidden column 0 carries each row's storico id.
            Frm.griglia.Item(0, appoggio).Value = rs.Fields("idst").Value
            Frm.griglia.Item(1, appoggio).Value = NullotoVuoto(rs.Fields("Data").Value)
            Frm.griglia.Item(2, appoggio).Value = NullotoVuoto(rs.Fields("Ora").Value)
            Frm.griglia.Item(3, appoggio).Value = rs.Fields("idarticolo").Value
            Frm.griglia.Item(4, appoggio).Value = rs.Fields("Descrizione").Value
            Frm.griglia.Item(5, appoggio).Value = NullotoVuoto(rs.Fields("UM").Value)
            Frm.griglia.Item(6, appoggio).Value = rs.Fields("Quantita").Value
            Frm.griglia.Item(7, appoggio).Value = rs.Fields("idMovimento").Value
            Frm.griglia.Item(8, appoggio).Value = Format(rs.Fields("Prezzost").Value, SFormato)
            ' The totals accumulate quantity times price, and quantity separately. For example, 2
            ' units at 10 add 20 to Costo and 2 to Progres.
            Costo = Costo + rs.Fields("Quantita").Value * rs.Fields("Prezzost").Value
            Progres = Progres + rs.Fields("Quantita").Value
            Frm.griglia.Item(9, appoggio).Value = Format(Nulloto0(rs.Fields("costost").Value), SFormato)
            Frm.griglia.Item(10, appoggio).Value = rs.Fields("RagioneCli").Value
            Frm.griglia.Item(11, appoggio).Value = NullotoVuoto(rs.Fields("tipodocumento").Value)
            Frm.griglia.Item(12, appoggio).Value = NullotoVuoto(rs.Fields("DataDoc").Value)
            Frm.griglia.Item(13, appoggio).Value = NullotoVuoto(rs.Fields("NumeroDoc").Value)
            Frm.griglia.Item(14, appoggio).Value = Nulloto0(rs.Fields("progvendita").Value)
            Frm.griglia.Item(15, appoggio).Value = NullotoVuoto(rs.Fields("note").Value)

            Frm.griglia.Item("lotto", appoggio).Value = NullotoVuoto(rs.Fields("lotto").Value)
            Frm.griglia.Item("scadenza", appoggio).Value = NullotoVuoto(rs.Fields("scadenza").Value)
            If rs.Fields("Quantita").Value < 0 Then
                Qtot += rs.Fields("Quantità").Value
                CostoTot += rs.Fields("Quantità").Value * rs.Fields("Prezzost").Value
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        ' Two rows are added and the totals go in the second, leaving a blank separator. If the
        ' last data row is index 4, row 5 stays empty and row 6 holds the totals.
        If appoggio > -1 Then
            appoggio = appoggio + 2
            Frm.griglia.Rows.Add()
            Frm.griglia.Rows.Add()
            Frm.griglia.Item(6, appoggio).Value = Progres
            Frm.griglia.Item(8, appoggio).Value = Format(Costo, SFormato)
        End If
        Cursor = Cursors.Default
        Frm.ShowDialog()
        Frm.Dispose()
    End Sub

    Private Sub codmovimento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Codmovimento.KeyDown
        ' F2 opens a pick list of movement codes from causalimovimento with tipo 'S', ordered by
        ' id.
        If e.KeyCode = Keys.F2 Then
            ' The focused control is stored in the shared ActControl before the list form opens.
            ActControl = Me.ActiveControl
            Dim nometabella As String
            Dim sql As String
            Dim Rs As New ADODB.Recordset
            nometabella = "causalimovimento"
            sql = " where tipo='S' "
            Rs.Open("select * from " & nometabella & sql & " order by id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim I As Integer
            Dim Frm As FrmListaGen
            Frm = New FrmListaGen
            Frm.Text = "Elenco codici movimento"
            Frm.Lista.Rows.Clear()
            ' Three columns are created, but only the first two receive headers and data.
            Frm.Lista.ColumnCount = 3
            Frm.Lista.Columns(0).HeaderText = "Codice"
            Frm.Lista.Columns(1).HeaderText = "Descrizione"
            I = -1
            Do Until Rs.EOF
                I = I + 1
                Frm.Lista.Rows.Add()
                Frm.Lista.Item(0, I).Value = Rs.Fields("id").Value
                Frm.Lista.Item(1, I).Value = Rs.Fields("Descrizione").Value
                Rs.MoveNext()
            Loop
            Rs.Close()

            ' The list form is shown only when at least one code was read.
            If I > -1 Then
                Frm.ShowDialog()
                Frm.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every change to the code box and shows the matching movement description, or clears
    ''' it when no row has that id.
    ''' </summary>
    Private Sub codmovimento_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Codmovimento.TextChanged
        Dim rs As New ADODB.Recordset
        ApriRecordset(rs, "select * from causalimovimento where id=?", New List(Of Object) From {Me.Codmovimento.Text})
        If rs.BOF = False Then
            Me.DescrizioneMovimento.Text = rs.Fields("Descrizione").Value
        Else
            Me.DescrizioneMovimento.Text = ""
        End If
        rs.Close()
    End Sub
End Class
