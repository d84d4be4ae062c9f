Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Storico movimenti, inventario e ricerca contabile: i comandi aperti dal menu come
''' fa il programma, sul database di prova in modalità demo.
''' </summary>
Public Class InventarioStoricoTests

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        TipoUtente = 1
        MagazzinoMain = 1
        ' Each test gets a fresh class instance, so this setup runs before every test: earlier
        ' STATTEST rows are removed so sums and counts hold on reruns. The inserts add two
        ' scarichi (tipomov 1, segno -1) of 2 and 3 pieces at price 5 and cost 3 in March 2026,
        ' and one carico (tipomov 2, segno 1) of 10 pieces at cost 3.
        Conn.Execute("delete from storico where descrizione like 'STATTEST%'")
        ' Only this scarico carries a time, the fidelity card CARTA30, operation 7 and register 1,
        ' which is what the Promoshop test expects to be sent.
        Conn.Execute("insert into storico (codice,descrizione,data,tipomov,quantita,segno,prezzou,costou,fidelity,noperazione,cassanstorico,orario) values ('ST30A','STATTEST VITE','2026-03-05',1,2,-1,5,3,'CARTA30',7,1,'2026-03-05 10:15:00')")
        Conn.Execute("insert into storico (codice,descrizione,data,tipomov,quantita,segno,prezzou,costou,fidelity,noperazione,cassanstorico) values ('ST30A','STATTEST VITE','2026-03-20',1,3,-1,5,3,'',8,1)")
        Conn.Execute("insert into storico (codice,descrizione,data,tipomov,quantita,segno,prezzou,costou) values ('ST30A','STATTEST VITE','2026-03-02',2,10,1,0,3)")
    End Sub

    ' Apre lo storico dal pulsante del menu e passa la maschera ad azione.
    Private Shared Sub DalloStorico(azione As Action(Of Frmstorico))
        ' A real menu instance is needed because the storico mask is opened only through its
        ' toolbar button, as a user would do.
        Dim menu As New frmmenu
        Aiuti.ConMaschera(Of Frmstorico)(Sub() menu.ToolStripButton6.PerformClick(),
            Sub(st)
                ' The description filter is set before the caller's action runs, so every test
                ' that uses this helper works only on the constructor's STATTEST rows.
                st.descrizioneiniziale.Text = "STATTEST"
                azione(st)
            End Sub)
        ' The menu is disposed only after the storico mask has been handled and closed.
        menu.Dispose()
    End Sub

    ''' <summary>
    ''' Each grid row becomes one string with its cell values joined by single spaces, and null
    ''' cells turn into empty text through Convert.ToString. Tests compare the resulting array as a
    ''' whole, so its length must also match.
    ''' </summary>
    Private Shared Function Righe(el As FrmElenco) As String()
        Return el.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)))).ToArray
    End Function

    ' Le statistiche mensili contano gli scarichi al prezzo e i carichi al costo, ciascuno a sé.
    <Fact>
    Public Sub StatisticheMensiliDelloStorico()
        Dim vendite As String() = Nothing, acquisti As String() = Nothing
        DalloStorico(Sub(st)
                         ' Button10 gives the scarichi statistics and Button7 the carichi
                         ' statistics, each read from its own FrmElenco while the storico mask is
                         ' still open.
                         Aiuti.ConMaschera(Of FrmElenco)(Sub() Clic(st.Button10), Sub(el) vendite = Righe(el))
                         Aiuti.ConMaschera(Of FrmElenco)(Sub() Clic(st.Button7), Sub(el) acquisti = Righe(el))
                     End Sub)
        ' Worked numbers: the scarichi give quantity 2+3=5, amount 5×5=25 at prezzou and cost
        ' 5×3=15 at costou, all in month 3 of 2026.
        Assert.Equal({"2026 3 " & Format(5, SFormato) & " " & Format(25, SFormato) & " " & Format(15, SFormato)}, vendite)
        ' The single carico gives quantity 10 and value 10×3=30 at costou, with no price column.
        Assert.Equal({"2026 3 " & Format(10, SFormato) & " " & Format(30, SFormato)}, acquisti)
    End Sub

    ' In griglia scarico porta i movimenti filtrati nella griglia di scarico della cassa, sommati con Raggruppa.
    <Fact>
    Public Sub InGrigliaScaricoRaggruppaIMovimenti()
        ' Earlier vendite rows for STATTEST are cleared so that the summed quantity counts only
        ' this run.
        Conn.Execute("delete from vendite where descrizione like 'STATTEST%'")
        DalloStorico(Sub(st)
                         ' Movement code 1 keeps only the two scarichi in the filter.
                         st.codmovimento.Text = "1"
                         st.chkreggruppa.Checked = True
                         ' ConMessaggi takes care of any message boxes that the command raises.
                         Aiuti.ConMessaggi(Sub() Clic(st.btn_ingrigliascarico))
                     End Sub)
        ' The expected "1 5" is operation type 1 with quantity 2+3=5, counted only for the current
        ' Cassan and Sottocassan.
        Assert.Equal("1 5", Valore("select concat(tipooperazione,' ',round(sum(`quantità`))) from vendite where descrizione like 'STATTEST%' and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " group by tipooperazione"))
    End Sub

    ' Elimina movimenti toglie solo i movimenti filtrati, dopo la password dell'amministratore.
    <Fact>
    Public Sub EliminaMovimentiTogleSoloIFiltrati()
        DalloStorico(Sub(st)
                         ' Movement code 2 narrows the filter to the single carico, and Yes
                         ' answers the confirmation.
                         st.codmovimento.Text = "2"
                         Aiuti.ConMessaggi(Sub() Clic(st.Button2), DialogResult.Yes)
                     End Sub)
        ' The carico is gone while both scarichi remain, so the delete followed the filter and not
        ' the whole description match.
        Assert.Equal(0L, CLng(Valore("select count(*) from storico where descrizione like 'STATTEST%' and tipomov=2")))
        Assert.Equal(2L, CLng(Valore("select count(*) from storico where descrizione like 'STATTEST%' and tipomov=1")))
    End Sub
    ' Import/Export anagrafiche da CSV: l'export scrive gli articoli filtrati, l'import
    ' aggiorna per codice i campi del file e crea gli articoli nuovi.
    <Fact>
    Public Sub ImportExportAnagraficheDaFileCSV()
        ' Before the run only INV30A exists, at price 2; INV30B appears only in the CSV file.
        Conn.Execute("delete from magazz where codice like 'INV30%'")
        Conn.Execute("insert into magazz (codice,descrizione,um1,prezzo1) values ('INV30A','INV30 VITE','PZ',2)")
        Dim file = Path.Combine(Path.GetTempPath(), "inv30.csv")
        ' The file is semicolon-separated, and the price "7,5" uses the decimal comma of the it-IT
        ' culture set in the constructor.
        IO.File.WriteAllLines(file, {"Codice;Descrizione;Prezzo1", "INV30A;INV30 VITE;7,5", "INV30B;INV30 DADO;3"})
        Dim esportato As String() = Nothing
        Dim menu As New frmmenu
        Aiuti.ConMaschera(Of FrmInventario)(Sub() menu.InventarioToolStripMenuItem.PerformClick(),
            Sub(f)
                f.Articolo.Text = "INV30"
                ' With No as the answer, the command writes assets\articoli.csv, which the next
                ' line reads back.
                Aiuti.ConMessaggi(Sub() f.ImportDaFileCSVToolStripMenuItem.PerformClick(), DialogResult.No)
                esportato = IO.File.ReadAllLines(Path.Combine(My.Application.Info.DirectoryPath, "assets", "articoli.csv"))
                ' The second click answers Yes, with OpenFileDialog1 handed the CSV path through
                ' ConFile, and runs the import.
                Aiuti.ConMessaggi(Sub() ConFile(f.OpenFileDialog1, file, Sub() f.ImportDaFileCSVToolStripMenuItem.PerformClick()), DialogResult.Yes)
            End Sub)
        menu.Dispose()
        ' The export has exactly the header and INV30A, because INV30B does not exist until the
        ' import that follows.
        Assert.Equal(2, esportato.Length)
        Assert.StartsWith("CODICE;CODICEBARRE;DESCRIZIONE;UM1;", esportato(0))
        Assert.StartsWith("INV30A;;INV30 VITE;PZ;", esportato(1))
        ' 7,5 from the file replaced the old price 2, which shows the decimal comma was read
        ' correctly.
        Assert.Equal(7.5D, CDec(Valore("select prezzo1 from magazz where codice='INV30A'")))
        Assert.Equal("INV30 DADO", Valore("select descrizione from magazz where codice='INV30B'"))
    End Sub

    ' Chiudi fatture salda sul conto le registrazioni selezionate contro il conto della
    ' causale di chiusura e le segna chiuse; Escludi chiuse le toglie dal giornale.
    <Fact>
    Public Sub ChiudiFattureSaldaESegnaChiuse()
        ' Details are deleted before their headers and causali, so a rerun starts from the same
        ' state.
        Conn.Execute("delete from contregistrazionidett where codice in ('CLI30','RIC30','CASSA30')")
        Conn.Execute("delete from contregistrazioni where numerodocumento='FT30' or idcausale=9130")
        Conn.Execute("delete from contcausalidett where idcausale=9130")
        Conn.Execute("delete from contcausali where id=9130")
        ' Causale 9130 has a single detail account, CASSA30, which the closing entry is expected
        ' to use as the counterpart.
        Conn.Execute("insert into contcausali (id,descrizione) values (9130,'INCASSO30')")
        Conn.Execute("insert into contcausalidett (idcausale,codice) values (9130,'CASSA30')")
        Conn.Execute("insert into contregistrazioni (dataregistrazione,numerodocumento) values (curdate(),'FT30')")
        Dim idft = CInt(Valore("select max(id) from contregistrazioni where numerodocumento='FT30'"))
        ' The invoice is balanced: 100 in dare on CLI30 against 100 in avere on RIC30.
        Conn.Execute("insert into contregistrazionidett (idregistrazione,codice,importodare) values (" & idft & ",'CLI30',100)")
        Conn.Execute("insert into contregistrazionidett (idregistrazione,codice,importoavere) values (" & idft & ",'RIC30',100)")
        ' Starting at -1 makes the final assertion fail if the mask callback never ran.
        Dim righeDopo As Integer = -1
        Dim menu As New frmmenu
        Aiuti.ConMaschera(Of frmcontricerca)(Sub() menu.PrimanotaPDToolStripMenuItem.PerformClick(),
            Sub(g)
                g.codice.Text = "CLI30"
                Clic(g.Aggiorna)
                g.griglia.ClearSelection()
                ' Only the first row is selected, and it is the FT30 registration loaded for
                ' CLI30.
                g.griglia.Rows(0).Selected = True
                g.IdCausaleChiusura.Text = "9130"
                ' Button6 performs the closing, and Yes confirms it.
                Aiuti.ConMessaggi(Sub() Clic(g.Button6), DialogResult.Yes)
                g.EscludiFattureChiuse.Checked = True
                ' The count is read right after the checkbox is ticked, so ticking it must refresh
                ' the grid.
                righeDopo = g.griglia.Rows.Count
            End Sub)
        menu.Dispose()
        ' The invoice registration is now marked closed (giallo).
        Assert.True(CBool(Valore("select giallo from contregistrazioni where id=" & idft)))
        ' The closing entry is the registration with causale 9130 and giallo=1; cleanup at the
        ' start leaves only one.
        Dim idch = CInt(Valore("select id from contregistrazioni where idcausale=9130 and giallo=1"))
        ' Worked numbers: the 100 in dare on CLI30 in the invoice is offset by 100 in avere on
        ' CLI30, and CASSA30 takes the 100 in dare.
        Assert.Equal(100D, CDec(Valore("select importoavere from contregistrazionidett where idregistrazione=" & idch & " and codice='CLI30'")))
        Assert.Equal(100D, CDec(Valore("select importodare from contregistrazionidett where idregistrazione=" & idch & " and codice='CASSA30'")))
        ' With closed invoices excluded, nothing remains for CLI30.
        Assert.Equal(0, righeDopo)
    End Sub

    ' Import registrazione da fatture elettroniche zip: la fattura del fornitore crea la sua
    ' anagrafica e la registrazione (totale in avere al fornitore, imponibile e iva in dare).
    <Fact>
    Public Sub ImportRegistrazioneDaFattureElettronicheZip()
        Conn.Execute("delete from contregistrazionidett where idregistrazione in (select id from contregistrazioni where numerodocumento='FE30')")
        Conn.Execute("delete from contregistrazioni where numerodocumento='FE30'")
        ' Removing the supplier by VAT number forces the import to create its record again.
        Conn.Execute("delete from clienti where partitaiva='01234567897'")
        Dim xml = "<?xml version=""1.0"" encoding=""UTF-8""?><p:FatturaElettronica versione=""FPR12"" xmlns:p=""http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2"">" &
            "<FatturaElettronicaHeader><DatiTrasmissione><IdTrasmittente><IdPaese>IT</IdPaese><IdCodice>01234567897</IdCodice></IdTrasmittente><ProgressivoInvio>1</ProgressivoInvio><FormatoTrasmissione>FPR12</FormatoTrasmissione><CodiceDestinatario>0000000</CodiceDestinatario></DatiTrasmissione>" &
            "<CedentePrestatore><DatiAnagrafici><IdFiscaleIVA><IdPaese>IT</IdPaese><IdCodice>01234567897</IdCodice></IdFiscaleIVA><CodiceFiscale>01234567897</CodiceFiscale><Anagrafica><Denominazione>FORNITORE FE30</Denominazione></Anagrafica><RegimeFiscale>RF01</RegimeFiscale></DatiAnagrafici><Sede><Indirizzo>VIA ROMA</Indirizzo><NumeroCivico>1</NumeroCivico><CAP>00100</CAP><Comune>ROMA</Comune><Provincia>RM</Provincia><Nazione>IT</Nazione></Sede></CedentePrestatore>" &
            "<CessionarioCommittente><DatiAnagrafici><IdFiscaleIVA><IdPaese>IT</IdPaese><IdCodice>09876543217</IdCodice></IdFiscaleIVA><Anagrafica><Denominazione>NOI</Denominazione></Anagrafica></DatiAnagrafici><Sede><Indirizzo>VIA MILANO</Indirizzo><CAP>20100</CAP><Comune>MILANO</Comune><Nazione>IT</Nazione></Sede></CessionarioCommittente></FatturaElettronicaHeader>" &
            "<FatturaElettronicaBody><DatiGenerali><DatiGeneraliDocumento><TipoDocumento>TD01</TipoDocumento><Divisa>EUR</Divisa><Data>2026-03-10</Data><Numero>FE30</Numero><ImportoTotaleDocumento>122.00</ImportoTotaleDocumento></DatiGeneraliDocumento></DatiGenerali>" &
            "<DatiBeniServizi><DettaglioLinee><NumeroLinea>1</NumeroLinea><Descrizione>MERCE</Descrizione><PrezzoUnitario>100.00</PrezzoUnitario><PrezzoTotale>100.00</PrezzoTotale><AliquotaIVA>22.00</AliquotaIVA></DettaglioLinee><DatiRiepilogo><AliquotaIVA>22.00</AliquotaIVA><ImponibileImporto>100.00</ImponibileImporto><Imposta>22.00</Imposta></DatiRiepilogo></DatiBeniServizi></FatturaElettronicaBody></p:FatturaElettronica>"
        Dim zip = Path.Combine(Path.GetTempPath(), "fe30.zip")
        ' ZipFile.Open in Create mode fails if the file already exists, so any earlier copy is
        ' deleted first; File.Delete does nothing when the file is missing.
        IO.File.Delete(zip)
        Using z = IO.Compression.ZipFile.Open(zip, IO.Compression.ZipArchiveMode.Create)
            ' The archive holds one XML entry with the invoice written as UTF-8 by StreamWriter.
            Using w As New StreamWriter(z.CreateEntry("IT01234567897_00001.xml").Open())
                w.Write(xml)
            End Using
        End Using
        Dim menu As New frmmenu
        Aiuti.ConMaschera(Of frmcontricerca)(Sub() menu.PrimanotaPDToolStripMenuItem.PerformClick(),
            Sub(g) Aiuti.ConMessaggi(Sub() ConFile(g.OpenFileDialog1, zip, Sub() g.ImportRegistrazioneDaFattureElettronicheZipToolStripMenuItem.PerformClick())))
        menu.Dispose()
        ' The supplier's codice created by the import becomes the sottoconto of its line in the
        ' registration.
        Dim fornitore = CInt(Valore("select codice from clienti where partitaiva='01234567897'"))
        Dim idreg = CInt(Valore("select id from contregistrazioni where numerodocumento='FE30'"))
        ' Worked numbers: the total of 122 is 100 taxable plus 22 VAT at 22%, in avere to the
        ' supplier; the next two lines check the dare side on the two account codes.
        Assert.Equal(122D, CDec(Valore("select importoavere from contregistrazionidett where idregistrazione=" & idreg & " and sottoconto=" & fornitore)))
        Assert.Equal(100D, CDec(Valore("select importodare from contregistrazionidett where idregistrazione=" & idreg & " and codice='0301001'")))
        Assert.Equal(22D, CDec(Valore("select importodare from contregistrazionidett where idregistrazione=" & idreg & " and codice='0116002'")))
    End Sub

    ' Invia transazioni Promoshop manda ogni scontrino filtrato con carta fidelity al servizio
    ' punti all'indirizzo dell'impostazione UrlPromoshop (qui un ascolto su 127.0.0.1), con l'ora
    ' della vendita.
    <Fact>
    Public Sub InviaTransazioniPromoshop()
        Directory.CreateDirectory(Path.Combine(My.Application.Info.DirectoryPath, "assets"))
        ' The ini supplies the az and password values; az=AZ30 then appears in the request.
        IO.File.WriteAllLines(Path.Combine(My.Application.Info.DirectoryPath, "assets", "promoshop.ini"), {"az_http=AZ30", "password_http=PW30"})
        ' Port 0 lets the system pick a free loopback port, which is then read back from
        ' LocalEndpoint.
        Dim ascolto As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ascolto.Start()
        ' The application's settings object is reached by reflection on its assembly so that
        ' UrlPromoshop can be pointed at the local listener.
        Dim impostazioni = CType(GetType(frmmenu).Assembly.GetType("Welvovik.My.MySettings").GetProperty("Default", Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Configuration.ApplicationSettingsBase)
        impostazioni("UrlPromoshop") = "http://127.0.0.1:" & CType(ascolto.LocalEndpoint, Net.IPEndPoint).Port & "/assegna_punti.asp"
        Dim richiesta As String = ""
        ' The background task accepts one connection, keeps only the first request line, and
        ' replies with a minimal HTTP 200 whose body has match OK.
        Dim t = Tasks.Task.Run(Sub()
                                   Using c = ascolto.AcceptTcpClient(), r As New StreamReader(c.GetStream()), w As New StreamWriter(c.GetStream())
                                       richiesta = r.ReadLine()
                                       w.Write("HTTP/1.0 200 OK" & vbCrLf & vbCrLf & "{""match"":""OK""}")
                                   End Using
                               End Sub)
        Dim testi As List(Of String) = Nothing
        ' The list of message texts shown during the command is kept for the assertion.
        DalloStorico(Sub(st) testi = Aiuti.ConMessaggi(Sub() st.InviaTransazioniToolStripMenuItem.PerformClick()))
        ascolto.Stop()
        ' Only the first scarico has a fidelity card, so one transaction is eligible and one is
        ' sent.
        Assert.Equal({"Transazioni inviate: 1 di 1"}, testi.ToArray)
        ' The parameters are checked in the request line: amount 10 is 2×5, the date and time come
        ' from orario with the space encoded, and cassa and scontrino come from cassanstorico and
        ' noperazione.
        Assert.Contains("az=AZ30&card=CARTA30&data_ora=2026-03-05%2010:15:00&cassa=1&scontrino=7&importo=10&sec=", richiesta)
    End Sub

    ' Controllo prezzi modificati con la data iniziale elenca le variazioni da quel giorno.
    <Fact>
    Public Sub ControlloPrezziModificatiDallaData()
        Conn.Execute("delete from magazz where codice='PRZ32'")
        Conn.Execute("insert into magazz (codice,descrizione) values ('PRZ32','BURRO')")
        ' One price change is dated today and one is dated ten days ago.
        Conn.Execute("insert into magazzprezzimodificati (idarticolo,data,prezzoprima,prezzodopo) select id,curdate(),2,2.3 from magazz where codice='PRZ32'")
        Conn.Execute("insert into magazzprezzimodificati (idarticolo,data,prezzoprima,prezzodopo) select id,curdate()-interval 10 day,1.8,2 from magazz where codice='PRZ32'")
        Dim menu As New frmmenu
        Dim righe As New List(Of String)
        Aiuti.ConMaschera(Of Frmstorico)(Sub() menu.ToolStripButton6.PerformClick(),
            Sub(st)
                ' A start date of yesterday keeps today's change and leaves out the one from ten
                ' days ago.
                st.dalladata.Text = Today.AddDays(-1).ToString("dd/MM/yyyy")
                Aiuti.ConMaschera(Of FrmElenco)(Sub() st.ControlloPrezziModificatiToolStripMenuItem.PerformClick(),
                    Sub(el) righe.AddRange(el.griglia.Rows.Cast(Of DataGridViewRow).Where(Function(r) Convert.ToString(r.Cells("codice").Value) = "PRZ32").Select(Function(r) CStr(r.Cells("prezzo prima").Value & " " & r.Cells("prezzo dopo").Value))))
            End Sub)
        menu.Dispose()
        ' Only the 2 → 2,3 change is listed; the prices before and after are formatted with
        ' SFormato and SFormatop.
        Assert.Equal({Format(2D, SFormato) & " " & Format(2.3D, SFormatop)}, righe.ToArray)
    End Sub

    ' Il registro HACCP 1B stampa la scadenza del carico.
    <Fact>
    Public Sub RegistroHaccpStampaLaScadenza()
        Conn.Execute("delete from storico where descrizione like 'GUASTI10%'")
        ' The carico carries expiry date 2031-07-14 and lot L10.
        Conn.Execute("insert into storico (codice,descrizione,data,tipomov,quantita,segno,datascadenza,lotto) values ('G10','GUASTI10 MOZZARELLA',curdate(),2,5,1,'2031-07-14','L10')")
        Dim pdf = Path.Combine(My.Application.Info.DirectoryPath, "assets", "haccpallegato1b.pdf")
        ' The old PDF is deleted so the text checked below comes only from this print.
        File.Delete(pdf)
        Dim menu As New frmmenu
        ConMaschera(Of Frmstorico)(Sub() menu.ToolStripButton6.PerformClick(),
            Sub(st)
                st.descrizioneiniziale.Text = "GUASTI10"
                ConMessaggi(Sub()
                                Try
                                    ' The Win32Exception raised when the PDF is opened is ignored,
                                    ' because the file has already been written.
                                    st.RegistroHACCPToolStripMenuItem.PerformClick()
                                Catch ex As System.ComponentModel.Win32Exception ' nessun programma per aprire il PDF
                                End Try
                            End Sub)
            End Sub)
        menu.Dispose()
        ' Under it-IT the expiry date is printed as 14/07/2031.
        Assert.Contains("14/07/2031", TestoPdf(pdf, True))
    End Sub

    ' Un movimento del giorno dell'ultima stampa, inserito dopo, va nella stampa seguente.
    <Fact>
    Public Sub RegistroUtfStampaIlMovimentoInseritoDopoLaStampa()
        ' Clearing utfprogressivi makes the register start from the beginning.
        Conn.Execute("delete from utfprogressivi")
        Conn.Execute("delete from storico where descrizione like 'GUASTI10%'")
        ' This carico is dated today and is the only GUASTI10 movement when the first print runs.
        Conn.Execute("insert into storico (idarticolo,descrizione,data,tipomov,quantita,segno) values (1,'GUASTI10 PRIMA',curdate(),2,10,1)")
        Call New ClassiVarie().VerificaAttivazioneFatturaElettronica() ' come all'avvio: i ParametriUTF di partenza
        Dim menu As New frmmenu
        ' Each call opens the UTF register from the menu and returns only the GUASTI10
        ' descriptions in the grid.
        Dim stampa = Function() As List(Of String)
                         Dim righe As New List(Of String)
                         ConMaschera(Of FrmElenco)(Sub() menu.RegitroUTFToolStripMenuItem.PerformClick(),
                             Sub(el) righe.AddRange(el.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells("Descrizione").Value)).Where(Function(d) d.StartsWith("GUASTI10"))))
                         Return righe
                     End Function
        Dim prima = stampa()
        ' The scarico has the same date as the first print, but it is inserted after that print.
        Conn.Execute("insert into storico (idarticolo,descrizione,data,tipomov,quantita,segno) values (1,'GUASTI10 DOPO',curdate(),1,4,-1)")
        Dim seconda = stampa()
        menu.Dispose()
        Assert.Equal({"GUASTI10 PRIMA"}, prima.ToArray)
        ' The second print has only the new movement, so the first print moved the register
        ' forward past PRIMA without leaving out a row of the same day added later.
        Assert.Equal({"GUASTI10 DOPO"}, seconda.ToArray)
    End Sub

    ' Il testo compatto del PDF che stampa manda alla stampante (la cartella WELVOVIK_STAMPANTE).
    Private Shared Function Stampato(stampa As Action) As String
        Dim cartella = Path.Combine(Path.GetTempPath, "guasti10-stampante")
        ' The folder is emptied first so that Single below finds exactly one PDF; it throws if
        ' there are none or more than one.
        If Directory.Exists(cartella) Then Directory.Delete(cartella, True)
        ' WELVOVIK_STAMPANTE sends printing to this folder, and it is cleared once the action has
        ' returned.
        Environment.SetEnvironmentVariable("WELVOVIK_STAMPANTE", cartella)
        stampa()
        Environment.SetEnvironmentVariable("WELVOVIK_STAMPANTE", Nothing)
        Return TestoPdf(Directory.GetFiles(cartella, "*.pdf").Single, True)
    End Function

    ' Lo Storico movimenti stampato (43 colonne) ha anche NumDoc, Quantità, CostoU e PrezzoU.
    <Fact>
    Public Sub StoricoStampatoConTutteLeColonne()
        Conn.Execute("delete from storico where descrizione like 'GUASTI10%'")
        ' The row fills numerodoc, costou and prezzou so those columns show values.
        Conn.Execute("insert into storico (codice,descrizione,data,tipomov,quantita,segno,numerodoc,costou,prezzou) values ('G10','GUASTI10 STAMPA',curdate(),1,7,-1,'ND4455',3.25,8.75)")
        Dim menu As New frmmenu
        Dim testo = Stampato(Sub() ConMaschera(Of Frmstorico)(Sub() menu.ToolStripButton6.PerformClick(),
            Sub(st)
                st.descrizioneiniziale.Text = "GUASTI10 STAMPA"
                ' Button1 opens the list, and its print button sends the PDF to the folder set up
                ' by Stampato.
                ConMaschera(Of FrmElenco)(Sub() st.Button1.PerformClick(), Sub(el) Clic(el.btn_stampa))
            End Sub))
        menu.Dispose()
        ' Costs print as 3,25 and 8,75 in it-IT, and in the compact text the description appears
        ' without its space.
        For Each atteso In {"NumDoc", "Quantità", "CostoU", "PrezzoU", "ND4455", "3,25", "8,75", "GUASTI10STAMPA"}
            Assert.Contains(atteso, testo)
        Next
        ' The text must not contain any "<<" sequence.
        Assert.DoesNotContain("<<", testo)
    End Sub
End Class
