' Form utilities for the stock-movement history: administrative repair of article links, reports
' printed through xlsx templates, a shipment tracking lookup, a price-change list and an import of
' movements from a second MySQL database. Each menu or button handler builds its own SQL text,
' reads it through the shared connection Conn with an ADODB recordset and either updates tables
' directly or loads the rows into the grid of a throwaway FrmElenco. That form is then either
' shown or handed to Stampaxlsx for printing. F2 on several filter boxes opens TabellaDistinct on
' the storico or clienti table.
Imports System.IO
Imports System.Net
Imports ADODB

Partial Public Class Frmstorico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Relinks history rows to articles: for each storico row selected by the current CreaWhere
    ''' filter, it looks up magazz by the row's codice and writes that article's id into idarticolo.
    ''' Rows whose code has no article keep their old idarticolo. If several articles share a code,
    ''' the first one returned is used.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim rm As New ADODB.Recordset
        Dim rt As New ADODB.Recordset
        If MsgBox("Operazione sconsigliata di amministrazione. Continuare?", vbQuestion + vbOKCancel) = vbCancel Then Exit Sub

        ' CreaWhere must return the text that follows FROM, including its WHERE clause, because it
        ' is placed straight after "from" here and Button7 appends " and ..." to it.
        rm.Open("select storico.* from " & CreaWhere(), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do Until rm.EOF
            ' rt is reused: it is opened for each history row and closed again before the next
            ' MoveNext, so only one lookup recordset is open at a time.
            rt.Open("select * from magazz where codice='" & Rp(rm!codice) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rt.BOF Then
                Conn.Execute("update storico set idarticolo=" & rt!id & " where idnum=" & rm!idnum)
            End If
            rt.Close()
            rm.MoveNext()
        Loop
        rm.Close()
        MsgBox("Operazione completata", vbInformation)

    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' Monthly purchases: only rows with segno=1 are summed, grouped by year and month. Importo
        ' is the sum of quantita*costou per row, so a month with rows 2×3.50 and 4×1.00 gives
        ' Quantità 6 and Importo 11.
        MostraStatistica("Statistica acquisti mensile", "select year(storico.data) as Anno,month(storico.data) as Mese,sum(storico.quantita) as `Quantità`,sum(storico.quantita*storico.costou) as Importo from " & CreaWhere() & " and storico.segno=1 group by year(storico.data),month(storico.data) order by Anno,Mese")
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub nomeutente_KeyDown(sender As Object, e As KeyEventArgs) Handles nomeutente.KeyDown
        ' F2 opens the distinct-value picker for this box on the history table; the other F2
        ' handlers below differ only in the table name passed.
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, "Storico", "", True, "", "")
        End If
    End Sub
    Private Sub nomeutente_TextChanged(sender As Object, e As EventArgs) Handles nomeutente.TextChanged

    End Sub


    Private Sub Taglia_KeyDown(sender As Object, e As KeyEventArgs) Handles Taglia.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, "storico", "", True, "", "")
        End If
    End Sub

    Private Sub Taglia_TextChanged(sender As Object, e As EventArgs) Handles Taglia.TextChanged

    End Sub

    Private Sub RegistroHACCPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistroHACCPToolStripMenuItem.Click
        Dim rs As New ADODB.Recordset
        Dim condinz As String
        condinz = ""
        ' Builds the HACCP goods-received register: movements with tipomov=2 that have an expiry
        ' date, filtered by description and code prefix and by the optional date range.
        condinz = condinz + "Select storico.*,clienti.ragione from storico "
        ' A left join keeps movements whose codclifor matches no client; their supplier name comes
        ' out empty.
        condinz = condinz + " left join clienti on clienti.codice=storico.codclifor  "
        condinz = condinz + " where true "
        condinz = condinz + " and Storico.descrizione like '" + Rp(descrizioneiniziale.Text) + "%'"
        condinz = condinz + " and Storico.codice like '" + Rp(codiceiniziale.Text) + "%'"
        If IsDate(dalladata.Text) Then
            ' The date box is checked with IsDate, but MySQL parses the text as day/month/year, so
            ' "05/03/2024" means 5 March.
            condinz = condinz + " and data>=str_to_date('" & Rp(dalladata.Text) & "','%d/%m/%Y')"
        End If
        If IsDate(alladata.Text) Then
            condinz = condinz + " and data<=str_to_date('" & Rp(alladata.Text) & "','%d/%m/%Y')"
        End If
        condinz = condinz + " and not storico.datascadenza is null"
        condinz = condinz + " and tipomov=2"

        condinz = condinz + " order by data ,storico.idnum "
        rs.Open(condinz, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim f As New FrmElenco
        Dim i As Integer
        With f
            .griglia.Rows.Clear()
            .griglia.ColumnCount = 0
            .griglia.Columns.Add("id", "id")
            .griglia.Columns.Add("data", "Data")
            .griglia.Columns.Add("descrizione", "Descrizione")
            .griglia.Columns.Add("fornitore", "Fornitore")
            .griglia.Columns.Add("scadenza", "Scadenza")
            .griglia.Columns.Add("nfattura", "nfattura")
            .griglia.Columns.Add("conforme", "Conforme")

            ' i starts at -1 and is raised before each Rows.Add, so it always indexes the row just
            ' appended.
            i = -1
            Do Until rs.EOF
                i = i + 1
                .griglia.Rows.Add()
                .griglia.Rows(i).Cells("id").Value = rs!idnum
                .griglia.Rows(i).Cells("data").Value = Format(rs!data, "d")
                .griglia.Rows(i).Cells("descrizione").Value = rs!descrizione
                ' The supplier cell holds two lines: client name, then the carrier from
                ' dittatrasportatrice.
                .griglia.Rows(i).Cells("fornitore").Value = rs!ragione.ToString & vbLf & rs!dittatrasportatrice
                ' The expiry cell is left blank when datascadenza does not read as a date, even
                ' though the query excludes NULL expiries.
                If IsDate(rs!datascadenza.Value) Then
                    .griglia.Rows(i).Cells("scadenza").Value = Format(rs!datascadenza, "d")
                End If

                .griglia.Rows(i).Cells("nfattura").Value = rs!numerodoc & vbLf & rs!lotto
                ' Every row is printed as conforming; no field is checked for this column.
                .griglia.Rows(i).Cells("conforme").Value = "SI"
                rs.MoveNext()
            Loop
            rs.Close()
            Dim rpdf As String
            rpdf = My.Application.Info.DirectoryPath & "\assets\haccpallegato1b.pdf"
            ' The form is never shown; its grid only carries the rows to Stampaxlsx, which uses
            ' the xlsx template under filecampione with the PDF path under assets.
            Stampaxlsx(My.Application.Info.DirectoryPath & "\filecampione\haccpallegato1b.xlsx", f, Nothing, "", True, rpdf, True, 1, False)
            ' The PDF is opened only if the print step actually produced the file; otherwise only
            ' the completion message appears.
            If File.Exists(rpdf) Then
                Process.Start(rpdf)
            End If
        End With
        f.Dispose()
        MsgBox("Stampa completata", vbInformation)
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        '''questo è il fornitore!!!
        Dim rs As New ADODB.Recordset


        Dim condinz As String

        condinz = ""
        ' Supplier register for HACCP: visible clients of type 'F', sorted by company name.
        condinz = condinz + "Select *  from clienti where true "
        condinz = condinz + " and tipo='F' "
        condinz = condinz + " and nonvisibile=0"

        condinz = condinz + " order by ragione "


        rs.Open(condinz, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim f As New FrmElenco
        Dim i As Integer


        With f
            .griglia.Rows.Clear()
            .griglia.ColumnCount = 0
            .griglia.Columns.Add("id", "id")
            .griglia.Columns.Add("numero", "Numero")
            .griglia.Columns.Add("Ragione", "Ragione")
            .griglia.Columns.Add("Indirizzo", "Indirizzo")
            .griglia.Columns.Add("città", "Città")
            .griglia.Columns.Add("Partita iva", "Partita iva")
            .griglia.Columns.Add("Telefono", "Telefono")

            i = -1
            Do Until rs.EOF
                i = i + 1
                .griglia.Rows.Add()
                .griglia.Rows(i).Cells("id").Value = rs!codice
                ' Numero is a 1-based running count (i+1), so the first supplier prints as 1
                ' regardless of its codice.
                .griglia.Rows(i).Cells("numero").Value = i + 1
                .griglia.Rows(i).Cells("Ragione").Value = rs!Ragione
                .griglia.Rows(i).Cells("Indirizzo").Value = rs!Indirizzo
                ' City, postal code and province are joined with spaces into one column.
                .griglia.Rows(i).Cells("città").Value = rs!Citta.ToString & " " & rs!Cap & " " & rs!Provincia
                .griglia.Rows(i).Cells("Partita iva").Value = rs!Partitaiva
                .griglia.Rows(i).Cells("Telefono").Value = rs!telefono
                rs.MoveNext()
            Loop
            rs.Close()
            Dim rpdf As String
            rpdf = My.Application.Info.DirectoryPath & "\assets\haccpallegato1a.pdf"
            ' Same print path as the register above, but with the "1a" template and PDF names.
            Stampaxlsx(My.Application.Info.DirectoryPath & "\filecampione\haccpallegato1a.xlsx", f, Nothing, "", True, rpdf, True, 1, False)
            If File.Exists(rpdf) Then
                Process.Start(rpdf)
            End If
        End With
        f.Dispose()
        MsgBox("Stampa completata", vbInformation)
    End Sub

    Private Sub Vettore_KeyDown(sender As Object, e As KeyEventArgs) Handles DataScadenza.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, "storico", "", True, "", "")
        End If
    End Sub

    Private Sub Vettore_TextChanged(sender As Object, e As EventArgs) Handles DataScadenza.TextChanged

    End Sub


    Private Sub numerospedizione_KeyDown(sender As Object, e As KeyEventArgs) Handles numerospedizione.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, "storico", "", True, "", "")
        End If
    End Sub

    Private Sub numerospedizione_TextChanged(sender As Object, e As EventArgs) Handles numerospedizione.TextChanged

    End Sub


    Private Sub check_bda_Click(sender As Object, e As EventArgs) Handles check_bda.Click
        Dim link As String
        ' The placeholders are replaced with the branch code and contract code from the saved
        ' defaults and with the number typed in SubLotto, giving the carrier's XML tracking query.
        link = "https://wwwdr.gls-italy.com/XML/get_xml_track.php?locpartenza=<siglasede>&bda=<numerobda>&CodCli=<codicecontratto>"
        link = link.Replace("<siglasede>", LeggiValoredefault("glssiglasede", 0))
        link = link.Replace("<numerobda>", SubLotto.Text)
        link = link.Replace("<codicecontratto>", LeggiValoredefault("glscodicecontratto", 0))
        Dim wc As New WebClient()

        Dim xmlString As String = ""

        Me.Cursor = Cursors.WaitCursor
        Try
            ' Any download or XML parse error goes to the Catch below, which shows the message and
            ' restores the cursor.
            xmlString = wc.DownloadString(link)
            Dim xmlDoc As New Xml.XmlDocument
            xmlDoc.LoadXml(xmlString)

            Dim nodeList = xmlDoc.SelectNodes("//SPEDIZIONE")
            Dim f As New FrmElenco
            With f.griglia
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                .RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                ' Field names are taken from the children of the first SPEDIZIONE node and then
                ' looked up by name in every shipment node, so a later node missing one of those
                ' children makes SelectSingleNode return Nothing and ends up in the Catch.
                Dim node = xmlDoc.SelectSingleNode("//SPEDIZIONE")
                .ColumnCount = 0
                .Rows.Clear()
                .Columns.Add("nome campo", "Nome campo")
                .Columns.Add("valore", "Valore")

                Dim i As Integer
                i = -1
                ' For each shipment, one blank row is added as a separator, then one name/value
                ' row for each field.
                For Each xmlAttrib In nodeList
                    i = i + 1
                    .Rows.Add()
                    For k = 0 To node.ChildNodes.Count - 1
                        .Rows.Add()
                        .Rows(.RowCount - 1).Cells("nome campo").Value = node.ChildNodes(k).Name
                        .Rows(.RowCount - 1).Cells("valore").Value = xmlAttrib.SelectSingleNodE(node.ChildNodes(k).Name).InnerText
                    Next k
                Next

                ' i stays -1 when the response has no SPEDIZIONE node; then no dialog is shown and
                ' the handler ends silently.
                If i > -1 Then
                    Me.Cursor = Cursors.Default
                    f.ShowDialog()
                End If
            End With
            f.Dispose()

        Catch ex As Exception
            MsgBox(ex.Message, vbCritical)
            Me.Cursor = Cursors.Default
            Exit Sub

        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub bda_KeyDown(sender As Object, e As KeyEventArgs) Handles SubLotto.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, "storico", "", True, "", "")
        End If
    End Sub

    Private Sub bda_TextChanged(sender As Object, e As EventArgs) Handles SubLotto.TextChanged

    End Sub

    Private Sub città_KeyDown(sender As Object, e As KeyEventArgs) Handles citta.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, "Clienti", "", True, "", "")
        End If
    End Sub

    Private Sub città_TextChanged(sender As Object, e As EventArgs) Handles citta.TextChanged

    End Sub


    Private Sub numeroseriale_KeyDown(sender As Object, e As KeyEventArgs) Handles numeroseriale.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, "storico", "", True, "", "")
        End If
    End Sub

    Private Sub numeroseriale_TextChanged(sender As Object, e As EventArgs) Handles numeroseriale.TextChanged

    End Sub

    Private Sub ControlloPrezziModificatiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ControlloPrezziModificatiToolStripMenuItem.Click
        Dim rs As New ADODB.Recordset
        Dim condinz As String
        condinz = ""
        ' Lists logged price changes joined to their article, optionally limited by the same date
        ' range boxes as the other reports.
        condinz = condinz + "Select magazz.descrizione,magazz.codice,magazzprezzimodificati.*  from magazzprezzimodificati inner join magazz on magazz.id=magazzprezzimodificati.idarticolo where true "

        If IsDate(dalladata.Text) Then
            condinz = condinz + " and data>=str_to_date('" & Rp(dalladata.Text) & "','%d/%m/%Y')"
        End If
        If IsDate(alladata.Text) Then
            condinz = condinz + " and data<=str_to_date('" & Rp(alladata.Text) & "','%d/%m/%Y')"
        End If

        condinz = condinz + " order by descrizione "
        rs.Open(condinz, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim f As FrmElenco
        Dim i As Integer
        f = New FrmElenco
        With f
            .griglia.Rows.Clear()
            .griglia.ColumnCount = 0
            .griglia.Columns.Add("id", "id")
            .griglia.Columns.Add("data", "Data")
            .griglia.Columns.Add("codice", "Codice")
            .griglia.Columns.Add("descrizione", "Descrizione")
            .griglia.Columns.Add("prezzo prima", "prezzo prima")
            .griglia.Columns.Add("prezzo dopo", "Prezzo dopo")
            ' The hidden id column receives the article code, not an id.
            .griglia.Columns("id").Visible = False
            i = -1
            Do Until rs.EOF
                i = i + 1
                .griglia.Rows.Add()
                .griglia.Rows(i).Cells("id").Value = rs!codice
                .griglia.Rows(i).Cells("data").Value = Format(rs!data, "d")
                .griglia.Rows(i).Cells("codice").Value = rs!codice
                .griglia.Rows(i).Cells("descrizione").Value = rs!descrizione
                ' The two price columns use different format strings, SFormato and SFormatop.
                .griglia.Rows(i).Cells("prezzo prima").Value = Format(rs!prezzoprima, SFormato)
                .griglia.Rows(i).Cells("prezzo dopo").Value = Format(rs!prezzodopo, SFormatop)
                rs.MoveNext()
            Loop
            rs.Close()
            f.ShowDialog()
        End With
        f.Dispose()
    End Sub

    Private Sub ImportMovimentiDaAltroDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportMovimentiDaAltroDatabaseToolStripMenuItem.Click


    End Sub

    Private Sub TestoG1_TextChanged(sender As Object, e As EventArgs) Handles codfornitoreda.TextChanged
        ' Runs IdClienteModifica on the supplier code box and Label36 whenever the supplier code
        ' changes.
        IdClienteModifica(sender, Label36)
    End Sub



    ''' <summary>
    ''' Imports movements from a second MySQL database into the local storico. The Tablet and
    ''' Notepad menu items share this handler; each one's Tag is used as the prefix of the parameter
    ''' file name, so each item reads its own file.
    ''' </summary>
    Private Sub TabletToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TabletToolStripMenuItem.Click, NotepadToolStripMenuItem.Click
        Dim rs As New ADODB.Recordset, rs1 As New ADODB.Recordset

        Dim cn1 As New ADODB.Connection

        ' Without the parameter file the import quietly does nothing.
        If Not File.Exists(My.Application.Info.DirectoryPath & "\" & sender.tag & "parametrimysql2.txt") Then
            Exit Sub
        End If

        Dim ipserver As String
        Dim dbname As String
        Dim uname As String
        Dim passw1 As String
        Dim driver As String

        ipserver = ""
        dbname = ""
        uname = ""
        passw1 = ""
        driver = ""


        Dim textFromFile = File.ReadAllLines(My.Application.Info.DirectoryPath & "\" & sender.tag & "parametrimysql2.txt")

        Dim stringaparametri As String
        stringaparametri = ""

        ' Each line is expected as key=value with keys driver, database, server, user and
        ' password. Keys are matched case-insensitively after trimming, values are kept as
        ' written, and unknown keys are ignored.
        For Each riga As String In textFromFile
            stringaparametri = stringaparametri + riga + ";"
            Dim wpar() As String = riga.Split(New Char() {"="c}, 2)
            ' Only lines with an "=" are used, and the value is everything after the first one.
            If wpar.Length = 2 Then
                Select Case wpar(0).Trim.ToLower
                    Case "driver"
                        driver = wpar(1)
                    Case "database"
                        dbname = wpar(1)
                    Case "server"
                        ipserver = wpar(1)
                    Case "user"
                        uname = wpar(1)
                    Case "password"
                        passw1 = wpar(1)
                End Select
            End If
        Next

        ' StringaConnessioneMySql is not local, so after this handler runs it holds the string for
        ' the second database. The port is always 3306, whatever the file says.
        StringaConnessioneMySql = ""

        StringaConnessioneMySql = StringaConnessioneMySql + "driver=" + driver + ";"
        StringaConnessioneMySql = StringaConnessioneMySql + "server=" + ipserver + ";"
        StringaConnessioneMySql = StringaConnessioneMySql + "user=" + uname + ";"
        StringaConnessioneMySql = StringaConnessioneMySql + "database=" + dbname + ";"
        StringaConnessioneMySql = StringaConnessioneMySql + "port=3306;"
        StringaConnessioneMySql = StringaConnessioneMySql + "password=" + passw1

        ' A client-side cursor lets the recordset below report RecordCount for the prompt and the
        ' progress bar.
        cn1.CursorLocation = CursorLocationEnum.adUseClient
        cn1.Open(StringaConnessioneMySql)

        Dim riuscite As Integer
        Dim totale As Integer
        Dim importate As Integer
        riuscite = 0
        totale = 0
        importate = 0
        Dim condizione As String
        condizione = ""
        condizione = condizione + "select * from storico where true "
        ' Only source rows not yet flagged as imported are read, so a repeated run skips movements
        ' already copied.
        condizione = condizione + " and   importdaaltratabella=0 "

        If IsDate(dalladata.Text) Then
            ' The date limits are added only when the boxes parse as dates, through the
            ' str_to_date helper rather than the MySQL function used elsewhere.
            condizione = condizione & " and data>=" & str_to_date(dalladata.Text)
        End If
        If IsDate(alladata.Text) Then
            condizione = condizione & " and data<=" & str_to_date(alladata.Text)
        End If

        condizione = condizione + " order by idnum"
        rs1.Open(condizione, cn1, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' Moving to the last record and back ensures RecordCount is filled before it is read; an
        ' empty set is left alone.
        If Not rs1.BOF Then
            rs1.MoveLast()
            rs1.MoveFirst()
        End If

        ' Maximum is one above the count because Value is set to totale before each row, starting
        ' at 0. With 5 rows, Maximum is 6 and Value goes 0 to 4.
        ProgressBar1.Maximum = rs1.RecordCount + 1
        ProgressBar1.Value = 0
        If rs1.RecordCount = 0 Then
            MsgBox("Nessun movimento da importare", vbInformation)
            rs1.Close()
            cn1.Close()
            Exit Sub
        End If
        If MsgBox("Iimport n. " & rs1.RecordCount & " movimenti di articoli da altro database. Continuare?", vbQuestion + vbYesNo) = vbNo Then
            rs1.Close()
            cn1.Close()
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim rp As Long
        Try
        Do Until rs1.EOF
            ProgressBar1.Value = totale
            ' RecordVuotoMysql is called on the local storico, and the value it returns is passed
            ' as the target key for copying the source row with the same idnum.
            rp = RecordVuotoMysql("storico", Conn, "idnum", 0)
            CopiaRecordMySql("storico", "Storico", cn1, "idnum", rs1("idnum").Value, rp, "idnum", Conn)
            riuscite = riuscite + 1
            Dim ss As String
            ss = ""
            ' The leading comma is removed by Substring(1), so the update reads
            ' "esistenza1=esistenza1-<quantity>". Each imported movement lowers the local stock of
            ' its idarticolo by its quantity.
            ss = ss + ",esistenza1=esistenza1-" + RValuta(CdblX(rs1("quantita").Value))
            Conn.Execute("update magazz set " & ss.Substring(1) & " where id=" & rs1("idarticolo").Value)
            ' The source row is flagged only after the copy and the stock update, so a row that
            ' fails part way stays unflagged and is picked up again by the next run.
            cn1.Execute("update storico set importdaaltratabella=1 where idnum=" & rs1("idnum").Value)
            totale = totale + 1
            rs1.MoveNext()
        Loop
        Finally
            rs1.Close()
            cn1.Close()
            Me.Cursor = Cursors.Default
        End Try
        ' riuscite counts rows that got past the copy call.
        MsgBox("Movimenti elaborati: " & riuscite, vbInformation)
    End Sub
End Class
