Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' La finestra di riga (FrmArticolovendita) e la chiusura della vendita (FrmArticoloScaricoUscita),
''' aperte come fa il programma: frmmenu, Scarico-Emissione doc., la lista, il codice e
''' Ricerca (la riga) o Scarico F9 (la chiusura). Articolo VRTEST1, clienti 92801 e 92802.
''' </summary>
Public Class VenditaRigaTests

    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
        TipoUtente = 1
        Sottocassan = 1
        SottocassaCn = 1
        ' Every row of this till is deleted, not only the VRTEST ones, so the list that Chiusura
        ' closes holds just the row RigaInLista adds and the totals below come from that row
        ' alone.
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        Conn.Execute("delete from storico where codice like 'VRTEST%'")
        Conn.Execute("delete from ordinidett where codice like 'VRTEST%'")
        Conn.Execute("delete from magazz where codice like 'VRTEST%'")
        Conn.Execute("delete from clienti where codice in (92801, 92802)")
        ' VRTEST1 starts with stock 20, prices 10/8/6 and cost 4, and its id is new in each test.
        ' Customer 92801 carries the full address and e-mail that the export and mail tests look
        ' for. Customer 92802 is the one typed as supplier.
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, prezzo2, prezzo3, costo, codiceiva) values ('VRTEST1', 'ARTICOLO RIGA', 'PZ', 20, 10, 8, 6, 4, 0)")
        Conn.Execute("insert into clienti (codice, ragione, indirizzo, cap, citta, provincia, telefono, indirizzoemail) values (92801, 'ROSSI MARIO', 'VIA ROMA 1', '00100', 'ROMA', 'RM', '061234', 'rossi@prova.it'), (92802, 'FORNITORE RIGA', '', '', '', '', '', '')")
    End Sub

    ''' <summary>
    ''' The id is read again on every call because the constructor deletes and reinserts the
    ''' article, so the value changes from one test to the next.
    ''' </summary>
    Private Shared Function IdArticolo() As Integer
        Return CInt(Valore("select id from magazz where codice='VRTEST1'"))
    End Function

    ' Una riga della lista di vendita (2 pezzi a 10), come la lascia la finestra di riga.
    Private Shared Sub RigaInLista()
        ' The row is 2 pieces at 10 with cost 4 and colli 1. The Chiusura tests expect its total
        ' of 20 in the export line and in the summary.
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, aliquota, costo, colli, taglia, lotto) values (1," & Cassan & ",1," & IdArticolo() & ",'VRTEST1','ARTICOLO RIGA','PZ',2,10,0,4,1,'','')")
    End Sub

    ' La finestra di riga dell'articolo VRTEST1 (codice in Chiave e Ricerca), su cui esegue fai.
    Private Shared Sub Riga(fai As Action(Of FrmArticolovendita))
        ' DallaLista hands over the list form. The code goes into Chiave, and clicking ricerca is
        ' expected to open FrmArticolovendita, which fai then works on.
        DallaLista(Sub(f)
                       f.Chiave.Text = "VRTEST1"
                       ConMaschera(Of FrmArticolovendita)(Sub() Clic(f.ricerca), fai)
                   End Sub)
    End Sub

    ' La chiusura della vendita (Scarico F9) della lista con una riga, col cliente 92801.
    Private Shared Sub Chiusura(fai As Action(Of FrmArticoloScaricoUscita))
        RigaInLista()
        ' The customer is typed into idanagrafica before fai runs, so the export and the e-mail
        ' can take the address and recipient from clienti 92801.
        DallaLista(Sub(f) ConMaschera(Of FrmArticoloScaricoUscita)(Sub() Clic(f.btn_scarico),
                       Sub(u)
                           u.idanagrafica.Text = "92801"
                           fai(u)
                       End Sub))
    End Sub

    ' Le righe di FrmElenco aperto dall'azione, colonna per colonna.
    Private Shared Function RigheElenco(azione As Action) As List(Of String)
        Dim righe As New List(Of String)
        ' The placeholder new row is skipped. Each row becomes its cell values joined by "|", so
        ' assertions can match a run of adjacent columns such as "|FATTURA|7|ROSSI MARIO|2|"
        ' without depending on the columns at either end.
        ConMaschera(Of FrmElenco)(azione, Sub(f) righe = f.griglia.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)))).ToList)
        Return righe
    End Function

    ' Le voci dell'elenco dei valori (FrmListaGen) aperto dall'azione.
    Private Shared Function VociElenco(azione As Action) As List(Of String)
        Dim voci As New List(Of String)
        ' Only the first cell of each row is kept. Unlike RigheElenco, the new-row placeholder is
        ' not filtered here.
        ConMaschera(Of FrmListaGen)(azione, Sub(l) voci = l.Lista.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells(0).Value)).ToList)
        Return voci
    End Function

    ' Un evento del controllo come lo dà l'utente (tasto, uscita, doppio clic su una cella).
    Private Shared Sub Evento(c As Control, metodo As String, argomento As Object)
        ' The control's non-public On... handler is invoked through reflection, choosing the
        ' overload whose single parameter has exactly the argument's runtime type. If no such
        ' method exists, GetMethod returns Nothing and the call throws. A Nothing argument fails
        ' already on GetType.
        c.GetType().GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {argomento.GetType()}, Nothing).Invoke(c, {argomento})
    End Sub

    <Fact>
    Public Sub UltimeVenditeEUltimiCarichiElencanoIMovimentiDellArticolo()
        Dim id = IdArticolo()
        ' The first row is a sale (segno -1) to 92801 and the second a load (segno 1) from 92802.
        ' Each of the two buttons should therefore list exactly one movement, showing the party's
        ' name read from clienti.
        Conn.Execute("insert into storico (idarticolo, codice, descrizione, data, segno, quantita, prezzou, costou, codclifor, tipodocumento, numerodoc, magazzino, tipomov) values (" &
                     id & ",'VRTEST1','ARTICOLO RIGA',curdate(),-1,2,10,4,92801,'FATTURA','7',1,1), (" & id & ",'VRTEST1','ARTICOLO RIGA',curdate(),1,5,4,4,92802,'DDT','3',1,2)")
        Dim vendite As New List(Of String), carichi As New List(Of String)
        Riga(Sub(v)
                 vendite = RigheElenco(Sub() Clic(v.Button1))
                 carichi = RigheElenco(Sub() Clic(v.Btn_ultimiacquisti))
             End Sub)
        Assert.Single(vendite)
        Assert.Contains("|FATTURA|7|ROSSI MARIO|2|", vendite(0))
        Assert.Single(carichi)
        Assert.Contains("|DDT|3|FORNITORE RIGA|5|", carichi(0))
    End Sub

    <Fact>
    Public Sub LottiConGiacenzaEPrimoDisponibileVannoNellaRiga()
        Dim id = IdArticolo()
        ' L1 goes in 5 and out 5, leaving 0. L2 holds 3 expiring 2027-06-30, and L3 holds 2
        ' expiring 2026-12-31.
        Conn.Execute("insert into storico (idarticolo, codice, data, segno, quantita, lotto, datascadenza, magazzino) values (" &
                     id & ",'VRTEST1',curdate(),1,5,'L1','2027-01-01',1), (" & id & ",'VRTEST1',curdate(),-1,5,'L1','2027-01-01',1), (" &
                     id & ",'VRTEST1',curdate(),1,3,'L2','2027-06-30',1), (" & id & ",'VRTEST1',curdate(),1,2,'L3','2026-12-31',1)")
        Dim lotti As New List(Of String), primo As String = ""
        Riga(Sub(v)
                 Clic(v.Button3)
                 Assert.True(v.griglialotti.Visible)
                 ' Each grid row is read as "lotto=quantita". The test expects {"L3=2", "L2=3"}:
                 ' the empty L1 is left out, and L3, which expires first, comes first.
                 lotti = v.griglialotti.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells("lotto").Value) & "=" & Convert.ToString(r.Cells("quantita").Value)).ToList
                 Clic(v.btn_primodisponibile)
                 primo = v.lotto.Text
                 ' A double click on row index 1 (column 0) picks the second listed lot, L2. The
                 ' saved line must carry that lot rather than the L3 chosen by the first-available
                 ' button.
                 Evento(v.griglialotti, "OnCellDoubleClick", New DataGridViewCellEventArgs(0, 1))
                 v.quantità.Text = "1"
                 ConMessaggi(Sub() Clic(v.btn_ok))
             End Sub)
        Assert.Equal({"L3=2", "L2=3"}, lotti)
        Assert.Equal("L3", primo)
        Assert.Equal("L2", Valore("select lotto from vendite where tipooperazione=1 and cassan=" & Cassan & " and codice='VRTEST1'"))
    End Sub

    <Fact>
    Public Sub PrezzoDellaRigaDalLivelloDallaQuantitaEDalTotale()
        Dim prezzi As New List(Of Double)
        Dim sconto As String = "x"
        Riga(Sub(v)
                 ' Prices 2 and 3 are typed on the window, so the level switches below are
                 ' expected to read 8 and 6.
                 v.prezzo2.Text = "8"
                 v.prezzo3.Text = "6"
                 ' "1" accanto al prezzo passa al prezzo 2; F3 dalla quantità al 3
                 Clic(v.nPREZZO)
                 prezzi.Add(CdblX(v.prezzo.Text))
                 ' F3 pressed in the quantity field is expected to switch to price 3 (6), as the
                 ' second recorded price.
                 Evento(v.quantità, "OnKeyDown", New KeyEventArgs(Keys.F3))
                 prezzi.Add(CdblX(v.prezzo.Text))
                 ' da 5 pezzi vale il prezzo 2
                 v.prezzoquantita2.Text = "5"
                 v.quantità.Text = "6"
                 ' Leaving the quantity field with 6 pieces, which is at least the threshold 5
                 ' typed above, is expected to bring the price back to 8.
                 Evento(v.quantità, "OnLostFocus", EventArgs.Empty)
                 prezzi.Add(CdblX(v.prezzo.Text))
                 ' "/" divide il totale scritto per la quantità; "C" toglie gli sconti
                 v.quantità.Text = "3"
                 v.prezzo.Text = "30"
                 ' 30 divided by 3 pieces gives 10. The saved row is expected to hold this unit
                 ' price of 10 and the quantity of 3.
                 Clic(v.btn_dividi)
                 v.sconto1.Text = "10"
                 ' Button2 is expected to empty sconto1, so the discount of 10 typed just before
                 ' must not survive.
                 Clic(v.Button2)
                 sconto = v.sconto1.Text
                 ConMessaggi(Sub() Clic(v.btn_ok))
             End Sub)
        Assert.Equal({8.0, 6.0, 8.0}, prezzi)
        Assert.Equal("", sconto)
        Assert.Equal(10D, CDec(Valore("select prezzo_unitario from vendite where tipooperazione=1 and cassan=" & Cassan & " and codice='VRTEST1'")))
        Assert.Equal(3D, CDec(Valore("select `quantità` from vendite where tipooperazione=1 and cassan=" & Cassan & " and codice='VRTEST1'")))
    End Sub

    ' Un utente senza la chiave 20 vende un articolo coi tre prezzi a zero: non ci sono limiti
    ' di prezzo da far valere, e la riga va nella lista.
    <Fact>
    Public Sub UtenteLimitatoVendeLArticoloSenzaPrezzi()
        Conn.Execute("update magazz set prezzo1=0, prezzo2=0, prezzo3=0 where codice='VRTEST1'")
        Dim messaggi As New List(Of String), chiave = glchiaveutente
        Riga(Sub(v)
                 ' A key of 24 "1"s with position 20 set to "0" (Mid is 1-based) removes only key
                 ' 20. The user type and key are changed after the window is already open.
                 TipoUtente = 2 : glchiaveutente = StrDup(24, "1")
                 Mid(glchiaveutente, 20, 1) = "0"
                 v.quantità.Text = "1"
                 v.prezzo.Text = "7"
                 Try
                     messaggi = ConMessaggi(Sub() Clic(v.btn_ok))
                 Finally
                     ' The values are restored in Finally because TipoUtente and glchiaveutente
                     ' are shared globals read by the tests that follow, even when the click
                     ' throws.
                     TipoUtente = 1 : glchiaveutente = chiave
                 End Try
             End Sub)
        ' No message may mention a minimum, and the row must be saved at the typed price of 7.
        Assert.DoesNotContain(messaggi, Function(m) m.Contains("minimo"))
        Assert.Equal(7D, CDec(Valore("select prezzo_unitario from vendite where tipooperazione=1 and cassan=" & Cassan & " and codice='VRTEST1'")))
    End Sub

    <Fact>
    Public Sub DaOrdinareMetteLArticoloNellOrdineDiRiordino()
        Dim messaggi As New List(Of String)
        ' The test expects exactly one message and one row for VRTEST1 in ordinidett.
        Riga(Sub(v) messaggi = ConMessaggi(Sub() Clic(v.btn_inserisciinordine)))
        Assert.Single(messaggi)
        Assert.Equal(1, CInt(Valore("select count(*) from ordinidett where codice='VRTEST1'")))
    End Sub

    <Fact>
    Public Sub SchedaArticoloApreLaSchedaDellArticoloDellaRiga()
        Dim codice As String = ""
        Riga(Sub(v) ConMaschera(Of FrmArticolo)(Sub() Clic(v.btn_schedaarticolo), Sub(a) codice = a.Codice.Text))
        Assert.Equal("VRTEST1", codice)
    End Sub

    <Fact>
    Public Sub NumeroSerialeF2ElencaISerialiCaricatiDellArticolo()
        ' The second row has another code and an id offset by 100000, so SN-VR9 must be missing
        ' from the F2 list: only serials loaded for the line's article are expected.
        Conn.Execute("insert into storico (idarticolo, codice, data, segno, quantita, numeroseriale, magazzino) values (" & IdArticolo() & ",'VRTEST1',curdate(),1,1,'SN-VR1',1), (" & IdArticolo() + 100000 & ",'VRTEST9',curdate(),1,1,'SN-VR9',1)")
        Dim voci As New List(Of String)
        Riga(Sub(v) voci = VociElenco(Sub() Evento(v.Numeroseriale, "OnKeyDown", New KeyEventArgs(Keys.F2))))
        Assert.Contains("SN-VR1", voci)
        Assert.DoesNotContain("SN-VR9", voci)
    End Sub

    <Fact>
    Public Sub FornitoreECodiceABarreDellaRiga()
        Dim fornitore As String = "", barre As Boolean
        Riga(Sub(v)
                 ' Typing the supplier code is expected to fill ragioneCli with the name from
                 ' clienti. The code is also saved on the row as codfornitoreda.
                 v.codfornitoreda.Text = "92802"
                 fornitore = v.ragioneCli.Text
                 v.codicebarre.Text = "8001234567890"
                 ' A barcode typed into codicebarre is expected to draw an image in
                 ' Pic_codicebarre.
                 barre = v.Pic_codicebarre.Image IsNot Nothing
                 ConMessaggi(Sub() Clic(v.btn_ok))
             End Sub)
        Assert.Contains("FORNITORE RIGA", fornitore)
        Assert.True(barre)
        Assert.Equal(92802, CInt(Valore("select codfornitoreda from vendite where tipooperazione=1 and cassan=" & Cassan & " and codice='VRTEST1'")))
    End Sub

    <Fact>
    Public Sub ExportCorriereScriveETogleLaSpedizioneDalFileDelCorriere()
        ' The export file is named after the carrier and sits under Spedizioni on the Desktop. It
        ' is deleted first so the line counts below start from no file.
        Dim nome = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "Spedizioni", "GLS.csv")
        If File.Exists(nome) Then File.Delete(nome)
        Dim visibile As Boolean, dopoExport As String() = {}, dopoDueExport As Integer, dopoMeno As Integer, dopoMenoT As Boolean
        Chiusura(Sub(u)
                     u.Vettore.Text = "GLS"
                     visibile = u.fendavio.Visible
                     u.numerospedizione.Text = "SP123"
                     ' Trace: the first export writes a header and one line (2 lines). A second
                     ' export of the same shipment still leaves 2. Button8 removes the line,
                     ' leaving only the header (1). Button15, answered Yes, deletes the file.
                     ConMessaggi(Sub() Clic(u.Button4))
                     dopoExport = File.ReadAllLines(nome)
                     ConMessaggi(Sub() Clic(u.Button4))
                     dopoDueExport = File.ReadAllLines(nome).Length
                     Clic(u.Button8)
                     dopoMeno = File.ReadAllLines(nome).Length
                     ConMessaggi(Sub() Clic(u.Button15), DialogResult.Yes)
                     dopoMenoT = File.Exists(nome)
                 End Sub)
        Assert.True(visibile)
        Assert.Equal(2, dopoExport.Length)
        Assert.StartsWith("riferimento;data;destinatario;indirizzo;cap;citta;provincia", dopoExport(0))
        ' The line carries the customer data from clienti followed by further values. The test
        ' checks that these include the row total of 20 (2 × 10) formatted with SFormato, the
        ' carrier and the shipment number.
        Assert.Contains(";ROSSI MARIO;VIA ROMA 1;00100;ROMA;RM;061234;rossi@prova.it;1;2;" & Format(20D, SFormato) & ";GLS;SP123;", dopoExport(1))
        Assert.EndsWith(";NO", dopoExport(1))
        Assert.Equal(2, dopoDueExport)
        Assert.Equal(1, dopoMeno)
        Assert.False(dopoMenoT)
        ' Chiusa senza Scarico, la lista resta
        Assert.Equal(1, CInt(Valore("select count(*) from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=1")))
    End Sub

    <Fact>
    Public Sub RiepilogoArticoliElencaLeRigheColTotale()
        Dim righe As New List(Of String)
        ' Two rows are expected: the line itself (2 × 10 = 20) and a Totale row repeating 20.
        Chiusura(Sub(u) righe = RigheElenco(Sub() Clic(u.Button3)))
        Assert.Equal(2, righe.Count)
        Assert.EndsWith("|VRTEST1|ARTICOLO RIGA|2|" & Format(10D, SFormato) & "|" & Format(20D, SFormato), righe(0))
        Assert.EndsWith("|Totale|||" & Format(20D, SFormato), righe(1))
    End Sub

    <Fact>
    Public Sub InvioEmailMandaIlRiepilogoAlCliente()
        ' Port 0 lets the system pick a free loopback port. It is read back from LocalEndpoint and
        ' put into the SMTP credentials, so the mail sent by Button1 reaches RiceviMessaggio
        ' running on the background task.
        Dim ascolto As New TcpListener(IPAddress.Loopback, 0)
        ascolto.Start()
        Dim porta = CType(ascolto.LocalEndpoint, IPEndPoint).Port
        Dim ricevuto = Threading.Tasks.Task.Run(Function() RiceviMessaggio(ascolto))
        Dim credenziali As New Welvovik0.MailCredenziali With {.Mittente = "negozio@prova.it", .Password = "segreta", .SmtpClient = "127.0.0.1", .Port = porta, .EnableSsl = False}
        ' The credentials are stored as JSON in parametrigenerali, with Rp applied to the text
        ' before it goes into the SQL. CaricaParametri is then run again so the program reads the
        ' new values.
        Conn.Execute("update parametrigenerali set MailCredenziali='" & mylibreria.Rp(Newtonsoft.Json.JsonConvert.SerializeObject(credenziali)) & "'")
        CaricaParametri()
        Chiusura(Sub(u)
                     u.Vettore.Text = "BRT"
                     ConMessaggi(Sub() Clic(u.Button1))
                 End Sub)
        ' The test waits up to 10 seconds for the received transcript. It then checks for the
        ' recipient from customer 92801, the line, and the carrier typed.
        Assert.True(ricevuto.Wait(10000))
        ascolto.Stop()
        Assert.Contains("RCPT TO:<rossi@prova.it>", ricevuto.Result)
        Assert.Contains("VRTEST1 ARTICOLO RIGA", ricevuto.Result)
        Assert.Contains("Vettore: BRT", ricevuto.Result)
    End Sub

    <Fact>
    Public Sub VettoreF2ElencaIVettoriGiaUsati()
        ' One sale in storico uses carrier VRVETTORE. With "VRV" typed, F2 is expected to list
        ' that name and nothing else.
        Conn.Execute("insert into storico (idarticolo, codice, data, segno, quantita, vettore, magazzino) values (" & IdArticolo() & ",'VRTEST1',curdate(),-1,1,'VRVETTORE',1)")
        Dim voci As New List(Of String)
        Chiusura(Sub(u)
                     u.Vettore.Text = "VRV"
                     voci = VociElenco(Sub() Evento(u.Vettore, "OnKeyDown", New KeyEventArgs(Keys.F2)))
                 End Sub)
        Assert.Equal({"VRVETTORE"}, voci)
    End Sub

    ' La finestra di riga di vendita mostra i prezzi 1-3, la data dell'ultimo scarico e
    ' l'ultimo scarico al cliente.
    <Fact>
    Public Sub RigaDiVenditaMostraPrezziEUltimoScarico()
        Conn.Execute("delete from magazz where codice='GUA12'")
        ' GUA12 is not covered by the constructor's cleanup, so it is deleted and inserted here.
        ' ultimadtve gives the date that DataUltima is expected to show.
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, prezzo2, prezzo3, ultimadtve) values ('GUA12','ARTICOLO RIGA','PZ',10,5,4.5,4,'2026-11-20')")
        Dim id = CInt(Valore("select id from magazz where codice='GUA12'"))
        ' The last unload is 2 at 4.80 with discount 10 on 2026-11-20. These are the values the
        ' window shows as last price and last discount.
        Conn.Execute("insert into storico (idarticolo, codice, descrizione, data, quantita, prezzou, scontov1, tipomov, segno, codclifor) values (" & id & ",'GUA12','ARTICOLO RIGA','2026-11-20',2,4.8,10,1,-1,0)")
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        Dim menu As New frmmenu
        Dim letto As String = ""
        ' This test reaches the list through the menu's Scarico item and then opens the line
        ' window with ricerca.
        ConMaschera(Of frmArticoloscarico)(Sub() menu.ScaricoToolStripMenuItem.PerformClick(),
            Sub(l)
                l.Chiave.Text = "GUA12"
                ConMaschera(Of FrmArticolovendita)(Sub() Clic(l.ricerca),
                    Sub(v) letto = String.Join("|", CDec(v.prezzo1.Text), CDec(v.prezzo2.Text), CDec(v.prezzo3.Text), v.DataUltima.Text, CDec(v.PrezzoUltimo.Text), v.sconto1ultimo.Text))
            End Sub)
        menu.Dispose()
        ' CDec of the text joined back into a string gives "5,00" with a comma, so the expected
        ' string assumes Italian number and date formats.
        Assert.Equal("5,00|4,50|4,00|20/11/2026|4,80|10", letto)
    End Sub
End Class
