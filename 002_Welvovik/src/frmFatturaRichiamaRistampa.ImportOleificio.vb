' Imports invoices from an external Access archive, opened through the ACE OLEDB provider, into
' the tables reached through the form's Conn connection, and then reloads the form's grid. Each of
' the two handlers runs the same ordered pass. It settles the date range, replaces the pagamento
' and tab_iva tables wholesale, copies or refreshes the clienti rows that in-range invoices refer
' to, deletes the target invoices in that range, and inserts each source invoice with its lines. A
' header must be saved before its lines, because each line is linked to the highest idnumber read
' back from fatturedati right after that save. The source connection is closed in a Finally block,
' and the progress bar is shared by the customer loop and the invoice loop.
Imports System.Windows.Forms.ListView
Imports Newtonsoft.Json
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.IO
Imports System.Data.OleDb

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Reads from the archive named by Parametri!filearchiviooleificio. Its tables and columns
    ''' (fatture1, produttori, codiceiva) differ from the target, so several fields are mapped by
    ''' hand after each generic copy.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs)
        Dim TR As New ADODB.Recordset
        Dim TRap As New ADODB.Recordset
        Dim TR1 As New ADODB.Recordset
        Dim TR2 As New ADODB.Recordset
        Dim TR3 As New ADODB.Recordset
        Dim TR4 As New ADODB.Recordset
        Dim ConnOrg As New ADODB.Connection

        ' With no path configured, or no file at that path, the handler returns before touching
        ' either database.
        If Parametri!filearchiviooleificio = "" OrElse System.IO.File.Exists(Parametri!filearchiviooleificio) = False Then Exit Sub
        ' pdata gets a chance to turn free text into a date. Whatever it returns, the IsDate
        ' checks below decide whether each bound is applied.
        If IsDate(dalladata.Text) = False Then dalladata.Text = pdata(dalladata.Text)
        If IsDate(alladata.Text) = False Then alladata.Text = pdata(alladata.Text)

        ConnOrg.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" & "Data Source=" & Parametri!filearchiviooleificio & ";Jet OLEDB:Database Password=123;Persist Security Info=False;"
        ConnOrg.Open()
        ' Try starts only after Open succeeds, so the Finally block closes a connection that is
        ' known to be open.
        Try

        Dim stringasql As String = ""


        ' When the start box still holds no date, the range collapses to the single day of the
        ' latest datadoc in fatture1. If fatture1 is empty, both boxes stay undated and every date
        ' filter below is skipped, so the delete clears all of fatturedati and every IMMEDIATA or
        ' DIFFERITA invoice in the archive is imported.
        If IsDate(dalladata.Text) = False Then
            stringasql = ""
            stringasql &= "select top 1 * from fatture1 where true"
            stringasql &= " order by datadoc desc"
            TR2.Open(stringasql, ConnOrg, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If TR2.BOF = False Then
                dalladata.Text = TR2.Fields("datadoc").Value
                alladata.Text = TR2.Fields("datadoc").Value
            End If
            TR2.Close()
        End If
        ' pagamento is emptied and refilled from the source on every run, so rows that exist only
        ' on the target side are lost. The id returned by RecordVuotoMysql is passed to
        ' CopiaRecordMySql as the target key for each copied row.
        Conn.Execute("delete from pagamento")
        stringasql = ""
        stringasql &= "Select * from pagamento"
        TR.Open(stringasql, ConnOrg, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        TRap.Open("Select  * from pagamento limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        While TR.EOF = False
            Dim id As Long = 0
            id = RecordVuotoMysql("pagamento", Conn, "id", 0)
            CopiaRecordMySql("pagamento", "pagamento", ConnOrg, "id", TR.Fields("id").Value, id, "id", Conn)
            TR.MoveNext()
        End While
        TRap.Close()
        TR.Close()

        ' The same replace-all pass is run for tab_iva, fed from the source table codiceiva.
        Conn.Execute("delete from tab_iva")

        stringasql = ""
        stringasql &= "Select * from codiceiva"
        TR.Open(stringasql, ConnOrg, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        TRap.Open("Select   * from tab_iva limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        While TR.EOF = False
            Dim id As Long = 0
            id = RecordVuotoMysql("tab_iva", Conn, "id", 0)
            CopiaRecordMySql("codiceiva", "tab_iva", ConnOrg, "id", TR.Fields("id").Value, id, "id", Conn)
            TR.MoveNext()
        End While
        TR.Close()
        TRap.Close()
        ' Only producers referenced by an invoice inside the date range are copied. The subquery
        ' repeats the datevalue bounds used later for the invoice selection.
        stringasql = ""
        stringasql &= "Select * from produttori"
        stringasql &= " where idnum in ("
        stringasql &= "select idanagrafica from fatture1 where true"
        If IsDate(dalladata.Text) Then stringasql &= " and fatture1.datadoc >= datevalue('" & dalladata.Text & "') "
        If IsDate(alladata.Text) Then stringasql &= " and fatture1.datadoc <= datevalue('" & alladata.Text & "') "
        stringasql &= ")"

        TR.Open(stringasql, ConnOrg, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ProgressBar1.Value = 0
        ' The +1 keeps Maximum at least 1 for an empty result and above the final Value. For
        ' example, 10 rows give Maximum 11, and Value ends at 10. RecordCount is usable here
        ' because the recordset is opened with a static cursor.
        ProgressBar1.Maximum = TR.RecordCount + 1
        While TR.EOF = False
            ProgressBar1.Value += 1
            ' A producer's idnum is matched against clienti.codice. An existing match keeps its
            ' id, so a rerun refreshes that customer instead of adding a second one; otherwise a
            ' new id comes from RecordVuotoMysql.
            TRap.Open("Select * from clienti where codice=" & TR.Fields("idnum").Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim idclienteapp As Long = 0
            If TRap.BOF Then
                idclienteapp = RecordVuotoMysql("clienti", Conn, "id", 0)
            Else
                idclienteapp = TRap.Fields("id").Value
            End If

            CopiaRecordMySql("produttori", "clienti", ConnOrg, "idnum", TR.Fields("idnum").Value, idclienteapp, "id", Conn)
            ' After the generic copy, codice and the name and city fields are written explicitly
            ' from the producer's own columns. Each piece starts with a comma, and Substring(1)
            ' drops the first one, so ",codice=7,ragione='X'" becomes "codice=7,ragione='X'".
            stringasql = ""
            stringasql &= ",codice=" & TR.Fields("idnum").Value
            stringasql &= ",ragione='" & Rp(TR.Fields("cognome").Value) & "'"
            stringasql &= ",ragione2='" & Rp(TR.Fields("nome").Value) & "'"
            stringasql &= ",citta='" & Rp(TR.Fields("città").Value) & "'"
            Conn.Execute("update clienti set " & stringasql.Substring(1) & " where id=" & idclienteapp)
            TRap.Close()
            TR.MoveNext()
        End While
        TR.Close()
        ' Target rows in the range are deleted before the insert loop, so importing the same range
        ' twice replaces those invoices. The bounds use str_to_date on the target side and
        ' datevalue on the source side.
        stringasql = ""
        stringasql &= "delete from fatturedati where true"
        If IsDate(dalladata.Text) Then stringasql &= " and fatturedati.datadoc >= " & str_to_date(dalladata.Text)
        If IsDate(alladata.Text) Then stringasql &= " and fatturedati.datadoc <= " & str_to_date(alladata.Text)
        Conn.Execute(stringasql)

        stringasql = ""
        ' Only documents whose tipodocumento is IMMEDIATA or DIFFERITA are imported.
        stringasql &= "Select * from fatture1 where true"
        stringasql &= " and tipodocumento in ('IMMEDIATA','DIFFERITA')"
        If IsDate(dalladata.Text) Then stringasql &= " and fatture1.datadoc >= datevalue('" & dalladata.Text & "') "
        If IsDate(alladata.Text) Then stringasql &= " and fatture1.datadoc <= datevalue('" & alladata.Text & "') "
        TR2.Open(stringasql, ConnOrg, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim Numimportati As Integer = 0
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = TR2.RecordCount + 1
        While TR2.EOF = False
            ProgressBar1.Value += 1
            Numimportati += 1
            ' The one-row query only provides an updatable recordset on fatturedati for AddNew. It
            ' is reopened and closed for each invoice.
            TR3.Open("Select * from fatturedati limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            TR3.AddNew()
            ' CopiaRecord runs first, so the assignments after it set the final values of fields
            ' whose names or meanings differ between the two schemas.
            CopiaRecord(TR2, TR3)
            TR3.Fields("codcliente").Value = TR2.Fields("idanagrafica").Value
            TR3.Fields("tipomovimento").Value = 0
            TR3.Fields("dettaglioaprezziivaesclusa").Value = False
            TR3.Fields("Causaletrasporto").Value = TR2.Fields("idCausaletrasporto").Value
            TR3.Fields("nfattura_completo").Value = TR2.Fields("numdoc").Value
            TR3.Fields("dizione").Value = TR2.Fields("dizione").Value
            TR3.Fields("nettodapagare").Value = TR2.Fields("nettodapagare").Value
            ' ToUpper makes the match case-insensitive, so a dizione such as 'Nota di credito'
            ' gets TD04 and every other dizione gets TD01.
            If TR2.Fields("dizione").Value.ToString.ToUpper Like "NOTA*" Then
                TR3.Fields("tipodocumentofe").Value = "TD04"
            Else
                TR3.Fields("tipodocumentofe").Value = "TD01"
            End If

            ' This assignment overrides the False set a few lines above. The flag ends as the
            ' negation of the source prezziivainclusa.
            TR3.Fields("dettaglioaprezziivaesclusa").Value = Not (TR2.Fields("prezziivainclusa").Value)
            TR3.Update()
            TR3.Close()
            Dim idanagrafica As Long = 0
            ' The new header's idnumber is read back as the highest one in fatturedati, and the
            ' lines below are linked through it. This read must therefore follow TR3.Update and
            ' come before the line loop.
            idanagrafica = PrimoCampoPrimoRecord("Select idnumber from fatturedati order by idnumber desc limit 1", Nothing)

            stringasql = ""
            ' Lines are fetched by the source invoice id taken from TR2, not by the new target
            ' idnumber.
            stringasql &= "Select * from fatturedett where true"
            stringasql &= " and idfattura= " & TR2.Fields("id").Value
            TR4.Open(stringasql, ConnOrg, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            While TR4.EOF = False
                TR1.Open("Select * from fatturearticoli limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                TR1.AddNew()
                CopiaRecord(TR4, TR1)
                ' numrecdati links each line to the header just inserted. quantità and
                ' prezzo_unitario come from differently named source columns, and quantita2 is
                ' always zero for this archive.
                TR1.Fields("numrecdati").Value = idanagrafica
                TR1.Fields("quantità").Value = TR4.Fields("quantita").Value
                TR1.Fields("quantita2").Value = 0
                TR1.Fields("prezzo_unitario").Value = TR4.Fields("prezzo").Value
                TR1.Fields("aliquota").Value = TR4.Fields("codiceiva").Value

                TR1.Update()
                TR1.Close()
                TR4.MoveNext()
            End While
            TR4.Close()

            TR2.MoveNext()
        End While
        TR2.Close()
        ' Numimportati counts invoice headers, not lines. CurrentPage is reset before
        ' RiempiGriglia reloads the grid.
        MsgBox(Numimportati & " fattura importate", vbInformation)
        CurrentPage = 0
        RiempiGriglia()
        Finally
            ' Runs even when a query throws, so this handler always closes the archive connection.
            ConnOrg.Close()
        End Try

    End Sub

    ''' <summary>
    ''' This follows the same steps as the import above, but for the archive named by
    ''' Parametri!filearchiviowelvovik6, whose tables share the target names. The differences are
    ''' commented in place.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(sender As Object, e As EventArgs)
        ' The recordsets play the same roles as in the first import: TR for lookup tables and
        ' customers, TR2 for source invoices, TR3 for the target header, TR4 for source lines and
        ' TR1 for target lines.
        Dim TR As New ADODB.Recordset
        Dim TRap As New ADODB.Recordset
        Dim TR1 As New ADODB.Recordset
        Dim TR2 As New ADODB.Recordset
        Dim TR3 As New ADODB.Recordset
        Dim TR4 As New ADODB.Recordset
        Dim ConnOrg As New ADODB.Connection

        If Parametri!filearchiviowelvovik6 = "" OrElse System.IO.File.Exists(Parametri!filearchiviowelvovik6) = False Then Exit Sub
        If IsDate(dalladata.Text) = False Then dalladata.Text = pdata(dalladata.Text)
        If IsDate(alladata.Text) = False Then alladata.Text = pdata(alladata.Text)

        ConnOrg.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" & "Data Source=" & Parametri!filearchiviowelvovik6 & ";Jet OLEDB:Database Password=123;Persist Security Info=False;"
        ConnOrg.Open()
        Try

        Dim stringasql As String = ""


        If IsDate(dalladata.Text) = False Then
            stringasql = ""
            ' Here the fallback date is read from the source fatturedati instead of fatture1.
            stringasql &= "select top 1 * from fatturedati where true"
            stringasql &= " order by datadoc desc"
            TR2.Open(stringasql, ConnOrg, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If TR2.BOF = False Then
                dalladata.Text = TR2.Fields("datadoc").Value
                alladata.Text = TR2.Fields("datadoc").Value
            End If
            TR2.Close()
        End If
        Conn.Execute("delete from pagamento")
        stringasql = ""
        stringasql &= "Select * from pagamento"
        TR.Open(stringasql, ConnOrg, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        TRap.Open("Select  * from pagamento limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        While TR.EOF = False
            Dim id As Long = 0
            id = RecordVuotoMysql("pagamento", Conn, "id", 0)
            CopiaRecordMySql("pagamento", "pagamento", ConnOrg, "id", TR.Fields("id").Value, id, "id", Conn)
            TR.MoveNext()
        End While
        TRap.Close()
        TR.Close()

        Conn.Execute("delete from tab_iva")

        stringasql = ""
        ' Source and target VAT tables share the name tab_iva here.
        stringasql &= "Select * from tab_iva"
        TR.Open(stringasql, ConnOrg, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        TRap.Open("Select   * from tab_iva limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        While TR.EOF = False
            Dim id As Long = 0
            id = RecordVuotoMysql("tab_iva", Conn, "id", 0)
            CopiaRecordMySql("tab_iva", "tab_iva", ConnOrg, "id", TR.Fields("id").Value, id, "id", Conn)
            TR.MoveNext()
        End While
        TR.Close()
        TRap.Close()
        stringasql = ""
        ' Customers are picked from the source clienti by codice, using the codcliente values of
        ' in-range invoices.
        stringasql &= "Select * from clienti"
        stringasql &= " where codice in ("
        stringasql &= "select codcliente from fatturedati where true"
        If IsDate(dalladata.Text) Then stringasql &= " and fatturedati.datadoc >= datevalue('" & dalladata.Text & "') "
        If IsDate(alladata.Text) Then stringasql &= " and fatturedati.datadoc <= datevalue('" & alladata.Text & "') "
        stringasql &= ")"

        TR.Open(stringasql, ConnOrg, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = TR.RecordCount + 1
        While TR.EOF = False
            ProgressBar1.Value += 1
            TRap.Open("Select * from clienti where codice=" & TR.Fields("codice").Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim idclienteapp As Long = 0
            If TRap.BOF Then
                idclienteapp = RecordVuotoMysql("clienti", Conn, "id", 0)
            Else
                idclienteapp = TRap.Fields("id").Value
            End If

            ' Records are copied keyed on the source id, and no fields are rewritten afterwards
            ' because both sides use clienti. An existing target customer with the same codice
            ' keeps its id.
            CopiaRecordMySql("clienti", "clienti", ConnOrg, "id", TR.Fields("id").Value, idclienteapp, "id", Conn)
            TRap.Close()
            TR.MoveNext()
        End While
        TR.Close()
        stringasql = ""
        stringasql &= "delete from fatturedati where true"
        If IsDate(dalladata.Text) Then stringasql &= " and fatturedati.datadoc >= " & str_to_date(dalladata.Text)
        If IsDate(alladata.Text) Then stringasql &= " and fatturedati.datadoc <= " & str_to_date(alladata.Text)
        Conn.Execute(stringasql)

        stringasql = ""
        stringasql &= "Select * from fatturedati where true"
        ' The filter is on dizione, with the values 'Fattura' or 'DIFFERITA', instead of on
        ' tipodocumento.
        stringasql &= " and dizione in ('Fattura','DIFFERITA')"
        If IsDate(dalladata.Text) Then stringasql &= " and fatturedati.datadoc >= datevalue('" & dalladata.Text & "') "
        If IsDate(alladata.Text) Then stringasql &= " and fatturedati.datadoc <= datevalue('" & alladata.Text & "') "
        TR2.Open(stringasql, ConnOrg, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim Numimportati As Integer = 0
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = TR2.RecordCount + 1
        While TR2.EOF = False
            ProgressBar1.Value += 1
            Numimportati += 1
            TR3.Open("Select * from fatturedati limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            TR3.AddNew()
            CopiaRecord(TR2, TR3)
            ' Every imported header is stored as IMMEDIATA with Causaletrasporto 1, whatever the
            ' source holds. dettaglioaprezziivaesclusa stays False because nothing later in this
            ' handler changes it.
            TR3.Fields("tipodocumento").Value = "IMMEDIATA"
            TR3.Fields("tipomovimento").Value = 0
            TR3.Fields("dettaglioaprezziivaesclusa").Value = False
            TR3.Fields("Causaletrasporto").Value = 1
            TR3.Fields("nettodapagare").Value = TR2.Fields("nettodapagare").Value
            If TR2.Fields("dizione").Value.ToString.ToUpper Like "NOTA*" Then
                TR3.Fields("tipodocumentofe").Value = "TD04"
            Else
                TR3.Fields("tipodocumentofe").Value = "TD01"
            End If

            TR3.Fields("nfattura_completo").Value = TR2.Fields("numdoc").Value

            ' idpagamento is filled from the source modpag column.
            TR3.Fields("idpagamento").Value = TR2.Fields("modpag").Value
            TR3.Update()
            TR3.Close()
            Dim idanagrafica As Long = 0
            ' As in the first import, the line loop depends on this read of the highest idnumber
            ' happening right after TR3.Update.
            idanagrafica = PrimoCampoPrimoRecord("Select idnumber from fatturedati order by idnumber desc limit 1", Nothing)

            stringasql = ""
            stringasql &= "Select * from fatturedett where true"
            stringasql &= " and idfattura= " & TR2.Fields("id").Value
            TR4.Open(stringasql, ConnOrg, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            While TR4.EOF = False
                TR1.Open("Select * from fatturearticoli limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                TR1.AddNew()
                CopiaRecord(TR4, TR1)
                TR1.Fields("numrecdati").Value = idanagrafica
                TR1.Fields("quantità").Value = TR4.Fields("quantita").Value
                ' Unlike the first import, quantita2 carries the source quantità2 value.
                TR1.Fields("quantita2").Value = TR4.Fields("quantità2").Value
                TR1.Fields("prezzo_unitario").Value = TR4.Fields("prezzo").Value
                TR1.Fields("aliquota").Value = TR4.Fields("codiceiva").Value

                TR1.Update()
                TR1.Close()
                TR4.MoveNext()
            End While
            TR4.Close()

            TR2.MoveNext()
        End While
        TR2.Close()
        MsgBox(Numimportati & " fattura importate", vbInformation)
        CurrentPage = 0
        RiempiGriglia()
        Finally
            ConnOrg.Close()
        End Try
    End Sub

    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs)


    End Sub


End Class
