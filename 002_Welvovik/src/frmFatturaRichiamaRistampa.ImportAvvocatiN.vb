' Imports invoices and their reference data from a separate Access archive, whose path comes from
' the parameters record, into the main database reached through Conn. The import runs in a fixed
' order. First, payment terms and VAT rates are wiped and recopied. Next, the customers referenced
' by invoices in the date range are inserted or refreshed. Last, invoice headers in that range are
' deleted and rebuilt with their lines. Headers must exist before their lines, because each line
' links to its header through the newest idnumber. A second menu handler only forwards to the
' electronic invoice handler.
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports System
Imports System.IO
Imports System.Net.Mail
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Windows.Forms
Imports PdfiumViewer
Imports System.Drawing.Printing
Imports Microsoft.ReportingServices
Imports Microsoft.Reporting.WinForms
Imports Newtonsoft.Json
Imports Twilio
Imports Twilio.Types
Imports Twilio.Rest.Api.V2010.Account
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml
Imports System.Web
Imports Microsoft.ML
Imports Microsoft.ML.Data

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs)
        CreaFatturaElettronicaToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Reads the date range from dalladata and alladata, and writes any normalised or defaulted
    ''' values back into those text boxes.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs)
        Dim rspiano As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim rs As New ADODB.Recordset
        Dim rs2 As New ADODB.Recordset
        Dim rs0 As New ADODB.Recordset
        Dim rs3 As New ADODB.Recordset
        Dim conas As New ADODB.Recordset
        Dim ConArchivioAvvocatiN As New ADODB.Connection

        ' With no archive path, or a path to a missing file, the import silently does nothing.
        If Parametri.Fields("filearchivioavvocatin").Value = "" OrElse Not File.Exists(Parametri.Fields("filearchivioavvocatin").Value) Then
            Exit Sub
        End If
        ' Text that is not a date is passed through pdata and written back; if dalladata is still
        ' not a date, the range is defaulted below.
        If Not IsDate(dalladata.Text) Then dalladata.Text = pdata(dalladata.Text)
        If Not IsDate(alladata.Text) Then alladata.Text = pdata(alladata.Text)
        ConArchivioAvvocatiN.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Parametri.Fields("filearchivioavvocatin").Value & ";" & _
                                     "Jet OLEDB:Database Password=YOUR_DB_PASSWORD;" & _
                                     "Persist Security Info=False;"
        ' The connection is opened before the Try, so if opening fails the Finally block is not
        ' reached and the exception goes to the caller.
        ConArchivioAvvocatiN.Open()
        Try


        Dim sql As String = ""
        ' Only dalladata is tested here. When it is unusable, both bounds are set to the newest
        ' invoice date in the archive, so the import covers that single day. If bollette is empty,
        ' the bounds stay non-dates and every later query runs without a date filter.
        If Not IsDate(dalladata.Text) Then
            sql = ""
            sql = sql & "select top 1 * from bollette where true"
            sql = sql & " order by data desc"
            rs0.Open(sql, ConArchivioAvvocatiN, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rs0.BOF Then
                dalladata.Text = rs0.Fields("data").Value
                alladata.Text = rs0.Fields("data").Value
            End If
            rs0.Close()
        End If

        ' The target payment table is emptied. Each archive row is then copied into a new empty
        ' record created by RecordVuotoMysql.
        Conn.Execute("delete from pagamento")

        sql = ""
        sql = sql + "Select * from pagamento"

        rs.Open(sql, ConArchivioAvvocatiN, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        rs1.Open("Select  * from pagamento limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Do Until rs.EOF
            Dim idrec As Long = 0
            idrec = RecordVuotoMysql("pagamento", Conn, "id", 0)
            CopiaRecordMySql("pagamento", "pagamento", ConArchivioAvvocatiN, "id", rs.Fields("id").Value, idrec, "id", Conn)
            rs.MoveNext()
        Loop
        rs1.Close()
        rs.Close()

        ' VAT rates are replaced in the same way as payment terms.
        Conn.Execute("delete from tab_iva")

        sql = ""
        sql = sql + "Select * from tab_iva"

        rs.Open(sql, ConArchivioAvvocatiN, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        rs1.Open("Select   * from tab_iva limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Do Until rs.EOF
            Dim idrec As Long = 0
            idrec = RecordVuotoMysql("tab_iva", Conn, "id", 0)
            CopiaRecordMySql("tab_iva", "tab_iva", ConArchivioAvvocatiN, "id", rs.Fields("id").Value, idrec, "id", Conn)
            rs.MoveNext()
        Loop
        rs.Close()
        rs1.Close()

        ' Only customers referenced by an invoice in the date range are imported. The range uses
        ' Access datevalue syntax here, while the delete further down uses str_to_date on the main
        ' database.
        sql = ""
        sql = sql + "Select * from anagrafica"
        sql = sql & " where id in ("
        sql = sql & "select idanagrafica from bollette where true"

        If IsDate(dalladata.Text) Then
            sql = sql & " and bollette.data >= datevalue('" & dalladata.Text & "') "
        End If
        If IsDate(alladata.Text) Then
            sql = sql & " and bollette.data <= datevalue('" & alladata.Text & "') "
        End If
        sql = sql & ")"
        rs.Open(sql, ConArchivioAvvocatiN, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ProgressBar1.Value = 0
        ' A static cursor gives RecordCount up front; the extra step keeps Maximum at least 1 when
        ' there are no rows, and the increments never pass it.
        ProgressBar1.Maximum = rs.RecordCount + 1

        Do Until rs.EOF
            ProgressBar1.Value += 1
            ' A customer imported earlier has codice equal to the archive id, so it is reused and
            ' updated in place; otherwise a new empty record is created. This way repeated imports
            ' do not duplicate customers.
            rs1.Open("Select * from clienti where codice=" & rs.Fields("id").Value, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Dim idrec As Long = 0
            If rs1.BOF Then
                idrec = RecordVuotoMysql("clienti", Conn, "id", 0)
            Else
                idrec = rs1.Fields("id").Value
            End If
            CopiaRecordMySql("anagrafica", "clienti", ConArchivioAvvocatiN, "id", rs.Fields("id").Value, idrec, "id", Conn)
            sql = ""
            ' Each assignment starts with a comma, and Substring(1) drops the first one, e.g.
            ' ",codice=7,ragione='X'" becomes "codice=7,ragione='X'". The archive's cognome and
            ' nome go into ragione and ragione2.
            sql &= ",codice=" & rs.Fields("id").Value
            sql = sql & ",ragione='" & Rp(rs.Fields("cognome").Value) & "'"
            sql = sql & ",ragione2='" & Rp(rs.Fields("nome").Value) & "'"
            sql = sql & ",citta='" & Rp(rs.Fields("città").Value) & "'"
            Conn.Execute("update clienti set " & sql.Substring(1) & " where id=" & idrec)
            rs1.Close()
            rs.MoveNext()
        Loop
        rs.Close()


        sql = ""
        ' Invoice headers in the range are deleted before being rebuilt, so rerunning the import
        ' over the same range replaces them instead of adding copies. With no valid dates, "where
        ' true" deletes every header.
        sql = sql & "delete from fatturedati where true"
        If IsDate(dalladata.Text) Then
            sql = sql & " and fatturedati.datadoc >= " & str_to_date(dalladata.Text)
        End If
        If IsDate(alladata.Text) Then
            sql = sql & " and fatturedati.datadoc <= " & str_to_date(alladata.Text)
        End If

        Conn.Execute(sql)

        'importo tabella fatture secondo data
        sql = ""
        sql = sql + "Select * from bollette where true"

        If IsDate(dalladata.Text) Then
            sql = sql & " and bollette.data >= datevalue('" & dalladata.Text & "') "
        End If
        If IsDate(alladata.Text) Then
            sql = sql & " and bollette.data <= datevalue('" & alladata.Text & "') "
        End If

        rs0.Open(sql, ConArchivioAvvocatiN, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim i As Integer = 0
        ProgressBar1.Value = 0
        ProgressBar1.Maximum = rs0.RecordCount + 1
        Do Until rs0.EOF
            ProgressBar1.Value += 1
            i = i + 1

            rs2.Open("Select * from fatturedati limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            rs2.AddNew()
            ' CopiaRecord runs first, so the explicit assignments below take precedence over
            ' anything it copied. Every imported invoice becomes an immediate TD01 invoice with
            ' virtual stamp duty, payment id 1 and no withholding.
            CopiaRecord(rs0, rs2)
            rs2.Fields("tipodocumento").Value = "IMMEDIATA"
            rs2.Fields("datadoc").Value = rs0.Fields("data").Value
            rs2.Fields("numdoc").Value = rs0.Fields("nfattura").Value
            rs2.Fields("nfattura_completo").Value = rs0.Fields("nfattura").Value
            rs2.Fields("codcliente").Value = rs0.Fields("idanagrafica").Value
            rs2.Fields("tipomovimento").Value = 0
            rs2.Fields("Causaletrasporto").Value = 1
            rs2.Fields("dizione").Value = "Fattura"
            rs2.Fields("nettodapagare").Value = rs0.Fields("totale").Value
            rs2.Fields("impostadibollo").Value = rs0.Fields("bolli").Value
            rs2.Fields("bollovirtuale").Value = "SI"
            rs2.Fields("tipodocumentofe").Value = "TD01"
            rs2.Fields("importoritenuta").Value = 0
            rs2.Fields("idpagamento").Value = 1
            rs2.Fields("dettaglioaprezziivaesclusa").Value = 0
            rs2.Update()
            rs2.Close()

            Dim NumRecDati As Long = 0
            ' The new header's key is taken as the highest idnumber. This matches the row just
            ' written only while no other insert into fatturedati happens between Update and this
            ' query.
            NumRecDati = PrimoCampoPrimoRecord("Select idnumber from fatturedati order by idnumber desc limit 1", Nothing)

            rs3.Open("Select * from fatturearticoli limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' Each archive invoice has four amount slots. A slot with a zero amount produces no
            ' line, and every other slot becomes one line of quantity 1 priced at that amount with
            ' the slot's VAT code.
            For n As Integer = 1 To 4
                If rs0.Fields("importo" & n).Value <> 0 Then
                    Dim desc As String = rs0.Fields("descrizione" & n).Value
                    ' The slot description is looked up as a chart-of-accounts code, with quotes
                    ' doubled for the query. On a match, the line's description becomes the
                    ' account description, while codice keeps the raw slot value.
                    rspiano.Open("Select * from contpiano where codice='" & Replace(desc, "'", "''") & "'", ConArchivioAvvocatiN, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    If Not rspiano.BOF Then
                        desc = rspiano.Fields("descrizione").Value
                    End If
                    rspiano.Close()
                    rs3.AddNew()
                    rs3.Fields("numrecdati").Value = NumRecDati
                    rs3.Fields("codice").Value = rs0.Fields("descrizione" & n).Value
                    rs3.Fields("descrizione").Value = desc
                    rs3.Fields("quantità").Value = 1
                    rs3.Fields("quantita2").Value = 0
                    rs3.Fields("prezzo_unitario").Value = rs0.Fields("importo" & n).Value
                    rs3.Fields("aliquota").Value = rs0.Fields("codiceivaperfe" & n).Value
                    rs3.Update()
                End If
            Next
            rs3.Close()

            rs0.MoveNext()
        Loop
        rs0.Close()


        ' i counts archive invoices read, including those with no non-zero slot and therefore no
        ' lines.
        MsgBox(i & " fattura importate", MsgBoxStyle.Information)

        CurrentPage = 0
        RiempiGriglia()

        Finally
            ' Closes the archive connection whether the import finishes or throws partway.
            ConArchivioAvvocatiN.Close()
        End Try
    End Sub

End Class
