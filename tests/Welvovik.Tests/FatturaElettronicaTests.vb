Imports System.IO
Imports System.Xml.Linq
Imports System.Windows.Forms
Imports Welvovik
Imports Welvovik.Welvovik0

''' <summary>
''' Fattura elettronica: l'XML costruito da CreaFatturaObj e CreaXMLs su fatture
''' registrate come le salva frmfattura, cliente 90301, codici iva 922 (22%) e 910 (10%), serie "T".
''' </summary>
<Collection("Documenti")>
Public Class FatturaElettronicaTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test starts from the data that Prepara
    ''' resets.
    ''' </summary>
    Public Sub New()
        Prepara()
    End Sub

    ' Database di prova, tracciato del cedente, cliente, pagamento e codici iva.
    Friend Shared Sub Prepara()
        ' Fixes the Italian culture so that date text typed into the forms, such as "01/01/2024",
        ' is read the same way on every machine.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        ' XmlDaFatturaSalvata expects the cedente Denominazione from this trace. The PEC tests add
        ' settings by replacing "</TracciaFE>", so that closing tag must stay at the end. Because
        ' this assignment repeats before each test, those added settings don't carry into later
        ' tests.
        ParametriObj.traccia_fe = "<TracciaFE><IdCodice>01234567897</IdCodice><IdPaese>IT</IdPaese><IdTrasmittente>01234567897</IdTrasmittente>" &
            "<Denominazione>WELVOVIK SRL</Denominazione><CodiceFiscale>01234567897</CodiceFiscale><Indirizzo>VIA ROMA 1</Indirizzo><CAP>20100</CAP>" &
            "<Comune>MILANO</Comune><Provincia>MI</Provincia><Nazione>IT</Nazione><EsigibilitaIva>I</EsigibilitaIva><RegimeFiscale>RF01</RegimeFiscale></TracciaFE>"
        ' Deleting before inserting lets Prepara run any number of times. The codicedestinatarioPA
        ' 'ABC1234' and the partita IVA are the values XmlDaFatturaSalvata reads back from the XML
        ' header.
        Conn.Execute("delete from clienti where codice=90301")
        Conn.Execute("insert into clienti (codice, tipo, ragione, ragione2, indirizzo, cap, citta, provincia, partitaiva, codicefiscale, codicedestinatarioPA) values " &
                     "(90301,'C','CLIENTE FE','','CORSO ITALIA 5','00100','ROMA','RM','09876543217','09876543217','ABC1234')")
        Conn.Execute("delete from pagamento where codice=9301")
        ' MP05 is the ModalitaPagamento that XmlDaFatturaSalvata expects in DettaglioPagamento.
        Conn.Execute("insert into pagamento (codice, descrizione, nrate, codice_fe, ibanfe, istitutofinanziariofe) values (9301,'BONIFICO',1,'MP05','IT60X0542811101000000123456','BANCA PROVA')")
        Conn.Execute("delete from tab_iva where codice in (922,910)")
        ' The two codes give the two VAT summaries, expected in the XML as "22.00" and "10.00".
        Conn.Execute("insert into tab_iva (codice, descrizione, aliquota) values (922,'IVA 22',22),(910,'IVA 10',10)")
        ' Articles go first because the subquery finds them through fatturedati. Deleting the
        ' headers first would leave their articles behind, unreachable by this query.
        Conn.Execute("delete from fatturearticoli where numrecdati in (select idnumber from fatturedati where codcliente=90301)")
        Conn.Execute("delete from fatturedati where codcliente=90301")
    End Sub

    ' Una fattura immediata registrata come la salva frmfattura (fatturedati e fatturearticoli,
    ' prezzi ivati); ne torna l'id.
    Friend Shared Function FatturaSalvata() As Integer
        ' Prices include VAT (dettaglioaprezziivaesclusa=0). The stored totals come from the two
        ' rows added below: 2 × 12.20 + 1 × 11 = 35.40.
        Conn.Execute("insert into fatturedati (numdoc, lettera, nfattura_completo, datadoc, codcliente, tipodocumento, dizione, tipodocumentofe, tipomovimento, " &
                     "dettaglioaprezziivaesclusa, causale_d, aliquotaivamax, idpagamento, totalefattura, nettodapagare) values " &
                     "('42','T','42/T','2024-03-15',90301,'IMMEDIATA','FATTURA','TD01',0,0,'VENDITA',22,9301,35.40,35.40)")
        ' Takes the highest idnumber of the client, which is the row just inserted.
        Dim id = CInt(PrimoCampoPrimoRecord("select max(idnumber) from fatturedati where codcliente=90301"))
        ' The aliquota column holds the VAT code (922 or 910), not the percentage. The accented
        ' column name has to be quoted.
        Conn.Execute("insert into fatturearticoli (numrecdati, codcliente, numdoc, codice, descrizione, um, `quantità`, prezzo_unitario, aliquota) values " &
                     "(" & id & ",90301,'42','FE1','ARTICOLO 22','PZ',2,12.20,922),(" & id & ",90301,'42','FE2','RIF. DDT 1328 DEL 15/01/2021','PZ',1,11,910)")
        Return id
    End Function

    ' Archivio documenti (Richiama e ristampa) cercato sui documenti del cliente 90301 dal 2024.
    Friend Shared Function ArchivioDelCliente() As frmFatturaRichiamaRistampa
            ' The form is shown before its filters are filled. The OK click then runs the search,
            ' and DoEvents handles pending messages so the grid is populated when the form is
            ' returned. The caller must close and dispose it.
            Dim f As New frmFatturaRichiamaRistampa
            f.Show()
            f.dalladata.Text = "01/01/2024"
            f.idcliente.Text = "90301"
            Clic(f.btn_ok)
            Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Walks the path one child element name at a time and returns the text of the last one. Names
    ''' carry no namespace, so the children must be unqualified. A missing step leaves e as Nothing,
    ''' and reading Value then throws.
    ''' </summary>
    Private Shared Function V(e As XElement, percorso As String) As String
        For Each nome In percorso.Split("/"c)
            e = e.Element(nome)
        Next
        Return e.Value
    End Function

    <Fact>
    Public Sub XmlDaFatturaSalvata()
        Dim fattura = New FatturaElettronicaLocal.FatturaElettronicaUtility().CreaFatturaObj(FatturaSalvata())
        Dim fe As New FatturaElettronicaXML.FatturaElettronicaMia
        fe.Fatturas.Add(fattura)
        ' Controllo returns the list of errors. Joining their descriptions makes a failing assert
        ' show every error, and an empty string means the invoice passed.
        Assert.Equal("", String.Join("|", fe.Controllo().Select(Function(x) x.Descrizione)))
        ' CreaXMLs fills fattura.XML, which is parsed next.
        fe.CreaXMLs()
        Dim root = XDocument.Parse(fattura.XML).Root
        Dim header = root.Element("FatturaElettronicaHeader")
        Dim body = root.Element("FatturaElettronicaBody")
        Assert.Equal("ABC1234", V(header, "DatiTrasmissione/CodiceDestinatario"))
        Assert.Equal("WELVOVIK SRL", V(header, "CedentePrestatore/DatiAnagrafici/Anagrafica/Denominazione"))
        Assert.Equal("09876543217", V(header, "CessionarioCommittente/DatiAnagrafici/IdFiscaleIVA/IdCodice"))
        Assert.Equal("CLIENTE FE", V(header, "CessionarioCommittente/DatiAnagrafici/Anagrafica/Denominazione"))
        Assert.Equal(2, body.Element("DatiBeniServizi").Elements("DettaglioLinee").Count)
        ' One DatiRiepilogo per VAT rate, in the order 22 then 10, written with two decimals and a
        ' dot.
        Assert.Equal(New String() {"22.00", "10.00"}, body.Element("DatiBeniServizi").Elements("DatiRiepilogo").Select(Function(r) V(r, "AliquotaIVA")).ToArray)
        Assert.Equal("35.40", V(body, "DatiGenerali/DatiGeneraliDocumento/ImportoTotaleDocumento"))
        Assert.Equal("MP05", V(body, "DatiPagamento/DettaglioPagamento/ModalitaPagamento"))
        Assert.Equal("35.40", V(body, "DatiPagamento/DettaglioPagamento/ImportoPagamento"))
    End Sub

    <Fact>
    Public Sub RiempiFatturaDDT_RiferimentoNumeroEData()
        Dim righe As New List(Of FatturaElettronicaXML.FatturaDett) From {
            New FatturaElettronicaXML.FatturaDett With {.Descrizione = "ARTICOLO"},
            New FatturaElettronicaXML.FatturaDett With {.Descrizione = "Rif. DDT 1328 DEL 15/01/2021"}}
        ' Only the second row holds a DDT reference, so exactly one DDT is expected. Its number is
        ' 1328 and its date 15/01/2021 is read as day/month. RiferimentoNumeroLinea 2 is the
        ' 1-based position of that row.
        Dim ddt = Assert.Single(New FatturaElettronicaLocal.FatturaElettronicaUtility().RiempiFatturaDDT(righe))
        Assert.Equal("1328", ddt.Numero)
        Assert.Equal(New Date(2021, 1, 15), ddt.Data)
        Assert.Equal(2, ddt.RiferimentoNumeroLinea)
    End Sub

    ' Una fattura ricevuta con più di 255 righe: NumeroLinea arriva fino a 9999.
    <Fact>
    Public Sub LeggiFatturaConNumeroLineaOltre255()
        ' Only the root carries the namespace prefix, and the body elements below it are
        ' unqualified. NumeroLinea 300 is a value above 255.
        Dim xml = "<p:FatturaElettronica versione=""FPR12"" xmlns:p=""http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2"">" &
            "<FatturaElettronicaBody><DatiBeniServizi><DettaglioLinee><NumeroLinea>300</NumeroLinea><Descrizione>MERCE</Descrizione></DettaglioLinee>" &
            "</DatiBeniServizi></FatturaElettronicaBody></p:FatturaElettronica>"
        Dim s As New Xml.Serialization.XmlSerializer(GetType(FatturaElettronicaObj.FatturaElettronica))
        Dim fattura As FatturaElettronicaObj.FatturaElettronica = s.Deserialize(New StringReader(xml))
        ' Checks that deserialization keeps 300 intact, so NumeroLinea must hold values past 255.
        Assert.Equal(300, fattura.FatturaElettronicaBody.First.DatiBeniServizi.DettaglioLinee.First.NumeroLinea)
    End Sub

    <Fact>
    Public Sub Controllo_ClienteSenzaCodiceDestinatarioNePec()
        Dim id = FatturaSalvata()
        ' The client is emptied after the invoice is saved. CreaFatturaObj reads the client when
        ' it builds the object, so it picks up both blank fields.
        Conn.Execute("update clienti set codicedestinatarioPA='', pec='' where codice=90301")
        Dim fe As New FatturaElettronicaXML.FatturaElettronicaMia
        fe.Fatturas.Add(New FatturaElettronicaLocal.FatturaElettronicaUtility().CreaFatturaObj(id))
        ' Exactly one error is expected, and it must point to this invoice's id.
        Dim errore = Assert.Single(fe.Controllo())
        Assert.StartsWith("Pec o Codice univoco destinatario obbligatori", errore.Descrizione)
        Assert.Equal(id, errore.IDFattura)
    End Sub

    <Fact>
    Public Sub ParametriFatturaElettronicaDalMenu()
        Dim menu As New frmmenu
        ' DalMenu opens the parameters form through the menu item and runs the action on it. The
        ' row is found by its first-column label, and closing with btn_chiudi is what the final
        ' assert expects to store the trace.
        DocumentiTests.DalMenu(Of frmParametrifatturaelettronica)(Sub() menu.ToolStripMenuItem83.PerformClick(),
            Sub(d)
                Dim riga = d.griglia.Rows.Cast(Of System.Windows.Forms.DataGridViewRow).First(Function(r) Convert.ToString(r.Cells(0).Value) = "Denominazione")
                riga.Cells(1).Value = "DITTA FE PROVA"
                Clic(d.btn_chiudi)
            End Sub)
        menu.Dispose()
        ' Reads the stored trace straight from parametrigenerali, so the check covers what is
        ' saved, not only what is in memory.
        Assert.Contains("<Denominazione>DITTA FE PROVA</Denominazione>", Convert.ToString(PrimoCampoPrimoRecord("select traccia_fe from parametrigenerali")))
    End Sub

    ' Verifica della fattura selezionata prima di crearne l'XML: con il totale da risalvare e il
    ' cliente non più in anagrafica finisce nell'elenco degli errori.
    <Fact>
    Public Sub VerificaFatturaConTotaleDiversoEClienteAssente()
        Dim id = FatturaSalvata()
        Dim f = ArchivioDelCliente()
        ' The row is selected before the database changes, so the grid still holds the saved
        ' values.
        f.griglia.CurrentCell = f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnumber").Value) = id).Cells("numdoc")
        ' Moves the invoice to client 90399 and sets a total (99) different from the 35.40 its
        ' rows give.
        Conn.Execute("update fatturedati set codcliente=90399, totalefattura=99 where idnumber=" & id)
        f.idcliente.Text = ""
        Dim errori As New List(Of String)
        Try
            ' verificaxml is not public, so it is called by reflection with an empty string
            ' argument. ConMaschera catches the FrmElenco it opens, and only rows carrying this
            ' invoice's id are collected.
            ConMaschera(Of FrmElenco)(Sub() f.GetType().GetMethod("verificaxml", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {""}),
                Sub(e) errori.AddRange(e.griglia.Rows.Cast(Of DataGridViewRow).Where(Function(r) CdblX(r.Cells("id").Value) = id).Select(Function(r) Convert.ToString(r.Cells("descrizione").Value))))
        Finally
            f.Close()
            f.Dispose()
            ' The cleanup is needed here because the invoice now belongs to 90399, which the
            ' deletes in Prepara, filtered on 90301, would not reach.
            Conn.Execute("delete from fatturearticoli where numrecdati=" & id)
            Conn.Execute("delete from fatturedati where idnumber=" & id)
        End Try
        ' Exactly one message for this id is expected: the one asking to save the document again.
        Assert.Equal("Documento con articoli modificati. Eseguire Salva Documento in Ristampa", Assert.Single(errori))
    End Sub

    <Fact>
    Public Sub LeggiFatturaDaRigaSelezionata()
        Dim id = FatturaSalvata()
        Dim fattura = New FatturaElettronicaLocal.FatturaElettronicaUtility().CreaFatturaObj(id)
        Dim fe As New FatturaElettronicaXML.FatturaElettronicaMia
        fe.Fatturas.Add(fattura)
        fe.CreaXMLs()
        ' l'XML e il suo nome come li registra la creazione della fattura elettronica
        Dim rs As New ADODB.Recordset
        ' Stores the XML and the file name the same way the XML creation does, so the menu command
        ' below has something to read.
        rs.Open("select * from fatturedati where idnumber=" & id, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        rs.Fields("XML").Value = fattura.XML
        rs.Fields("nomefilexml").Value = "IT01234567897_J62.xml"
        rs.Update()
        rs.Close()
        ' The HTML file takes the name stored in nomefilexml with an .html extension, in the temp
        ' folder. An old copy is deleted so the assertions read only this run's output.
        Dim html = Path.Combine(Path.GetTempPath(), "IT01234567897_J62.html")
        If File.Exists(html) Then File.Delete(html)
        ' Archivio documenti, riga della fattura, Utility > Leggi fattura da riga selezionata
        Dim f = ArchivioDelCliente()
        f.griglia.CurrentCell = f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnumber").Value) = id).Cells("numdoc")
        ' The action on FrmBrowser does nothing. The wait only lets the command write the HTML
        ' before the form is closed.
        DocumentiTests.DalMenu(Of FrmBrowser)(Sub() f.ToolStripMenuItem19.PerformClick(), Sub(b) Exit Sub)
        f.Close()
        f.Dispose()
        Dim testo = File.ReadAllText(html)
        Assert.Contains("CLIENTE FE", testo)
        Assert.Contains("ARTICOLO 22", testo)
        Assert.Contains("35.40", testo)
    End Sub

    <Fact>
    Public Sub InvioPecAlSdiArrivaAlServerImpostato()
        ' un server SMTP finto su questa macchina, che non offre STARTTLS
        Dim server As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' Port 0 lets the system choose a free port, which is then written into the PEC settings.
        server.Start()
        Dim porta = CType(server.LocalEndpoint, Net.IPEndPoint).Port
        Dim ricevuto As String = ""
        Dim ascolto = Threading.Tasks.Task.Run(Sub()
                                                   ' Sends the greeting, keeps only the first command,
                                                   ' answers 250 with no extensions and closes. The
                                                   ' client therefore fails after the handshake, which
                                                   ' is why an SmtpException is expected.
                                                   Using c = server.AcceptTcpClient(), st = c.GetStream(), r As New StreamReader(st), w As New StreamWriter(st) With {.AutoFlush = True, .NewLine = vbCrLf}
                                                       w.WriteLine("220 localhost")
                                                       ricevuto = r.ReadLine()
                                                       w.WriteLine("250 localhost")
                                                   End Using
                                               End Sub)
        ParametriObj.traccia_fe = ParametriObj.traccia_fe.Replace("</TracciaFE>", "<PEC_SDI>sdi@pec.prova.it</PEC_SDI><PEC_Cedente>cedente@pec.prova.it</PEC_Cedente>" &
            "<NomeUtente_PEC_cedente>cedente</NomeUtente_PEC_cedente><ServerSMTP_PEC_cedente>127.0.0.1</ServerSMTP_PEC_cedente><PortaSMTP_PEC_cedente>" & porta & "</PortaSMTP_PEC_cedente></TracciaFE>")
        ' la fattura del cliente, con il suo XML generato, riga corrente dell'archivio
        Dim id = FatturaSalvata()
        ' Only a placeholder XML file is needed. nomefilexml holds its full path.
        Dim xml = Path.Combine(Path.GetTempPath(), "IT01234567897_04224.xml")
        File.WriteAllText(xml, "<FatturaElettronica/>")
        Conn.Execute("update fatturedati set nomefilexml='" & xml & "' where idnumber=" & id)
        Dim f = ArchivioDelCliente()
        f.griglia.CurrentCell = f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnumber").Value) = id).Cells("numdoc")
        ' Hidden so the grid keeps its selection without the form on screen during the send.
        f.Hide()
        ' Fattura elettronica > Invia PEC al SDI: la conferma è chiusa, l'invio va al server impostato
        Assert.ThrowsAny(Of Net.Mail.SmtpException)(Sub() AnagraficaTests.LeggiMessaggio(Sub() f.InviaPECAdSDIToolStripMenuItem.PerformClick()))
        ' Waiting for the listener task makes sure ricevuto has been written before it is checked.
        ascolto.Wait(5000)
        server.Stop()
        f.Close()
        f.Dispose()
        ' The first command the client sends must be EHLO.
        Assert.StartsWith("EHLO", ricevuto)
    End Sub

    <Fact>
    Public Sub InvioFatturaElettronicaViaEmail()
        Dim id = FatturaSalvata()
        Dim fattura = New FatturaElettronicaLocal.FatturaElettronicaUtility().CreaFatturaObj(id)
        Dim fe As New FatturaElettronicaXML.FatturaElettronicaMia
        fe.Fatturas.Add(fattura)
        fe.CreaXMLs()
        Dim rs As New ADODB.Recordset
        rs.Open("select * from fatturedati where idnumber=" & id, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        rs.Fields("XML").Value = fattura.XML
        rs.Fields("nomefilexml").Value = "IT01234567897_J63.xml"
        rs.Update()
        rs.Close()
        Conn.Execute("update clienti set indirizzoemail='cliente@prova.it' where codice=90301")
        ' Clearing earlier sends means the count of 1 checked below can only come from this send.
        Conn.Execute("delete from emailinviate where codcliente=90301")
        ' il server SMTP delle impostazioni posta, su questa macchina
        Dim server As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        server.Start()
        Dim porta = CType(server.LocalEndpoint, Net.IPEndPoint).Port
        Dim ascolto = Threading.Tasks.Task.Run(Function() RiceviMessaggio(server))
        ' The mail settings point at the local listener's port, with SSL off.
        ParametriObj.MailCredenziali = "{""Mittente"":""ditta@prova.it"",""Password"":""x"",""SmtpClient"":""127.0.0.1"",""Port"":" & porta & ",""From"":""WELVOVIK SRL"",""EnableSsl"":false}"
        Dim f = ArchivioDelCliente()
        f.griglia.CurrentCell = f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnumber").Value) = id).Cells("numdoc")
        ' Utility > Invia fattura elettronica via email; conferma e avviso finale sono chiusi
        Dim chiudi As New Timer With {.Interval = 200}
        AddHandler chiudi.Tick, Sub()
                                    For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name.Contains("MessageBox")).ToList()
                                        m.Close()
                                    Next
                                End Sub
        chiudi.Start()
        ' PerformClick runs the whole send before returning, so the timer can be disposed straight
        ' after.
        f.ToolStripMenuItem20.PerformClick()
        chiudi.Dispose()
        ascolto.Wait(5000)
        server.Stop()
        f.Close()
        f.Dispose()
        Assert.Contains("RCPT TO:<cliente@prova.it>", ascolto.Result)
        ' The subject carries the document number 42 from fatturedati.
        Assert.Contains("Subject: Fattura 42", ascolto.Result)
        ' The send must be recorded in emailinviate with esito=1.
        Assert.Equal(1, CInt(PrimoCampoPrimoRecord("select count(*) from emailinviate where codcliente=90301 and esito=1")))
    End Sub

    ' Un servizio FattureInCloud API su 127.0.0.1 (impostazione UrlFattureInCloudApi) che risponde
    ' una volta con lo stato e il testo dati.
    Private Shared Sub ApiFattureInCloud(stato As String, testo As String)
        Dim ascolto As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ascolto.Start()
        Threading.Tasks.Task.Run(Sub()
                                     ' Skips the request headers up to the blank line. VB treats
                                     ' Nothing as equal to "", so a closed stream also ends the
                                     ' loop.
                                     Using c = ascolto.AcceptTcpClient(), flusso = c.GetStream(), r As New StreamReader(flusso)
                                         Do While r.ReadLine() <> ""
                                         Loop
                                         ' Content-Length counts UTF-8 bytes, not characters. The
                                         ' listener stops after this one reply, so each call
                                         ' answers a single request.
                                         Dim risposta = Text.Encoding.UTF8.GetBytes("HTTP/1.0 " & stato & vbCrLf & "Content-Length: " & Text.Encoding.UTF8.GetByteCount(testo) & vbCrLf & vbCrLf & testo)
                                         flusso.Write(risposta, 0, risposta.Length)
                                     End Using
                                     ascolto.Stop()
                                 End Sub)
        ' Overwrites the saved API address. Callers keep the old one and put it back.
        Global.Welvovik.My.MySettings.Default.Item("UrlFattureInCloudApi") = "http://127.0.0.1:" & CType(ascolto.LocalEndpoint, Net.IPEndPoint).Port
    End Sub

    ' L'invio allo SDI rifiutato dal servizio (token scaduto) torna False, così il caricamento lo segnala.
    <Fact>
    Public Sub InvioAlloSdiRifiutatoDaFattureInCloudTornaFalse()
        Dim indirizzo = Global.Welvovik.My.MySettings.Default.UrlFattureInCloudApi
        ApiFattureInCloud("401 Unauthorized", "{""error"":{""message"":""token scaduto""}}")
        Dim inviata = Lista.InvioFatturaElettronica("scaduto", 1, 42)
        ' The address is restored before the assert, so a failed check still leaves the setting as
        ' it was.
        Global.Welvovik.My.MySettings.Default.Item("UrlFattureInCloudApi") = indirizzo
        Assert.False(inviata)
    End Sub

    ' L'XML della fattura elettronica letto da FattureInCloud torna com'è arrivato.
    <Fact>
    Public Sub XmlRicevutoDaFattureInCloud()
        Dim indirizzo = Global.Welvovik.My.MySettings.Default.UrlFattureInCloudApi
        ApiFattureInCloud("200 OK", "<FatturaElettronica versione=""FPR12""/>")
        Dim xml = Lista.RiceviXMLFatturaElettronica("token", 1, 42)
        ' The address is restored before the assert here too, for the same reason.
        Global.Welvovik.My.MySettings.Default.Item("UrlFattureInCloudApi") = indirizzo
        Assert.Equal("<FatturaElettronica versione=""FPR12""/>", xml)
    End Sub

    ' Invia PEC al SDI sulla riga di una fattura senza XML generato non manda nulla: l'allegato è
    ' la fattura elettronica della riga, non il modello assets\traccia_fe.xml.
    <Fact>
    Public Sub InvioPecAlSdiSenzaFatturaGenerataNonParte()
        Dim id = FatturaSalvata()
        ' una porta chiusa: un invio fallirebbe
        Dim server As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        server.Start()
        Dim porta = CType(server.LocalEndpoint, Net.IPEndPoint).Port
        ' The listener is stopped at once, so the port is closed and any connection to it would be
        ' refused.
        server.Stop()
        ParametriObj.traccia_fe = ParametriObj.traccia_fe.Replace("</TracciaFE>", "<PEC_SDI>sdi@pec.prova.it</PEC_SDI><PEC_Cedente>cedente@pec.prova.it</PEC_Cedente>" &
            "<ServerSMTP_PEC_cedente>127.0.0.1</ServerSMTP_PEC_cedente><PortaSMTP_PEC_cedente>" & porta & "</PortaSMTP_PEC_cedente></TracciaFE>")
        Dim f = ArchivioDelCliente()
        f.griglia.CurrentCell = f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnumber").Value) = id).Cells("numdoc")
        ' ConMessaggi collects the messages shown during the click.
        Dim messaggi = ConMessaggi(Sub() f.InviaPECAdSDIToolStripMenuItem.PerformClick())
        f.Close()
        f.Dispose()
        ' The confirmation comes first. Then, since this invoice has no XML or file name stored,
        ' the command reports that no invoice is available instead of trying to send.
        Assert.Equal("Inviare l'email a sdi@pec.prova.it?|Nessuna fattura disponibile", String.Join("|", messaggi))
    End Sub
End Class
