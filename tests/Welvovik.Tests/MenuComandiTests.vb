Imports System.IO
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' I comandi di frmmenu (listino clienti, planning, miglior prezzo di acquisto,
''' parametri etichette, esportazioni e servizi), dal menu come li apre il programma.
''' </summary>
<Collection("Menu")>
Public Class MenuComandiTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so this reset runs before each one. Deleting
    ''' with LIKE 'CMDTEST%' also clears articles that single tests create (CMDTEST5, CMDTEST8,
    ''' CMDTEST9), so a rerun never meets a duplicate code. CMDTEST1 is then inserted fresh with
    ''' price 1 = 10, price 2 = 8 and cost 3.
    ''' </summary>
    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
        TipoUtente = 1
        Conn.Execute("delete from magazz where codice like 'CMDTEST%'")
        Conn.Execute("insert into magazz (codice, descrizione, prezzo1, prezzo2, costo) values ('CMDTEST1','ZAPPA CMD',10,8,3)")
        ' The three client codes are only removed here; each test inserts the ones it needs, so
        ' the inserts cannot clash with rows left by an earlier run.
        Conn.Execute("delete from clienti where codice in (91001,91002,91003)")
    End Sub

    ' Nell'elenco (FrmListaGen) sceglie la riga con quel codice, come il doppio clic.
    Private Shared Sub Scegli(l As FrmListaGen, codice As Long)
        ' Column 0 of every row is compared with the wanted code, and the loop does not stop at a
        ' match. The choice is made by writing the code into ActControl.Text. If no row matches,
        ' nothing is written.
        For i = 0 To l.Lista.RowCount - 1
            If CLng(l.Lista(0, i).Value) = codice Then ActControl.Text = codice
        Next
    End Sub

    ' Le righe di FrmElenco aperto dall'azione, colonna per colonna.
    Private Shared Function RigheElenco(azione As Action) As List(Of String)
        ' The reader function skips the grid's new-row placeholder and joins each row's cells with
        ' "|". Convert.ToString turns empty cells into "", so a row A, B, (null) becomes "A|B|".
        ' The tests then search these strings for column sequences such as "CMDTEST1|ZAPPA CMD|…".
        Return AnagraficaTests.LeggiModale(Of FrmElenco)(azione,
            Function(f) f.griglia.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)))).ToList)
    End Function

    <Fact>
    Public Sub ListinoClientiAlPrezzoDelListinoDelCliente()
        ' The client is on price list 2, so the expected row carries CMDTEST1's price 2 (8), not
        ' price 1 (10).
        Conn.Execute("insert into clienti (codice, ragione, tipo, listino) values (91001,'CLIENTE LISTINO DUE','C',2)")
        Dim menu As New frmmenu
        ' The order of the nested calls matters. The menu item first opens FrmListaGen, where
        ' Scegli picks client 91001. Only after that does the FrmElenco appear whose rows
        ' RigheElenco reads.
        Dim righe = RigheElenco(Sub() ConMaschera(Of FrmListaGen)(Sub() menu.ListinoToolStripMenuItem.PerformClick(), Sub(l) Scegli(l, 91001)))
        menu.Dispose()
        Assert.Contains(righe, Function(r) r.Contains("CMDTEST1|ZAPPA CMD|" & Format(8, SFormato)))
    End Sub

    <Fact>
    Public Sub PianoDiLavoroDelGiornoEDelTecnico()
        Conn.Execute("delete from chiamate where motivo like 'CMDTEST%'")
        Conn.Execute("delete from tecnici where nominativo='TECNICO CMD'")
        Conn.Execute("insert into tecnici (nominativo) values ('TECNICO CMD')")
        ' This relies on the technician just inserted having the highest id.
        Dim idtecnico = CLng(Valore("select max(id) from tecnici"))
        ' Three calls are set up: today for this technician, today for technician 0, and tomorrow
        ' with no technician. The daily plan should list the two calls for today, and the filtered
        ' plan only the first.
        Conn.Execute("insert into chiamate (dataappuntamento, orainizio, orafine, motivo, idtecnico) values (curdate(),'09:00','10:00','CMDTEST CALDAIA'," & idtecnico & ")")
        Conn.Execute("insert into chiamate (dataappuntamento, orainizio, orafine, motivo, idtecnico) values (curdate(),'11:00','12:00','CMDTEST ALTRO',0)")
        Conn.Execute("insert into chiamate (dataappuntamento, orainizio, orafine, motivo) values (date_add(curdate(), interval 1 day),'09:00','10:00','CMDTEST DOMANI')")
        Dim menu As New frmmenu
        ' The calendar is set to the same day that curdate() gives the inserted calls, so the
        ' daily plan covers them.
        menu.MonthCalendar1.SetDate(Today)
        ' Only rows containing CMDTEST are kept, so other calls already in the archive do not
        ' change the counts. The first kept row is expected to be the 09:00 call.
        Dim giorno = RigheElenco(Sub() menu.PianoDiLavoroGiornalieroToolStripMenuItem.PerformClick()).Where(Function(r) r.Contains("CMDTEST")).ToList
        Dim filtro = RigheElenco(Sub() ConMaschera(Of FrmListaGen)(Sub() menu.PianoDiLavoroConFiltroToolStripMenuItem.PerformClick(), Sub(l) Scegli(l, idtecnico))).Where(Function(r) r.Contains("CMDTEST")).ToList
        ' The zoom command is checked only through the half-hour height it leaves on the day view.
        menu.PlanningZoomToolStripMenuItem.PerformClick()
        Assert.Equal(18, menu.DayView1.HalfHourHeight)
        menu.Dispose()
        Assert.Equal(2, giorno.Count)
        Assert.Contains("09:00|10:00", giorno(0))
        Assert.Single(filtro)
        Assert.Contains("CMDTEST CALDAIA|TECNICO CMD", filtro(0))
    End Sub

    <Fact>
    Public Sub MigliorPrezzoDiAcquistoConIlSuoFornitore()
        Conn.Execute("insert into clienti (codice, ragione, tipo) values (91002,'FORNITORE CARO','F'),(91003,'FORNITORE ECONOMICO','F')")
        Dim id = CLng(Valore("select id from magazz where codice='CMDTEST1'"))
        ' There are two purchases (tipomov 2) at 3.5 and 2.75 from different suppliers, and one
        ' tipomov 1 row at cost 1. The single expected row at 2.75 with FORNITORE ECONOMICO shows
        ' that the tipomov 1 row is not taken as a purchase and that the lowest cost wins.
        Conn.Execute("insert into storico (idarticolo, tipomov, codice, data, quantita, costou, codclifor) values (" & id & ",2,'CMDTEST1','2026-01-10',5,3.5,91002),(" & id & ",2,'CMDTEST1','2026-02-10',5,2.75,91003),(" & id & ",1,'CMDTEST1','2026-02-11',1,1,91002)")
        Dim menu As New frmmenu
        Dim righe = RigheElenco(Sub() menu.ToolStripMenuItem63.PerformClick()).Where(Function(r) r.Contains("CMDTEST1")).ToList
        menu.Dispose()
        Assert.Single(righe)
        Assert.Contains(Format(2.75, SFormato) & "|FORNITORE ECONOMICO|10/02/2026", righe(0))
    End Sub

    <Fact>
    Public Sub ParametriEtichetteScriveIlFileCheLeggeLaStampa()
        ' The file is deleted first, so the values read back can only come from the save done
        ' below.
        Dim nomefile = My.Application.Info.DirectoryPath & "\assets\etichette.txt"
        File.Delete(nomefile)
        Dim menu As New frmmenu
        ConMaschera(Of frmParametrietichetta)(Sub() menu.ToolStripMenuItem17.PerformClick(),
            Sub(f)
                ' Grid column 1 holds the values. Rows 2 and 3 become the column and row counts.
                ' In row 22 ("1,2,30,10") the third value becomes the barcode width, and row 26
                ' gives the struck-through price position.
                f.griglia(1, 2).Value = "3"
                f.griglia(1, 3).Value = "8"
                f.griglia(1, 22).Value = "1,2,30,10"
                f.griglia(1, 26).Value = "12"
                Clic(f.btn_salva)
            End Sub)
        menu.Dispose()
        ' EtichetteStampa reads the same file that the parameters form wrote, so this checks the
        ' writer and the reader together.
        Dim p = New EtichetteStampa(nomefile)._parametri
        File.Delete(nomefile)
        Assert.Equal(3, p.NColonne)
        Assert.Equal(8, p.NRighe)
        ' CInt rounds the scaled values: 30 × 2.8346… = 85.04 gives 85, and 12 × 2.8346… = 34.02
        ' gives 34.
        Assert.Equal(CInt(30 * 2.834645572662354), p.Barcode_w)
        Assert.Equal(CInt(12 * 2.834645572662354), p.x_prezzoBarrato)
    End Sub

    ' Punta l'impostazione del programma (My.Settings) a un indirizzo di questa macchina.
    Private Shared Sub Impostazione(nome As String, valore As String)
        ' The settings class is reached by reflection through its shared Default instance.
        Dim s = CType(GetType(frmmenu).Assembly.GetType("Welvovik.My.MySettings").GetProperty("Default").GetValue(Nothing), Configuration.ApplicationSettingsBase)
        ' The value is set through the indexer and not saved. It stays in memory for the rest of
        ' the test process, which is where the menu commands read it.
        s(nome) = valore
    End Sub

    ' Un servizio HTTP su 127.0.0.1 che risponde con il testo dato; restituisce il suo indirizzo e
    ' mette in richiesta la prima riga della domanda.
    Private Shared Function ServizioHttp(testo As String, richiesta As Text.StringBuilder) As String
        ' Port 0 lets the system pick a free port. The listener is started before the task runs,
        ' so the returned URL accepts connections at once.
        Dim ascolto As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ascolto.Start()
        Threading.Tasks.Task.Run(Sub()
                           ' Only one client is ever accepted. A second request to the same URL
                           ' would find no listener after Stop.
                           Using c = ascolto.AcceptTcpClient(), flusso = c.GetStream(), r As New StreamReader(flusso)
                               ' The first line is the HTTP request line that the tests compare,
                               ' for example "GET /library/reportfattura.rdlc HTTP/1.1".
                               richiesta.Append(r.ReadLine())
                               ' The headers are skipped up to the blank line. In VB, Nothing
                               ' compares equal to "", so the loop also ends if the stream closes
                               ' early.
                               Do While r.ReadLine() <> ""
                               Loop
                               Dim corpo = Text.Encoding.UTF8.GetBytes(testo)
                               ' Content-Length is the byte count of the UTF-8 body, not its
                               ' character count.
                               Dim testa = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: " & corpo.Length & vbCrLf & vbCrLf)
                               flusso.Write(testa, 0, testa.Length)
                               flusso.Write(corpo, 0, corpo.Length)
                           End Using
                           ascolto.Stop()
                       End Sub)
        Return "http://127.0.0.1:" & CType(ascolto.LocalEndpoint, Net.IPEndPoint).Port & "/"
    End Function

    <Fact>
    Public Sub DownloadLibraryScaricaIlReportFatturaDoveLoLeggeIlProgramma()
        Dim nomefile = My.Application.Info.DirectoryPath & "\assets\reportfattura.rdlc"
        File.Delete(nomefile)
        Dim richiesta As New Text.StringBuilder
        ' The URL ends in "library/", and the program appends the file name, which gives the
        ' request path asserted below.
        Impostazione("UrlDownloadLibrary", ServizioHttp("<Report/>", richiesta) & "library/")
        Dim menu As New frmmenu
        Dim testi = ConMessaggi(Sub() menu.ReportFatturaToolStripMenuItem.PerformClick())
        menu.Dispose()
        ' The StringBuilder is filled on the server task. It is read only after the menu command
        ' has finished downloading.
        Assert.Equal("GET /library/reportfattura.rdlc HTTP/1.1", richiesta.ToString)
        ' The body the service returned is expected verbatim in the assets file. The file is
        ' deleted afterwards, so later runs start without it.
        Assert.Equal("<Report/>", File.ReadAllText(nomefile))
        File.Delete(nomefile)
        Assert.StartsWith("File scaricato", testi.Single)
    End Sub

    <Fact>
    Public Sub IpPubblicoEPrivatoDalServizioDiQuestaMacchina()
        Dim richiesta As New Text.StringBuilder
        ' The service body ends with a line feed, but the message is expected to contain the
        ' address without it. The private address depends on the machine, so only its label is
        ' checked.
        Impostazione("UrlIpPubblico", ServizioHttp("203.0.113.7" & vbLf, richiesta) & "ip")
        Dim menu As New frmmenu
        Dim testi = ConMessaggi(Sub() menu.ToolStripMenuItem39.PerformClick())
        menu.Dispose()
        Assert.Contains("Ip pubblico: 203.0.113.7", testi.Single)
        Assert.Contains("Ip privato: ", testi.Single)
    End Sub

    <Fact>
    Public Sub AllineaSegnoInStoricoDallaCausale()
        Conn.Execute("delete from causalimovimenti where descrizione='CAUSALE CMD'")
        ' The movement type carries segno1 = -1, while the storico row below is written with segno
        ' 1. The command must copy the sign from the type.
        Conn.Execute("insert into causalimovimenti (descrizione, segno1) values ('CAUSALE CMD',-1)")
        Dim idcausale = CLng(Valore("select max(id) from causalimovimenti"))
        Conn.Execute("insert into storico (codice, data, tipomov, segno, quantita) values ('CMDTEST1',curdate()," & idcausale & ",1,2)")
        Dim menu As New frmmenu
        ConMessaggi(Sub() menu.ToolStripMenuItem49.PerformClick(), DialogResult.Yes)
        menu.Dispose()
        Assert.Equal(-1, CInt(Valore("select segno from storico where codice='CMDTEST1' and tipomov=" & idcausale)))
    End Sub

    <Fact>
    Public Sub AllineaScontoInStoricoDallaRigaDelDocumento()
        Conn.Execute("delete from fatturearticoli where codcliente=91001")
        ' Discounts of 10 and 5 on 100 are applied in cascade: 100 × 0.90 = 90, then 90 × 0.95 =
        ' 85.5, which is the expected prezzou with both discounts copied.
        Conn.Execute("insert into fatturearticoli (numrecdati, codcliente, prezzo_unitario, sconto1, sconto2) values (99001,91001,100,10,5)")
        Dim idpos = CLng(Valore("select max(idpos) from fatturearticoli"))
        ' Earlier CMDTEST1 movements are cleared so that the single-value query below reads only
        ' this row.
        Conn.Execute("delete from storico where codice='CMDTEST1'")
        Conn.Execute("insert into storico (codice, data, quantita, prezzou, scontov1, idnumberfattura, idfatturearticoli) values ('CMDTEST1',curdate(),1,100,0,99001," & idpos & ")")
        Dim menu As New frmmenu
        ConMessaggi(Sub() menu.ToolStripMenuItem41.PerformClick(), DialogResult.Yes)
        menu.Dispose()
        Assert.Equal("10|5|85.5000", Valore("select concat(scontov1,'|',scontov2,'|',prezzou) from storico where codice='CMDTEST1'").ToString)
    End Sub

    <Fact>
    Public Sub AllineaNumeriFatturaAlFormatoZeri()
        Conn.Execute("delete from fatturedati where codcliente=91001")
        ' Number 12 with letter "A/" is expected to become "A0000012": the letter without its
        ' slash, then the number padded with zeros to seven digits.
        Conn.Execute("insert into fatturedati (codcliente, numdoc, lettera, nfattura_completo) values (91001,'12','A/','12/A/')")
        Dim menu As New frmmenu
        ConMessaggi(Sub() menu.ToolStripMenuItem85.PerformClick(), DialogResult.Yes)
        menu.Dispose()
        Assert.Equal("A0000012", Valore("select nfattura_completo from fatturedati where codcliente=91001").ToString)
    End Sub

    <Fact>
    Public Sub AdeguaRicaricheFisseAlleRicaricheAttuali()
        Conn.Execute("delete from tab_iva where codice=922")
        Conn.Execute("insert into tab_iva (codice, descrizione, aliquota) values (922,'IVA 22',22)")
        ' The prices include VAT at 22%, and the expected markups are reached through the net
        ' price. 15.25 / 1.22 = 12.5, and 12.5 over cost 10 is 25. 14.64 / 1.22 = 12 gives 20. A
        ' zero price gives -100.
        Conn.Execute("update magazz set codiceiva=922, costo=10, prezzo1=15.25, prezzo2=14.64, prezzo3=0 where codice='CMDTEST1'")
        Dim menu As New frmmenu
        ConMessaggi(Sub() menu.ToolStripMenuItem96.PerformClick(), DialogResult.Yes)
        menu.Dispose()
        Assert.Equal(25, CInt(Valore("select ricaricafissa1 from magazz where codice='CMDTEST1'")))
        Assert.Equal(20, CInt(Valore("select ricaricafissa2 from magazz where codice='CMDTEST1'")))
        Assert.Equal(-100, CInt(Valore("select ricaricafissa3 from magazz where codice='CMDTEST1'")))
    End Sub

    <Fact>
    Public Sub AzzeraAppuntamentiTogliDataEOreAlleChiamate()
        Conn.Execute("delete from chiamate where motivo like 'CMDTEST%'")
        Conn.Execute("insert into chiamate (dataappuntamento, orainizio, orafine, motivo) values (curdate(),'09:00','10:00','CMDTEST AZZERA')")
        Dim menu As New frmmenu
        ConMessaggi(Sub() menu.AzzeraAppuntamentiToolStripMenuItem.PerformClick(), DialogResult.Yes)
        menu.Dispose()
        ' The call must survive with its date set to null and its start time emptied. The second
        ' count confirms it was not deleted.
        Assert.Equal(0, CInt(Valore("select count(*) from chiamate where motivo='CMDTEST AZZERA' and (dataappuntamento is not null or orainizio<>'')")))
        Assert.Equal(1, CInt(Valore("select count(*) from chiamate where motivo='CMDTEST AZZERA'")))
    End Sub

    <Fact>
    Public Sub ExportAnagraficaInExcelEInCsv()
        Dim xlsx = Path.Combine(Path.GetTempPath, "cmdtest-anagrafica.xlsx")
        Dim csv = Path.Combine(Path.GetTempPath, "cmdtest-anagrafica.csv")
        File.Delete(xlsx)
        File.Delete(csv)
        ' The embedded quotes test CSV escaping. The expected field is wrapped in quotes with each
        ' inner quote doubled, after a ";" separator.
        Conn.Execute("update magazz set descrizione='ZAPPA ""CMD""' where codice='CMDTEST1'")
        Dim menu As New frmmenu
        ' ConFile supplies the path to the save dialog, so both exports go to known files.
        ConFile(menu.SaveFileDialog1, xlsx, Sub() ConMessaggi(Sub() menu.ToolStripMenuItem82.PerformClick()))
        ConFile(menu.SaveFileDialog1, csv, Sub() ConMessaggi(Sub() menu.ExportAnagraficaArticoloToolStripMenuItem.PerformClick()))
        menu.Dispose()
        Using wb As New ClosedXML.Excel.XLWorkbook(xlsx)
            Dim ws = wb.Worksheet(1)
            ' The "codice" column is found by its header text in row 1, whatever its position.
            Dim colonna = ws.Row(1).CellsUsed.First(Function(c) c.GetString.ToLower = "codice").Address.ColumnNumber
            Assert.Contains("CMDTEST1", ws.Column(colonna).CellsUsed.Select(Function(c) c.GetString))
        End Using
        Dim riga = File.ReadAllLines(csv).Single(Function(r) r.Contains("""CMDTEST1"""))
        Assert.Contains(""";""ZAPPA """"CMD""""""", riga)
    End Sub

    <Fact>
    Public Sub AggiornaTabacchiViaFileExcel()
        Dim xlsx = Path.Combine(Path.GetTempPath, "cmdtest-aggt.xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook()
            Dim ws = wb.AddWorksheet("aggt")
            ' Data starts at row 4. Column A is a counter, B the code, C the description and E the
            ' price. The lower-case description is expected back in upper case.
            ws.Cell(4, 1).Value = "1"
            ws.Cell(4, 2).Value = "CMDTEST9"
            ws.Cell(4, 3).Value = "sigarette cmd"
            ws.Cell(4, 5).Value = 5.5
            wb.SaveAs(xlsx)
        End Using
        Dim menu As New frmmenu
        ConFile(menu.OpenFileDialog1, xlsx, Sub() ConMessaggi(Sub() menu.ViaFileToolStripMenuItem.PerformClick(), DialogResult.Yes))
        menu.Dispose()
        Assert.Equal("SIGARETTE CMD", Valore("select descrizione from magazz where codice='CMDTEST9'").ToString)
        Assert.Equal(5.5D, CDec(Valore("select prezzo1 from magazz where codice='CMDTEST9'")))
    End Sub

    ' Una riga con la colonna A piena e il codice (B) vuoto si salta; la riga dopo si importa.
    <Fact>
    Public Sub AggiornaTabacchiSaltaLaRigaSenzaCodice()
        Dim xlsx = Path.Combine(Path.GetTempPath, "cmdtest-aggt-vuoto.xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook()
            Dim ws = wb.AddWorksheet("aggt")
            ' Row 4 has a counter but no code and must be skipped. Row 5 shows the import goes on
            ' past it instead of stopping.
            ws.Cell(4, 1).Value = "1"
            ws.Cell(4, 3).Value = "senza codice"
            ws.Cell(5, 1).Value = "2"
            ws.Cell(5, 2).Value = "CMDTEST8"
            ws.Cell(5, 3).Value = "trinciato cmd"
            ws.Cell(5, 5).Value = 4
            wb.SaveAs(xlsx)
        End Using
        Dim menu As New frmmenu
        ConFile(menu.OpenFileDialog1, xlsx, Sub() ConMessaggi(Sub() menu.ViaFileToolStripMenuItem.PerformClick(), DialogResult.Yes))
        menu.Dispose()
        Assert.Equal("TRINCIATO CMD", Valore("select descrizione from magazz where codice='CMDTEST8'").ToString)
    End Sub

    <Fact>
    Public Sub AssegnaBarcodeAgliArticoliSenza()
        Conn.Execute("update magazz set codicebarre='' where codice='CMDTEST1'")
        Dim menu As New frmmenu
        ConMessaggi(Sub() menu.ToolStripMenuItem22.PerformClick(), DialogResult.Yes)
        menu.Dispose()
        Dim codice = Valore("select codicebarre from magazz where codice='CMDTEST1'").ToString
        Assert.Equal(13, codice.Length)
        ' The barcode must have 13 characters, the last being CheckBar of the first 12.
        Assert.Equal(CheckBar(codice.Substring(0, 12)), codice.Substring(12))
    End Sub

    <Fact>
    Public Sub PortaAUnoLeQuantitaFuoriLimite()
        Conn.Execute("delete from vendite where codice like 'CMDTEST%'")
        ' Only the out-of-range quantity is set to 1; the ordinary quantity 3 must stay as it is.
        Conn.Execute("insert into vendite (codice, `quantità`) values ('CMDTEST1', 4006381333931),('CMDTEST2', 3)")
        Dim menu As New frmmenu
        ConMessaggi(Sub() menu.ToolStripMenuItem47.PerformClick(), DialogResult.Yes)
        menu.Dispose()
        Assert.Equal(1D, CDec(Valore("select `quantità` from vendite where codice='CMDTEST1'")))
        Assert.Equal(3D, CDec(Valore("select `quantità` from vendite where codice='CMDTEST2'")))
    End Sub

    ' Il lavoro che frmmenu_Load avvia con Abilita TCP listener (la schermata iniziale intera non si
    ' apre nei test): sulla porta del server Json ogni collegamento riceve l'anagrafica.
    <Fact>
    Public Sub AscoltoTcpDelPdaServeLAnagraficaInJson()
        ' A free port is found by binding to port 0 and then releasing it, so the worker can
        ' listen on a known port.
        Dim libera As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        libera.Start()
        Dim porta = CType(libera.LocalEndpoint, Net.IPEndPoint).Port
        libera.Stop()
        Dim menu As New frmmenu
        menu.BackgroundWorkerTCPListner.WorkerSupportsCancellation = True
        ' The worker is passed the port as its argument. It starts listening asynchronously, so
        ' the loop below retries until a connection succeeds.
        menu.BackgroundWorkerTCPListner.RunWorkerAsync(porta)
        Dim testo As String = ""
        Try
            ' Up to 50 tries 100 ms apart, about five seconds. Only refused connections are
            ' retried; any other error fails the test.
            For tentativo = 1 To 50
                Try
                    Using c As New Net.Sockets.TcpClient()
                        c.Connect("127.0.0.1", porta)
                        ' ReadToEnd returns when the server closes the connection, so the whole
                        ' JSON reply is read.
                        testo = New StreamReader(c.GetStream()).ReadToEnd()
                    End Using
                    Exit For
                Catch ex As Net.Sockets.SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
        Finally
            ' The worker is cancelled and the form disposed even when the connection never
            ' succeeds.
            menu.BackgroundWorkerTCPListner.CancelAsync()
            menu.Dispose()
        End Try
        Assert.Contains("""codice"":""CMDTEST1""", testo)
    End Sub

    ' Il lavoro che frmmenu_Load avvia con la gestione Prestashop dinamica: prezzo senza iva (campo
    ' del pannello) e quantità degli articoli già sul negozio (assets\prestashop.ini, qui welvovik_test).
    <Fact>
    Public Sub UploadPrestashopAggiornaPrezzoEQuantitaInBackground()
        Dim dir = My.Application.Info.DirectoryPath
        Directory.CreateDirectory(Path.Combine(dir, "assets"))
        ' The ini points the shop connection at the test database itself, so the shop tables are
        ' created next to the archive tables.
        File.WriteAllLines(dir & "\assets\prestashop.ini", {"server_mysql=127.0.0.1", "DatabaseName_mysql=welvovik_test", "userName_mysql=welvovik", "password_mysql=welvovik"})
        Conn.Execute("create table if not exists ps_product (id_product int auto_increment primary key, id_category_default int, reference varchar(64), ean13 varchar(13), price decimal(20,6), quantity int, active int, date_add datetime)")
        Conn.Execute("create table if not exists ps_product_shop (id_product int, id_shop int, id_category_default int, price decimal(20,6), active int, date_add datetime)")
        Conn.Execute("create table if not exists ps_stock_available (id_product int, id_product_attribute int, id_shop int, quantity int)")
        ' The shop product starts at price 1 and quantity 1, so both fields must be rewritten by
        ' the upload.
        Conn.Execute("insert into ps_product (reference, price, quantity) values ('CMDTEST1',1,1)")
        Dim idps = CLng(Valore("select max(id_product) from ps_product"))
        Conn.Execute("insert into ps_stock_available values (" & idps & ",0,1,1)")
        Conn.Execute("delete from tab_iva where codice=91")
        Conn.Execute("insert into tab_iva (codice, aliquota) values (91,22)")
        ' Price 2 of 24.4 at 22% VAT gives a net price of 24.4 / 1.22 = 20. Stock 6 must reach
        ' both ps_product and ps_stock_available.
        Conn.Execute("update magazz set idprodottoprestashop=" & idps & ", esistenza1=6, codiceiva=91, prezzo2=24.4 where codice='CMDTEST1'")
        Dim menu As New frmmenu
        ' The argument names the price column to upload.
        menu.BackgroundWorkerUploadPrestashop.RunWorkerAsync("prezzo2")
        ' Pumping messages while the worker is busy lets its UI-thread events run before the
        ' results are read.
        Do While menu.BackgroundWorkerUploadPrestashop.IsBusy
            Application.DoEvents()
        Loop
        menu.Dispose()
        Assert.Equal("20.000000|6", Valore("select concat(price,'|',quantity) from ps_product where id_product=" & idps).ToString)
        Assert.Equal(6, CInt(Valore("select quantity from ps_stock_available where id_product=" & idps)))
    End Sub

    <Fact>
    Public Sub UploadArchivioSuCloudCopiaOgniTabellaInBackground()
        ' JSON_SET stores the cloud connection inside ParametriB. ifnull(nullif(…,'')) turns a
        ' null or empty value into "{}" first. Single quotes are doubled for the SQL literal. The
        ' target is the test database itself.
        Conn.Execute("update parametrigenerali set ParametriB=JSON_SET(ifnull(nullif(ParametriB,''),'{}'),'$.ParametriProfimaxCloud','" &
                     Newtonsoft.Json.JsonConvert.SerializeObject(New ParametriProfimaxCloud With {.ConnectionString = "server=127.0.0.1;port=3306;database=welvovik_test;user=welvovik;password=welvovik"}).Replace("'", "''") & "')")
        ' Parameters are reloaded so the command sees the new cloud connection.
        CaricaParametri()
        ' Base tables are counted before the copy; the final message must report the same number.
        Dim tabelle = CInt(Valore("select count(*) from information_schema.tables where table_schema=database() and table_type='BASE TABLE'"))
        Dim menu As New frmmenu
        Dim testi = ConMessaggi(Sub()
                                    menu.UploadArchivioSuCloudToolStripMenuItem.PerformClick()
                                    Do While menu.BackgroundWorkerArchivioSuCloud.IsBusy
                                        Application.DoEvents()
                                    Loop
                                    ' One more DoEvents after the worker finishes lets its
                                    ' completion message show while ConMessaggi is still
                                    ' collecting messages.
                                    Application.DoEvents()
                                End Sub, DialogResult.Yes)
        menu.Dispose()
        Assert.Contains("Archivio copiato sul cloud: tabelle " & tabelle, testi)
        ' Since source and target are the same database, the article must still appear exactly
        ' once after the copy.
        Assert.Equal(1, CInt(Valore("select count(*) from magazz where codice='CMDTEST1'")))
    End Sub

    <Fact>
    Public Sub FasceArrotondamentiPrezziArrotondanoIlPrezzoRicalcolato()
        Dim menu As New frmmenu
        ConMaschera(Of frmFasceArrotondamenti)(Sub() menu.FascieArrotondamentiPrezzoToolStripMenuItem.PerformClick(),
            Sub(f)
                f.griglia.Rows.Add("0", "100", "0,5", "")
                Clic(f.btn_salva)
            End Sub)
        menu.Dispose()
        ' The raw column is read before the reload, so the check compares what was saved with what
        ' CaricaParametri parses.
        Dim salvate = Valore("select RicaricheFisseRange from parametrigenerali where id=" & ParametriObj.id).ToString
        CaricaParametri()
        Assert.Equal(salvate, ParametriObj.RicaricheFisseRange)
        Dim art As New Welvovik0.Magazz With {.Costo = 10, .Prezzo1 = 13, .RicaricaFissa1 = 30}
        ' 12 * 1,30 = 15,60, arrotondato al mezzo euro superiore
        Assert.Equal(16D, Welvovik0.Magazz.CalcolaPrezziConRicaricaBloccata(art, 12, ParametriObj.RicaricheFisseRange).Item1)
    End Sub

    <Fact>
    Public Sub FasceArrotondamentiLaFasciaPerTuttiNonRiarrotondaQuellaDellaCategoria()
        ' The band with an empty category applies to all articles. With the category band present,
        ' the price stops at 16 and the step of 5 is not applied on top of it.
        Dim fasce = "[{""DalPrezzo"":0,""AlPrezzo"":100,""CifreArrotondamento"":0.5,""Categoria"":""VITI""}," &
                    "{""DalPrezzo"":0,""AlPrezzo"":100,""CifreArrotondamento"":5,""Categoria"":""""}]"
        Dim art As New Welvovik0.Magazz With {.Costo = 10, .Prezzo1 = 13, .RicaricaFissa1 = 30, .Categoria = "VITI"}
        ' 12 * 1,30 = 15,60: la fascia della categoria VITI lo porta a 16, e quella per tutte non lo porta a 20
        Assert.Equal(16D, Welvovik0.Magazz.CalcolaPrezziConRicaricaBloccata(art, 12, fasce).Item1)
    End Sub

    ' Risponde alle InputBox che l'azione apre, nell'ordine, con i testi dati.
    Private Shared Sub ConRisposteInput(azione As Action, ParamArray risposte() As String)
        ' The counter n moves through the answers in order. Once they are used up, dialogs are
        ' left alone.
        Dim n As Integer = 0
        ' A Windows Forms timer ticks on the UI thread, so it fires while the action's modal
        ' InputBox runs its message loop.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).ToList
                                   ' Only visible modal forms with a TextBox count as InputBoxes.
                                   ' The answer is written there and the dialog is closed through
                                   ' its AcceptButton.
                                   If Not f.Visible OrElse Not f.Modal Then Continue For
                                   Dim testo = f.Controls.OfType(Of TextBox).FirstOrDefault
                                   If testo Is Nothing OrElse n >= risposte.Length Then Continue For
                                   testo.Text = risposte(n)
                                   n += 1
                                   f.AcceptButton.PerformClick()
                               Next
                           End Sub
        t.Start()
        Try
            azione()
        Finally
            ' The timer is disposed even if the action throws, so it cannot answer dialogs in
            ' later tests.
            t.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ChatScriveIlMessaggioPerLaPostazione()
        Conn.Execute("delete from chathome where testo like 'CMDTEST%'")
        Dim menu As New frmmenu
        ' The first answer is the message text, the second the target station 7.
        ConRisposteInput(Sub() menu.ToolStripMenuItem43.PerformClick(), "CMDTEST consegna pronta", "7")
        Dim righe = menu.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells(0).Value)).ToList
        menu.Dispose()
        ' The row must be stored with a = 7 and sender da equal to this station's Cassan. It must
        ' not show up in the menu's own chat grid.
        Assert.Equal(7, CInt(Valore("select a from chathome where testo='CMDTEST consegna pronta' and da=" & Cassan)))
        Assert.DoesNotContain("CMDTEST consegna pronta", righe)
    End Sub

    <Fact>
    Public Sub MontaSchemaCaricaLaCopiaScelta()
        Dim copia = Path.Combine(Path.GetTempPath, "cmdtest-copia.sql")
        ' The copy holds one insert. If CMDTEST5 exists afterwards, the file's statements were
        ' executed.
        File.WriteAllText(copia, "insert into magazz (codice, descrizione) values ('CMDTEST5','DALLA COPIA');" & vbLf)
        Dim menu As New frmmenu
        ' ConFile supplies the file to the open dialog, and every confirmation is answered Yes.
        ' The last message collected must report the loaded copy.
        Dim testi = ConMessaggi(Sub() ConFile(menu.OpenFileDialog1, copia, Sub() menu.MontaSchemaToolStripMenuItem.PerformClick()), DialogResult.Yes)
        menu.Dispose()
        Assert.Equal("DALLA COPIA", Valore("select descrizione from magazz where codice='CMDTEST5'").ToString)
        Assert.StartsWith("Copia caricata", testi.Last)
    End Sub
End Class
