Imports System.IO
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports It.FattureInCloud.Sdk
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports itextsharp.text.html

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form


    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs)
        Dim Rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim rs2 As New ADODB.Recordset
        Dim Rs3 As New ADODB.Recordset
        Dim Rsdett As New ADODB.Recordset
        Dim rsdett2 As New ADODB.Recordset
        Dim Cn As New ADODB.Connection
        Dim Sql$
        ' The bang syntax reads the Fields value of Parametri, so the import returns without a
        ' message when the archive path is empty or the file does not exist.
        If Parametri!filearchiviowincash = "" Then Exit Sub
        If Not System.IO.File.Exists(Parametri!filearchiviowincash) Then Exit Sub
        ' Text that is not a date is passed through pdata; if it still is not a date afterwards,
        ' the block at 414 or the skipped date filters decide the range.
        If Not IsDate(dalladata.Text) Then
            dalladata.Text = pdata(dalladata.Text)
        End If
        If Not IsDate(alladata.Text) Then
            alladata.Text = pdata(alladata.Text)
        End If
        ' Cn reads the source Access archive through ACE, while Conn is the MySQL destination, so
        ' every query has to use the dialect of its own connection.
        Cn.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Parametri!filearchiviowincash & ";Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD;Persist Security Info=False;"
        Cn.Open()
        ' There is no Catch, so an exception ends the import with the rows already written kept,
        ' and Finally still closes Cn.
        Try
        'elimina i pagamenti
        Sql = ""
        ' An unreadable start date makes the newest archive invoice date both bounds, so only that
        ' day is imported. With no archive invoices, the bounds keep their text and the date
        ' filters below add nothing.
        If Not IsDate(dalladata.Text) Then
            Sql = ""
            Sql = Sql & "select top 1 * from fatture where true"
            Sql = Sql & " order by datadoc desc"
            Rs3.Open(Sql, Cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not Rs3.BOF Then
                dalladata.Text = Rs3!datadoc
                alladata.Text = Rs3!datadoc
            End If
            Rs3.Close()
        End If
        ' Payment methods are replaced wholesale, not by date. Each source row is copied into the
        ' destination row whose id RecordVuotoMysql returns.
        Conn.Execute("delete from pagamento")
        Sql = ""
        Sql = Sql & "Select * from pagamento"
        rs1.Open(Sql, Cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Rs.Open("Select  * from pagamento limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs1.EOF
            Dim lcodice As Long = 0
            lcodice = RecordVuotoMysql("pagamento", Conn, "id", 0)
            Call CopiaRecordMySql("pagamento", "pagamento", Cn, "id", rs1!id, lcodice, "id", Conn)
            rs1.MoveNext()
        Loop
        Rs.Close()
        rs1.Close()
        'elimina le aliquote iva
        Conn.Execute("delete from tab_iva")
        ' Like the payment methods, the whole VAT table is emptied and then refilled from the
        ' archive.
        Sql = ""
        Sql = Sql & "Select * from tab_iva"
        rs1.Open(Sql, Cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Rs.Open("Select   * from tab_iva limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs1.EOF
            Dim lcodice As Long = 0
            lcodice = RecordVuotoMysql("tab_iva", Conn, "id", 0)
            Call CopiaRecordMySql("tab_iva", "tab_iva", Cn, "id", rs1!id, lcodice, "id", Conn)
            rs1.MoveNext()
        Loop
        rs1.Close()
        Rs.Close()

        Dim lcliente As Long

        'estraggo i clienti delle fatture
        Sql = ""
        ' Customers are chosen only by date, with no dizione filter, so customers of documents
        ' that 503 excludes are copied too.
        Sql = Sql & "Select * from clifor"
        Sql = Sql & " where id in ("
        Sql = Sql & "select idcliente from fatture where true"
        If IsDate(dalladata.Text) Then
            Sql = Sql & " and fatture.datadoc >= datevalue('" & dalladata.Text & "') "
        End If
        If IsDate(alladata.Text) Then
            Sql = Sql & " and fatture.datadoc <= datevalue('" & alladata.Text & "') "
        End If
        Sql = Sql & ")"
        rs1.Open(Sql, Cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = rs1.RecordCount + 1
        Do Until rs1.EOF
            ProgressBar1.Value += 1
            ' A destination customer is matched when its codice equals the source id. Otherwise a
            ' fresh row is used.
            Rs.Open("Select * from clienti where codice=" & rs1!id, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            lcliente = 0
            If Rs.BOF Then
                lcliente = RecordVuotoMysql("clienti", Conn, "id", 0)
            Else
                lcliente = Rs!id
            End If
            CopiaRecordMySql("clifor", "clienti", Cn, "id", rs1!id, lcliente, "id", Conn)
            ' These three updates map the source columns id, nominativo and città onto codice,
            ' ragione and citta of the copied row.
            Conn.Execute("update clienti set codice=" & rs1!id & " where id=" & lcliente)
            Conn.Execute("update clienti set ragione='" & Rp(rs1!nominativo) & "' where id=" & lcliente)
            Conn.Execute("update clienti set citta='" & Rp(rs1!città) & "' where id=" & lcliente)
            Rs.Close()
            rs1.MoveNext()
        Loop
        rs1.Close()

        Sql = ""
        ' Destination headers in the range are deleted whatever their type, while 503 re-imports
        ' only the two invoice descriptions.
        Sql = Sql & "delete from fatturedati where true"
        If IsDate(dalladata.Text) Then
            Sql = Sql & " and fatturedati.datadoc >= " & str_to_date(dalladata.Text)
        End If
        If IsDate(alladata.Text) Then
            Sql = Sql & " and fatturedati.datadoc <= " & str_to_date(alladata.Text)
        End If


        Conn.Execute(Sql)

        'estrazione delle fatture
        Sql = ""
        Sql = Sql & "Select * from fatture where true"
        ' Only documents whose dizione is exactly one of these two values are imported.
        Sql = Sql & " and dizione in ('Fattura immediata','Fattura')"
        If IsDate(dalladata.Text) Then
            Sql = Sql & " and fatture.datadoc >= datevalue('" & dalladata.Text & "') "
        End If
        If IsDate(alladata.Text) Then
            Sql = Sql & " and fatture.datadoc <= datevalue('" & alladata.Text & "') "
        End If

        rs1.Open(Sql, Cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim Ln% = 0
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = rs1.RecordCount + 1
        Do Until rs1.EOF
            ProgressBar1.Value += 1
            Ln += 1
            ' A fresh one-row recordset is opened for each invoice only to get an updatable target
            ' for AddNew, and it is closed after Update.
            rs2.Open("Select * from fatturedati limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            rs2.AddNew()
            CopiaRecord(rs1, rs2)
            ' These assignments come after CopiaRecord, so they override copied values. codcliente
            ' takes idcliente, which 480 stored as the customer codice.
            rs2!codcliente = rs1!idcliente
            rs2!tipodocumento = "IMMEDIATA"
            rs2!tipomovimento = 0
            rs2!dettaglioaprezziivaesclusa = False

            rs2!Causaletrasporto = 1
            rs2!nettodapagare = rs1!nettodapagare
            If rs1!dizione.ToString.ToUpper Like "NOTA*" Then
                rs2!tipodocumentofe = "TD04"
            Else
                rs2!tipodocumentofe = "TD01"
            End If
            rs2!nfattura_completo = rs1!numdoc
            rs2!idpagamento = rs1!modpag
            ' Both nettodapagare and totalefattura come from the source nettodapagare.
            rs2!totalefattura = rs1!nettodapagare
            rs2!causale_d = "Vendita"
            rs2.Update()
            rs2.Close()
            Dim Np As Long = 0
            ' The newest idnumber is taken as the header just inserted, which is correct only if
            ' no other insert into fatturedati happens between Update and this query.
            Np = PrimoCampoPrimoRecord("Select idnumber from fatturedati order by idnumber desc limit 1", Nothing)
            'estraggo il dettaglio del documento
            Sql = ""
            Sql = Sql & "Select * from fatturedett where true"
            ' Source lines are found by the source invoice id, and 551 links each copy to the new
            ' destination header through numrecdati.
            Sql = Sql & " and idfattura= " & rs1!id

            Rsdett.Open(Sql, Cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until Rsdett.EOF
                rsdett2.Open("Select * from fatturearticoli limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                rsdett2.AddNew()
                CopiaRecord(Rsdett, rsdett2)
                rsdett2!numrecdati = Np
                rsdett2!quantità = Rsdett!quantità
                ' quantita2 is always zeroed, and no per-rate taxable or VAT totals are computed
                ' for the header after its lines are copied.
                rsdett2!quantita2 = 0
                rsdett2!prezzo_unitario = Rsdett!prezzo
                rsdett2!aliquota = Rsdett!aliquota
                rsdett2.Update()
                rsdett2.Close()
                Rsdett.MoveNext()
            Loop
            Rsdett.Close()
            rs1.MoveNext()
        Loop
        rs1.Close()
        MsgBox(Ln & " fattura importate", vbInformation)
        ' Reached only when every step succeeded, because an exception skips the page reset and
        ' the grid refresh.
        CurrentPage = 0
        Call RiempiGriglia()
        Finally
            Cn.Close()
        End Try

    End Sub

    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs)

        ' Opens the public site in the default browser.
        System.Diagnostics.Process.Start("https://www.fattureincloud.it")

    End Sub


End Class
