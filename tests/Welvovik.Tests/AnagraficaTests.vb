Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Anagrafica clienti/fornitori: le schede sul database di prova, codici da 90001.
''' </summary>
<Collection("Anagrafica")>
Public Class AnagraficaTests

    ' Il cliente del riepilogo contabile con le date.
    Private Const CodiceCliente As Integer = 4933

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. It opens the test
    ''' archive and loads the parameters before any Conn use. It then clears codes 90001–90099, so
    ''' the NuovaScheda inserts below start from empty on every run. Customer 4933 is recreated
    ''' fresh each time.
    ''' </summary>
    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
        Conn.Execute("delete from clienti where codice between 90001 and 90099")
        Conn.Execute("delete from clienti where codice=" & CodiceCliente)
        Conn.Execute("insert into clienti (codice,tipo,ragione,citta) values (" & CodiceCliente & ",'C','CLIENTE RIEPILOGO DATE','MILANO')")
    End Sub

    ''' <summary>
    ''' The city is always MILANO. The code is not checked, so callers rely on the constructor
    ''' having already removed any row with the same code in 90001–90099.
    ''' </summary>
    Friend Shared Sub NuovaScheda(codice As Integer, tipo As String, ragione As String)
        Conn.Execute("insert into clienti (codice, tipo, ragione, citta) values (" & codice & ",'" & tipo & "','" & ragione & "','MILANO')")
    End Sub

    ' Esegue l'azione che apre in modo modale una maschera T; legge la maschera aperta e la chiude.
    Friend Shared Function LeggiModale(Of T As Form)(azione As Action, leggi As Func(Of T, Object)) As Object
        ' Stays Nothing if no visible T appears before azione returns; in that case the caller
        ' gets Nothing back.
        Dim letto As Object = Nothing
        ' A WinForms timer ticks through the UI message loop, and ShowDialog runs its own loop. So
        ' the ticks still fire while azione is blocked inside the modal form, and the code polls
        ' for it every 200 ms.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   ' Only a visible form counts. With T = Form (LeggiMessaggio),
                                   ' any open form matches, which is why callers hide their own
                                   ' form before the call; otherwise it would be read and closed
                                   ' instead of the message.
                                   Dim aperta = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                   If aperta Is Nothing Then Exit Sub
                                   ' Stopped before leggi runs, so no second tick can re-enter
                                   ' while leggi pumps messages, for example through a nested
                                   ' LeggiModale.
                                   timer.Stop()
                                   letto = leggi(aperta)
                                   ' Closing the modal form ends its ShowDialog, which lets azione
                                   ' return.
                                   aperta.Close()
                               End Sub
        timer.Start()
        ' Blocks until the modal form is closed by the tick. If azione opens nothing modal, it
        ' returns at once.
        azione()
        ' Disposed as soon as azione returns, so no later tick can close forms belonging to
        ' another test.
        timer.Dispose()
        Return letto
    End Function

    ' Il testo del messaggio (MsgBox) che l'azione mostra, chiuso subito.
    Friend Shared Function LeggiMessaggio(azione As Action) As String
        ' MessageBoxForm di Mono tiene il testo in un campo privato
        Return LeggiModale(Of Form)(azione, Function(m) Convert.ToString(m.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(m)))
    End Function

    ''' <summary>
    ''' One invoice line of 2 × 10 for customer 90006, so the summary total must be 20.
    ''' </summary>
    <Fact>
    Public Sub RiepilogoDaDocumentiEmessi()
        NuovaScheda(90006, "C", "CLIENTE RIEPILOGO")
        ' Delete before insert keeps exactly one ANAGTEST1 article and no leftover lines from
        ' earlier runs.
        Conn.Execute("delete from magazz where codice='ANAGTEST1'")
        Conn.Execute("insert into magazz (codice, categoria) values ('ANAGTEST1','ANAGCAT')")
        Conn.Execute("delete from fatturearticoli where codice='ANAGTEST1'")
        Conn.Execute("insert into fatturedati (codcliente, tipodocumento, datadoc) values (90006,'FATTURA',curdate())")
        ' The invoice was just inserted, so the highest idnumber for 90006 is its id.
        Dim idfattura = PrimoCampoPrimoRecord("select max(idnumber) from fatturedati where codcliente=90006")
        Conn.Execute("insert into fatturearticoli (numrecdati, codice, descrizione, `quantità`, prezzo_unitario) values (" & idfattura & ",'ANAGTEST1','ARTICOLO',2,10)")
        ' Anagrafica > Riepilogo contabile, poi "Da documenti emessi"
        Dim menu As New frmmenu
        ' The lookups are nested. The outer one waits for the summary form opened from the menu.
        ' Inside its callback, the button opens FrmElenco modally, and the inner one reads the
        ' totale cell of the row whose id is 90006. The inner list closes first, then the summary
        ' form.
        Dim totale = LeggiModale(Of frmclientiriepilogo)(Sub() menu.RiepilogoContabileToolStripMenuItem.PerformClick(),
            Function(r) LeggiModale(Of FrmElenco)(Sub() Clic(r.btn_dadocumentiemessi),
                Function(e) e.griglia.Rows.Cast(Of DataGridViewRow).First(Function(x) Convert.ToString(x.Cells("id").Value) = "90006").Cells("totale").Value))
        menu.Dispose()
        ' Removes the invoice so a later run does not add a second 20 to this customer's total.
        Conn.Execute("delete from fatturedati where codcliente=90006")
        Assert.Equal(Format(20D, SFormato), totale)
    End Sub

    <Fact>
    Public Sub RiepilogoAgentiSommaLeProvvigioni()
        ' Two provision rows for agent 90007: 5 dated 2026-03-10 and 7 dated 2025-03-10.
        NuovaScheda(90007, "A", "AGENTE UNO")
        Conn.Execute("delete from partitarioagenti where idagente=90007")
        Conn.Execute("insert into partitarioagenti (idagente, idcliente, datadoc, numdoc, tipodoc, importofattura, importosiva, importo) values (90007, 90007, '2026-03-10', '1/A', 'FATTURA', 122, 100, 5)")
        Conn.Execute("insert into partitarioagenti (idagente, idcliente, datadoc, numdoc, tipodoc, importofattura, importosiva, importo) values (90007, 90007, '2025-03-10', '9/A', 'FATTURA', 122, 100, 7)")
        Dim f As New frmpartitarioagenti
        f.Show()
        f.codagente.Text = "90007"
        ' The from-date 01/01/2026 leaves out the 2025 row, so one row (1/A) remains and the total
        ' is 5, not 12.
        f.dalladata.Text = "01/01/2026"
        Clic(f.btn_visualizza)
        Assert.Equal(1, f.griglia.RowCount)
        Assert.Equal("1/A", f.griglia.Item("numdoc", 0).Value)
        Assert.Equal(Format(5D, SFormato), f.Totale.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub CodiceFiscaleGeneratoEVerificato()
        ' Arguments are surname, name, birth date, sex and municipality code. The expected string
        ' is compared whole.
        Assert.Equal("RSSMRA80A01H501U", FormCF_genera.CalcolaCodiceFiscale("Rossi", "Mario", #1/1/1980#, "M", "H501"))
        ' donna: giorno + 40; nome con più di tre consonanti: prima, terza e quarta
        Assert.Equal("BNCFNC75E55L219C", FormCF_genera.CalcolaCodiceFiscale("Bianchi", "Francesca", #5/15/1975#, "F", "L219"))
        ' The same code with only its last character changed (C to D) must be rejected.
        Assert.True(CON_CF_PI("BNCFNC75E55L219C"))
        Assert.False(CON_CF_PI("BNCFNC75E55L219D"))

        ' Utility > Calcola codice fiscale: Genera apre il generatore, Esci chiude solo la maschera
        Dim menu As New frmmenu
        ' The menu item opens FormCF modally. Inside the callback, Genera opens FormCF_genera
        ' without blocking. Single finds it right after the click and throws if zero or several
        ' are open.
        Dim generato = LeggiModale(Of FormCF)(Sub() menu.PrimanoteToolStripMenuItem.PerformClick(),
            Function(f)
                Clic(f.GeneraCF)
                Dim g = Application.OpenForms.OfType(Of FormCF_genera).Single
                g.Cognome.Text = "ROSSI" : g.Nome.Text = "MARIO" : g.Sesso.Text = "M" : g.DataNascita.Text = "01/01/1980" : g.CodiceComune.Text = "H501"
                Clic(g.btnGenera)
                g.Close()
                Return g.CodiceFiscale.Text
            End Function)
        menu.Dispose()
        Assert.Equal("RSSMRA80A01H501U", generato)
        ' Shown non-modally, a form closed by Esci is disposed, which is what IsDisposed checks.
        Dim esci As New FormCF
        esci.Show()
        Clic(esci.cmdEsci)
        Assert.True(esci.IsDisposed)
    End Sub

    ' Verifica Codice Fiscale chiede il codice e dice se il carattere di controllo torna.
    <Fact>
    Public Sub VerificaCodiceFiscaleChiedeIlCodiceELoControlla()
        Dim f As New FormCF
        f.Show()
        ' One code per click, in order. The first is lower-case with a correct check character,
        ' the second has a wrong one. The expected messages show the first upper-cased.
        Dim codici As New Queue(Of String)({"bncfnc75e55l219c", "BNCFNC75E55L219D"})
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' Having a TextBox is what marks the prompt among the visible modal
                               ' forms. Once the queue is empty, the timer leaves every form
                               ' alone.
                               Dim i = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.Modal AndAlso x.Controls.OfType(Of TextBox).Any)
                               If i Is Nothing OrElse codici.Count = 0 Then Exit Sub
                               i.Controls.OfType(Of TextBox).First.Text = codici.Dequeue
                               i.AcceptButton.PerformClick()
                           End Sub
        t.Start()
        Dim testi = ConMessaggi(Sub()
                                    Clic(f.cmdVerificaCF)
                                    Clic(f.cmdVerificaCF)
                                End Sub)
        t.Dispose()
        f.Close()
        Assert.Equal({"Codice fiscale BNCFNC75E55L219C corretto", "Codice fiscale BNCFNC75E55L219D errato"}, testi.ToArray)
    End Sub

    ' Una scheda con campi nullable, come le classi che ScriviObject scrive.
    Private Class SchedaNullabile
        ''' <summary>
        ''' Property names match the clienti columns read back below. Sconto1 is not nullable, so it
        ''' is 0 when not set.
        ''' </summary>
        Public Property codice As Integer?
        Public Property ragione As String
        Public Property tipo As String
        Public Property DataNascita As Date?
        Public Property Sconto1 As Double
    End Class

    ' ScriviObject inserisce un intero nullable col suo valore e una data nullable come data.
    <Fact>
    Public Sub ScriviObjectInserisceInteriEDateNullable()
        ' The time 10:30 is given, but the read-back expects only the date 1975-05-15.
        ScriviObject("clienti", New SchedaNullabile With {.codice = 90008, .ragione = "SCHEDA NULLABILE", .tipo = "C", .DataNascita = #5/15/1975 10:30:00 AM#})
        Assert.Equal("SCHEDA NULLABILE|1975-05-15", Valore("select concat(ragione,'|',DataNascita) from clienti where codice=90008"))
    End Sub

    ' ScriviObject scrive un Double coi decimali, nell'inserimento e nella modifica.
    <Fact>
    Public Sub ScriviObjectScriveIDecimaliDeiDouble()
        ' Without an id, ScriviObject inserts the row. The fractional values 12.5 and 7.25 show
        ' that the decimals survive.
        ScriviObject("clienti", New SchedaNullabile With {.codice = 90009, .ragione = "SCHEDA SCONTO", .tipo = "C", .Sconto1 = 12.5})
        Assert.Equal(12.5, CDbl(Valore("select Sconto1 from clienti where codice=90009")))
        ' Passing the row's Id as the third argument turns the call into a change of that same
        ' row.
        ScriviObject("clienti", New SchedaNullabile With {.codice = 90009, .ragione = "SCHEDA SCONTO", .tipo = "C", .Sconto1 = 7.25}, CInt(Valore("select Id from clienti where codice=90009")))
        Assert.Equal(7.25, CDbl(Valore("select Sconto1 from clienti where codice=90009")))
    End Sub

    ' Il client SOAP del VIES (eu.europa.ec.checkVatService), preso dall'assembly del programma.
    Private Shared Function NuovoClientVies() As Object
        ' The type is found by name in the program's assembly and created without a compile-time
        ' reference.
        Return Activator.CreateInstance(GetType(FormCF).Assembly.GetType("Welvovik.eu.europa.ec.checkVatService"))
    End Function

    ' La chiamata SOAP inizializza la configurazione di System.Web di Mono, che da lì in poi non legge
    ' più le stringhe di connessione del programma: si fa in un dominio a parte.
    Private Shared Sub ChiamaVies()
        ' Runs inside the separate domain. The URL comes from that domain's data, set by
        ' EsitoVies, and goes into the setting that the client is addressed by.
        Global.Welvovik.My.MySettings.Default.Item("WelvovikNMySql_eu_europa_ec_checkVatService") = AppDomain.CurrentDomain.GetData("url")
        Dim client As Object = NuovoClientVies()
        ' The call is late-bound through Object, and valid, nome and indirizzo come back as ByRef
        ' outputs.
        Dim valid As Boolean, nome As String = Nothing, indirizzo As String = Nothing
        Try
            client.checkVat("IT", "01234567897", valid, nome, indirizzo)
            ' Only strings cross the domain boundary: "valid|name", for example "True|ROSSI MARIO
            ' SRL". A failure becomes its exception type name, for example WebException.
            AppDomain.CurrentDomain.SetData("esito", valid & "|" & nome)
        Catch ex As Exception
            AppDomain.CurrentDomain.SetData("esito", ex.GetType.Name)
        End Try
    End Sub

    Private Shared Function EsitoVies(url As String) As String
        ' The domain reuses the current setup, so it loads the same assemblies. Unloading it in
        ' Finally discards the System.Web configuration the call initialised, even when DoCallBack
        ' throws.
        Dim dominio = AppDomain.CreateDomain("vies", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            dominio.SetData("url", url)
            dominio.DoCallBack(AddressOf ChiamaVies)
            Return CStr(dominio.GetData("esito"))
        Finally
            AppDomain.Unload(dominio)
        End Try
    End Function

    <Fact>
    Public Sub ControlloPartitaIvaViesDalServizioImpostato()
        ' un VIES finto su questa macchina, indirizzato dall'impostazione del programma
        Dim porta As Integer = 18000 + New Random().Next(1000)
        ' A random port in 18000–18999 lowers the chance of a clash. HttpListener prefixes must
        ' end with "/".
        Dim url As String = "http://127.0.0.1:" & porta & "/vies/"
        Using server As New HttpListener
            server.Prefixes.Add(url)
            server.Start()
            ' Answers exactly one request, since GetContext blocks until the client calls. The VAT
            ' number is echoed only if the request body contains it, otherwise "?" is returned.
            Dim risposta = System.Threading.Tasks.Task.Run(Sub()
                Dim ctx = server.GetContext()
                Dim corpo = New StreamReader(ctx.Request.InputStream).ReadToEnd()
                Dim xml = "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body><checkVatResponse xmlns=""urn:ec.europa.eu:taxud:vies:services:checkVat:types"">" &
                    "<countryCode>IT</countryCode><vatNumber>" & If(corpo.Contains("01234567897"), "01234567897", "?") & "</vatNumber><requestDate>2026-01-01+01:00</requestDate><valid>true</valid><name>ROSSI MARIO SRL</name><address>VIA ROMA 1 MILANO</address></checkVatResponse></soap:Body></soap:Envelope>"
                Dim b = Encoding.UTF8.GetBytes(xml)
                ctx.Response.ContentType = "text/xml; charset=utf-8"
                ctx.Response.OutputStream.Write(b, 0, b.Length)
                ctx.Response.Close()
            End Sub)
            ' The domain call runs synchronously while the task replies. The bounded Wait then
            ' lets the task finish before the listener is disposed, without hanging the test.
            Assert.Equal("True|ROSSI MARIO SRL", EsitoVies(url))
            risposta.Wait(5000)
        End Using

        ' senza servizio la chiamata fallisce con un errore di rete
        Assert.Equal("WebException", EsitoVies("http://127.0.0.1:1/vies"))
    End Sub

    ' Il valore della colonna nella riga del cliente della lista FrmElenco.
    Private Shared Function CellaCliente(e As FrmElenco, colonna As String) As Object
        ' Compared as text because the id cell's type is not fixed. First throws if the list has
        ' no row for customer 4933.
        Return e.griglia.Rows.Cast(Of DataGridViewRow).First(Function(x) Convert.ToString(x.Cells("id").Value) = CStr(CodiceCliente)).Cells(colonna).Value
    End Function

    <Fact>
    Public Sub RiepilogoContabileConLeDateDaDocumentiEDaMovimenti()
        Conn.Execute("delete from magazz where codice='GUASTI3'")
        Conn.Execute("insert into magazz (codice,descrizione,categoria) values ('GUASTI3','ARTICOLO GUASTI','GUASTICAT')")
        ' The article was just inserted, so max(id) is its id; the storico row below refers to it.
        Dim idArticolo = Valore("select max(id) from magazz where codice='GUASTI3'")
        Conn.Execute("insert into fatturedati (codcliente,tipodocumento,datadoc) values (" & CodiceCliente & ",'FATTURA',curdate())")
        Dim idFattura = Valore("select max(idnumber) from fatturedati where codcliente=" & CodiceCliente)
        Conn.Execute("insert into fatturearticoli (numrecdati,codice,descrizione,`quantità`,prezzo_unitario) values (" & idFattura & ",'GUASTI3','ARTICOLO GUASTI',2,10)")
        ' Movement of quantity 3 at price 4, dated today, for customer 4933 and article GUASTI3.
        Conn.Execute("insert into storico (idarticolo,codice,descrizione,tipomov,codclifor,quantita,prezzou,segno,magazzino,data) values (" & idArticolo & ",'GUASTI3','ARTICOLO GUASTI',1," & CodiceCliente & ",3,4,-1,1,curdate())")

        ' Anagrafica > Riepilogo contabile, dal giorno d'oggi a oggi, poi i due pulsanti
        Dim oggi = Today.ToString("dd/MM/yyyy")
        Dim documenti As String = "", movimenti As String = ""
        Dim menu As New frmmenu
        ConMaschera(Of frmclientiriepilogo)(Sub() menu.RiepilogoContabileToolStripMenuItem.PerformClick(),
            Sub(r)
                ' From and to both today, so only rows dated today are counted.
                r.dalladata.Text = oggi
                r.alladata.Text = oggi
                ConMaschera(Of FrmElenco)(Sub() Clic(r.btn_dadocumentiemessi), Sub(e) documenti = CellaCliente(e, "totale") & "|" & CellaCliente(e, "GUASTICAT"))
                ConMaschera(Of FrmElenco)(Sub() Clic(r.btn_ingrigliascarico), Sub(e) movimenti = CellaCliente(e, "totale") & "|" & CellaCliente(e, "GUASTICAT"))
            End Sub)
        menu.Dispose()
        ' From documents: 2 × 10 = 20, both in the total and in the GUASTICAT category column.
        Assert.Equal(Format(20D, SFormato) & "|" & Format(20D, SFormato), documenti)
        ' From movements: 3 × 4 = 12, in both columns.
        Assert.Equal(Format(12D, SFormato) & "|" & Format(12D, SFormato), movimenti)
    End Sub
End Class
