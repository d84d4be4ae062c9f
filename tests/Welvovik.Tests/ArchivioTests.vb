Imports System.IO
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Archivio documenti: frmFatturaRichiamaRistampa come la apre il menu Ristampa
''' documenti, sulla fattura salvata dal test della fattura elettronica (cliente 90301).
''' </summary>
<Collection("Documenti")>
Public Class ArchivioTests

    Public Sub New()
        FatturaElettronicaTests.Prepara()
    End Sub

    <Fact>
    Public Sub ArchivioMostraIDocumentiEFiltra()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Dim f As New frmFatturaRichiamaRistampa
        f.Show()
        Assert.Contains("IMMEDIATA/DIFFERITA", f.tipodocumento.Items.Cast(Of Object).Select(Function(x) x.ToString))
        Assert.Contains("IMMEDIATA", f.tipodocumento.Items.Cast(Of Object).Select(Function(x) x.ToString))
        f.dalladata.Text = "01/01/2024"
        f.idcliente.Text = "90301"
        Clic(f.btn_ok)
        Application.DoEvents()
        Dim righe = f.griglia.Rows.Cast(Of DataGridViewRow).Where(Function(r) CdblX(r.Cells("idnumber").Value) = id).ToList
        Assert.Single(righe)
        Assert.StartsWith("IMMEDIATA", righe(0).Cells("tipodocumento").Value.ToString)
        f.Close()
        f.Dispose()
    End Sub

    <Fact>
    Public Sub XmlSoloSelezionateRifiutatoSenzaAttivazione()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Dim f = FatturaElettronicaTests.ArchivioDelCliente()
        f.griglia.CurrentCell = f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnumber").Value) = id).Cells("numdoc")
        ' Fattura elettronica > Crea fattura elettronica XML solo selezionate, e OOP: senza codice
        ' di attivazione (database di prova, modo demo) il controllo ferma la creazione
        Assert.False(FatturaElettronicaAbilitata)
        Assert.ThrowsAny(Of ArgumentException)(Sub() f.ToolStripMenuItem4.PerformClick())
        Assert.ThrowsAny(Of ArgumentException)(Sub() f.ToolStripMenuItem17.PerformClick())
        f.Close()
        f.Dispose()
        Assert.Equal("", Convert.ToString(PrimoCampoPrimoRecord("select nomefilexml from fatturedati where idnumber=" & id)))
    End Sub

    <Fact>
    Public Sub BollaElettronicaDallaRigaSelezionata()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Conn.Execute("update fatturedati set tipodocumento='DDT', dizione='DDT' where idnumber=" & id)
        Dim cartella = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "BollaElettronicaXML")
        If Directory.Exists(cartella) Then Directory.Delete(cartella, True)
        Dim f = FatturaElettronicaTests.ArchivioDelCliente()
        f.griglia.ClearSelection()
        f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnumber").Value) = id).Selected = True
        f.Hide()
        ' Utility > Crea bolla elettronica
        Assert.Equal("Operazione completata", AnagraficaTests.LeggiMessaggio(Sub() f.ToolStripMenuItem14.PerformClick()))
        f.Close()
        f.Dispose()
        Dim xml = File.ReadAllText(Assert.Single(Directory.GetFiles(cartella, "*.xml")))
        Assert.Contains("CLIENTE FE", xml)
        Assert.Contains("ARTICOLO 22", xml)
        Assert.Matches("<FatturaElettronicaHeader>\s*<DatiTrasmissione>[\s\S]*<ProgressivoInvio>\d{5}</ProgressivoInvio>", xml)
    End Sub

    <Fact>
    Public Sub BollaElettronicaSpeseNelRiepilogoDellaLoroAliquota()
        ' spese di trasporto all'aliquota massima (22%, codice iva 922 sulle righe): un solo
        ' riepilogo al 22%, non un secondo per le spese
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Conn.Execute("update fatturedati set tipodocumento='DDT', dizione='DDT', trasporto=10 where idnumber=" & id)
        Dim cartella = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "BollaElettronicaXML")
        If Directory.Exists(cartella) Then Directory.Delete(cartella, True)
        Dim f = FatturaElettronicaTests.ArchivioDelCliente()
        f.griglia.ClearSelection()
        f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnumber").Value) = id).Selected = True
        f.Hide()
        Assert.Equal("Operazione completata", AnagraficaTests.LeggiMessaggio(Sub() f.ToolStripMenuItem14.PerformClick()))
        f.Close()
        f.Dispose()
        Dim documento = System.Xml.Linq.XDocument.Load(Assert.Single(Directory.GetFiles(cartella, "*.xml")))
        Dim aliquote = documento.Descendants().Where(Function(x) x.Name.LocalName = "DatiRiepilogo").Select(Function(x) CdblX(x.Elements().First(Function(c) c.Name.LocalName = "AliquotaIVA").Value.Replace(".", ","))).ToList
        Assert.Equal({22.0, 10.0}, aliquote.ToArray)
    End Sub

    <Fact>
    Public Sub RiepilogoArticoliDeiDocumenti()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Dim f = FatturaElettronicaTests.ArchivioDelCliente()
        f.griglia.CurrentCell = f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnumber").Value) = id).Cells("numdoc")
        ' Utility > Riepilogo articoli dei documenti: una riga per articolo e il totale
        Dim righe As New List(Of String)
        DocumentiTests.DalMenu(Of FrmElenco)(Sub() f.RiepilogoArticoliDeiDocumentiToolStripMenuItem.PerformClick(),
            Sub(el) righe.AddRange(el.griglia.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) Convert.ToString(r.Cells("codice").Value) & "|" & Convert.ToString(r.Cells("Quantità").Value) & "|" & Convert.ToString(r.Cells("Prezzo tot.").Value))))
        f.Close()
        f.Dispose()
        Assert.Equal({"FE1|2,0000|" & Format(24.4, SFormato), "FE2|1,0000|" & Format(11, SFormato), "||" & Format(35.4, SFormato)}, righe.ToArray)
    End Sub

    <Fact>
    Public Sub RiepilogoArticoliConLaGrigliaOrdinataPerData()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Dim f = FatturaElettronicaTests.ArchivioDelCliente()
        ' ordinata per data la riga dei totali (senza id) viene prima
        f.griglia.Sort(f.griglia.Columns("datadoc"), System.ComponentModel.ListSortDirection.Ascending)
        Assert.Equal(0, CdblX(f.griglia.Rows(0).Cells(0).Value))
        f.griglia.CurrentCell = f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnumber").Value) = id).Cells("numdoc")
        Dim righe As New List(Of String)
        DocumentiTests.DalMenu(Of FrmElenco)(Sub() f.RiepilogoArticoliDeiDocumentiToolStripMenuItem.PerformClick(),
            Sub(el) righe.AddRange(el.griglia.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) Convert.ToString(r.Cells("codice").Value))))
        f.Close()
        f.Dispose()
        Assert.Equal({"FE1", "FE2", ""}, righe.ToArray)
    End Sub

    ' La colonna Incasso somma i pagamenti registrati sulle partite del documento.
    <Fact>
    Public Sub ArchivioMostraLIncassoDelDocumento()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Conn.Execute("insert into partitarioclienti (codcliente, iddocumento, numdoc, totale) values (90301," & id & ",'42/T',35.40)")
        Dim partita = Valore("select max(idnum) from partitarioclienti where iddocumento=" & id)
        Conn.Execute("insert into partitarioclientipag (idpartita, importo) values (" & partita & ",10),(" & partita & ",5.50)")
        Dim f = FatturaElettronicaTests.ArchivioDelCliente()
        Dim riga = f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnumber").Value) = id)
        Dim incasso = CDec(riga.Cells("Incasso").Value)
        f.Close()
        f.Dispose()
        Assert.Equal(15.5D, incasso)
    End Sub

    <Fact>
    Public Sub NotaDiCreditoDaDocumentoPrecedente()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Conn.Execute("delete from progressivi1 where tipo='IMMEDIATA'")
        Conn.Execute("insert into progressivi1 (tipo, numero, lettera, magazzino, priorita) values ('IMMEDIATA',42,'T',0,1)")
        Dim f = FatturaElettronicaTests.ArchivioDelCliente()
        f.griglia.CurrentCell = f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnumber").Value) = id).Cells("numdoc")
        ' Utility > Crea nota di credito da documento precedente; conferma e avviso sono chiusi
        Dim chiudi As New Timer With {.Interval = 300}
        AddHandler chiudi.Tick, Sub()
                                    For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name.Contains("MessageBox")).ToList()
                                        m.Close()
                                    Next
                                End Sub
        chiudi.Start()
        f.ToolStripMenuItem9.PerformClick()
        chiudi.Dispose()
        f.Close()
        f.Dispose()
        Dim rs As New ADODB.Recordset
        rs.Open("select * from fatturedati where codcliente=90301 and idnumber<>" & id, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Assert.False(rs.EOF)
        Assert.Equal("TD04", rs.Fields("tipodocumentofe").Value.ToString)
        Assert.Equal("Nota di credito", rs.Fields("dizione").Value.ToString)
        Assert.Equal("43", rs.Fields("numdoc").Value.ToString)
        Assert.Equal(2, CInt(PrimoCampoPrimoRecord("select count(*) from fatturearticoli where numrecdati=" & rs.Fields("idnumber").Value)))
        rs.Close()
        Assert.Equal(43, CInt(PrimoCampoPrimoRecord("select numero from progressivi1 where tipo='IMMEDIATA' and lettera='T'")))
    End Sub

    <Fact>
    Public Sub NotaDiCreditoSenzaProgressivoNonLasciaCopie()
        ' nessun progressivo della serie "T": le note di credito si fermano senza lasciare copie
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Conn.Execute("delete from progressivi1 where lettera='T'")
        Dim f = FatturaElettronicaTests.ArchivioDelCliente()
        Dim riga = f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnumber").Value) = id)
        f.griglia.CurrentCell = riga.Cells("numdoc")
        riga.Selected = True
        ' Utility > Crea nota di credito da documento precedente, e nota di credito e nuova fattura
        Dim messaggi = ConMessaggi(Sub()
                                       f.ToolStripMenuItem9.PerformClick()
                                       f.ToolStripMenuItem10.PerformClick()
                                   End Sub, DialogResult.Yes)
        f.Close()
        f.Dispose()
        Assert.Equal(2, messaggi.Where(Function(m) m.StartsWith("Progressivo documento inesistente")).Count)
        Assert.Equal(1, CInt(PrimoCampoPrimoRecord("select count(*) from fatturedati where codcliente=90301")))
    End Sub

    <Fact>
    Public Sub PdfDeiDocumentiSulDesktop()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Dim cartella = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "Fatturapdf")
        If Directory.Exists(cartella) Then Directory.Delete(cartella, True)
        Dim f = FatturaElettronicaTests.ArchivioDelCliente()
        ' Utility > Crea PDF documenti sul desktop: ogni documento della griglia è ristampato in PDF
        Dim chiudi As New Timer With {.Interval = 300}
        AddHandler chiudi.Tick, Sub()
                                    For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name.Contains("MessageBox")).ToList()
                                        m.Close()
                                    Next
                                End Sub
        chiudi.Start()
        f.CreaPDFDocumentiSulDesktopToolStripMenuItem.PerformClick()
        chiudi.Dispose()
        f.Close()
        f.Dispose()
        ' Documento_data_numero_cliente_id_...: il nome che legge Invia fattura via email
        Dim pdf = Assert.Single(Directory.GetFiles(cartella, "Documento_2024_03_15_00000042T_00090301_" & id.ToString("00000000") & "_*.pdf"))
        Assert.StartsWith("%PDF", File.ReadAllText(pdf, Text.Encoding.ASCII))
    End Sub

    <Fact>
    Public Sub FileExportMBPC()
        FatturaElettronicaTests.FatturaSalvata()
        Dim dat = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "MBPC0001.DAT")
        If File.Exists(dat) Then File.Delete(dat)
        Dim f = FatturaElettronicaTests.ArchivioDelCliente()
        f.Hide()
        ' Utility > Crea file export MBPCXXXX.DAT: testata della ditta, un record per documento
        Assert.Equal("Operazione completata", AnagraficaTests.LeggiMessaggio(Sub() f.CreaFileExportToolStripMenuItem.PerformClick()))
        f.Close()
        f.Dispose()
        Dim righe = File.ReadAllLines(dat)
        Assert.Contains(righe, Function(r) r.StartsWith("0C CLIENTE FE") AndAlso r.Contains("09876543217"))
    End Sub

    <Fact>
    Public Sub RiepilogoPerFatturatoCliente()
        ' due fatture del cliente: il fatturato è la loro somma
        FatturaElettronicaTests.FatturaSalvata()
        FatturaElettronicaTests.FatturaSalvata()
        Dim f As New frmFatturaRichiamaRistampa
        f.Show()
        f.idcliente.Text = "90301"
        ' Utility > Riepilogo per fatturato cliente, dopo l'avviso sulla durata
        Dim chiudi As New Timer With {.Interval = 200}
        AddHandler chiudi.Tick, Sub()
                                    For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name.Contains("MessageBox")).ToList()
                                        m.Close()
                                    Next
                                End Sub
        chiudi.Start()
        Dim riga As String = Nothing
        DocumentiTests.DalMenu(Of FrmElenco)(Sub() f.ToolStripMenuItem8.PerformClick(),
            Sub(el) riga = Convert.ToString(el.griglia("Codice", 0).Value) & "|" & Convert.ToString(el.griglia("Cliente", 0).Value) & "|" & Convert.ToString(el.griglia("Fatturato", 0).Value))
        chiudi.Dispose()
        f.Close()
        f.Dispose()
        Assert.Equal("90301|CLIENTE FE|" & Format(70.8, SFormato), riga)
    End Sub

    ' Il documento riaperto con Ristampa mostra le caselle spuntate, non "True" come testo.
    <Fact>
    Public Sub RistampaMostraLeCaselleDelDocumento()
        Conn.Execute("delete from fatturedati where numdoc='GUA11'")
        Conn.Execute("insert into fatturedati (numdoc, datadoc, codcliente, tipodocumento, dizione, tipomovimento, flagdatiddt, soggettoemittente) values ('GUA11', curdate(), 0, 'ORDINE', 'ORDINE', 0, 1, 1)")
        Dim id = CInt(Valore("select idnumber from fatturedati where numdoc='GUA11'"))
        Dim menu As New frmmenu
        Dim caselle As String = ""
        ConMaschera(Of frmFatturaRichiamaRistampa)(Sub() menu.RistampaDocumentiToolStripMenuItem.PerformClick(),
            Sub(r)
                r.idfattura.Text = id
                ConMaschera(Of frmfattura)(Sub() Clic(r.btn_ristampa),
                    Sub(f) caselle = f.flagdatiddt.Text & "=" & f.flagdatiddt.Checked & "|" & f.soggettoemittente.Text & "=" & f.soggettoemittente.Checked)
            End Sub)
        menu.Dispose()
        Assert.Equal("Stampa dati accompagnatori=True|Soggetto emittente FE=True", caselle)
    End Sub

    ' Apre l'archivio dal menu Ristampa documenti e vi riapre il documento id con Ristampa.
    Private Shared Sub Ristampa(id As Integer, leggi As Action(Of frmfattura))
        Dim menu As New frmmenu
        ConMaschera(Of frmFatturaRichiamaRistampa)(Sub() menu.RistampaDocumentiToolStripMenuItem.PerformClick(),
            Sub(r)
                r.idfattura.Text = id
                ConMaschera(Of frmfattura)(Sub() Clic(r.btn_ristampa), leggi)
            End Sub)
        menu.Dispose()
    End Sub

    ' Una differita riaperta dall'archivio (all'avvio nessun documento è stato emesso)
    ' tiene tipo, titolo e il nome del cliente, e il suo salvataggio non ne cancella il tipo.
    <Fact>
    Public Sub RistampaTieneIlTipoDelDocumento()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Conn.Execute("update fatturedati set tipodocumento='DIFFERITA' where idnumber=" & id)
        FlagProvenienza = ""
        Dim letto As String = ""
        Ristampa(id, Sub(f)
                         letto = f.Text & "|" & f.tipodocumento.Text & "|" & f.dizione.Text & "|" & f.cliente_d.Text
                         ConMessaggi(Sub() Clic(f.btn_salvanonstampa))
                     End Sub)
        Assert.Equal("Emissione documento DIFFERITA|DIFFERITA|FATTURA|CLIENTE FE|DIFFERITA", letto & "|" & Valore("select tipodocumento from fatturedati where idnumber=" & id).ToString)
    End Sub

    ' Un documento senza dicitura e con il tipo vuoto (senza progressivo) si riapre invece di
    ' fermarsi su "Either BOF or EOF is True".
    <Fact>
    Public Sub RistampaDiDocumentoSenzaDicitura()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Conn.Execute("update fatturedati set tipodocumento='', dizione='' where idnumber=" & id)
        Dim letto As String = Nothing
        Ristampa(id, Sub(f) letto = f.Nfattura.Text & "|" & f.dizione.Text)
        Assert.Equal("42|", letto)
    End Sub

    ' Un DDT riaperto dall'archivio mostra causale, vettore, trasporto a cura,
    ' scissione dei pagamenti e colore (salvati con altri nomi) e il suo salvataggio li tiene:
    ' resta tra i DDT da fatturare (causale 1).
    <Fact>
    Public Sub RistampaTieneCausaleEVettore()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Conn.Execute("update fatturedati set tipodocumento='DDT', causaletrasporto='1', vettore1='BRT SPA', trasportoacura=3, splitpayment=1, colore=2 where idnumber=" & id)
        Dim letto As String = ""
        Ristampa(id, Sub(f)
                         letto = f.idcausale.Text & "|" & f.dativettore.Text & "|" & f.opt_vettore.Checked & "|" & f.Chk_SplitPayment.Checked & "|" & f.rb_promozione2.Checked
                         ConMessaggi(Sub() Clic(f.btn_salvanonstampa))
                     End Sub)
        Assert.Equal("1|BRT SPA|True|True|True|1|BRT SPA|3|1|2", letto & "|" & Valore("select concat(causaletrasporto,'|',vettore1,'|',trasportoacura,'|',splitpayment,'|',colore) from fatturedati where idnumber=" & id).ToString)
    End Sub

    ' Invio a FattureInCloud API manda quantità, prezzo e codice iva di ogni riga
    ' all'indirizzo dei parametri (qui un ascolto su questa macchina) e, accettata, segna la
    ' fattura come esportata.
    <Fact>
    Public Sub InvioFattureInCloudConLeRighe()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        ' il riepilogo iva che il salvataggio scrive (il controllo lo confronta con il totale)
        Conn.Execute("update fatturedati set imponibile1=20, iva1=4.4, imponibile2=10, iva2=1 where idnumber=" & id)
        Conn.Execute("update clienti set statoditta='IT' where codice=90301")
        Dim messaggi As List(Of String) = Nothing
        Dim corpo = InviaAFattureInCloud(id, messaggi)
        Assert.Equal("N. 1 fatture da elaborare. Continuare?|Operazione completata", String.Join("|", messaggi))
        Assert.Equal("Esportata", Valore("select nomefilexml from fatturedati where idnumber=" & id))
        Assert.Contains("""quantita"": 2.0000,""descrizione"": """",""categoria"": """",""prezzo_netto"": 12.2000,", corpo)
        Assert.Contains("""cod_iva"": 922,", corpo)
        Assert.Contains("""quantita"": 1.0000,", corpo)
        Assert.Contains("""cod_iva"": 910,", corpo)
        ' la città della scheda e il pagamento con l'iva di ciascuna riga (24,40 al 22 % + 11,00 al 10 %)
        Assert.Contains("""indirizzo_citta"": ""ROMA"",", corpo)
        Assert.Contains("""importo"": 41.87,", corpo)
    End Sub

    ' Una quantità frazionaria (2,5 x 12,20 al 22 % + 11,00 al 10 %) entra com'è nel pagamento.
    <Fact>
    Public Sub InvioFattureInCloudConQuantitaFrazionaria()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Conn.Execute("update fatturearticoli set `quantità`=2.5 where codice='FE1' and numrecdati=" & id)
        Conn.Execute("update fatturedati set imponibile1=30.5, iva1=6.71, imponibile2=10, iva2=1, totalefattura=48.21 where idnumber=" & id)
        Conn.Execute("update clienti set statoditta='IT' where codice=90301")
        Dim corpo = InviaAFattureInCloud(id, Nothing)
        ' 30,50 + 22 % = 37,21 e 11,00 + 10 % = 12,10
        Assert.Contains("""importo"": 49.31,", corpo)
    End Sub

    ' Fattura elettronica > Invio a FattureInCloud API della fattura id verso un ascolto su questa
    ' macchina (l'indirizzo dei parametri): i messaggi mostrati e il corpo ricevuto.
    Private Shared Function InviaAFattureInCloud(id As Integer, ByRef messaggi As List(Of String)) As String
        Dim porta = New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        porta.Start()
        Dim url = "http://127.0.0.1:" & CType(porta.LocalEndpoint, Net.IPEndPoint).Port & "/v1/fatture/nuovo/"
        porta.Stop()
        Conn.Execute("update parametrigenerali set fattureincloud_api_uid='uid', fattureincloud_url='" & url & "'")
        ' riletti come li rilegge Parametri al salvataggio
        Parametri.Close()
        Parametri.Open("select * from parametrigenerali order by id limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim ascolto As New Net.HttpListener
        ascolto.Prefixes.Add(url)
        ascolto.Start()
        Dim corpo As String = ""
        Dim t = Threading.Tasks.Task.Run(Sub()
                                             Dim c = ascolto.GetContext()
                                             corpo = New StreamReader(c.Request.InputStream).ReadToEnd()
                                             Dim risposta = Text.Encoding.UTF8.GetBytes("{""success"":true}")
                                             c.Response.OutputStream.Write(risposta, 0, risposta.Length)
                                             c.Response.Close()
                                         End Sub)
        Dim f = FatturaElettronicaTests.ArchivioDelCliente()
        f.griglia.ClearSelection()
        f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CdblX(r.Cells("idnumber").Value) = id).Selected = True
        ' Fattura elettronica > Invio a FattureInCloud API: conferma, poi fine
        messaggi = ConMessaggi(Sub() f.ToolStripMenuItem13.PerformClick())
        t.Wait(5000)
        ascolto.Stop()
        f.Close()
        f.Dispose()
        Return corpo
    End Function

    ' Virgolette e barra rovesciata nel nome, nell'indirizzo e nella descrizione restano nel loro campo.
    <Fact>
    Public Sub InvioFattureInCloudConVirgoletteNelNome()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Conn.Execute("update fatturedati set imponibile1=20, iva1=4.4, imponibile2=10, iva2=1 where idnumber=" & id)
        Conn.Execute("update clienti set statoditta='IT', ragione='BAR ""SOLE""', ragione1='SRL', indirizzo='VIA ROMA 1\\B' where codice=90301")
        Conn.Execute("update fatturearticoli set descrizione='TUBO 1/2""' where codice='FE1' and numrecdati=" & id)
        Dim corpo = Newtonsoft.Json.Linq.JObject.Parse(InviaAFattureInCloud(id, Nothing))
        Assert.Equal("BAR ""SOLE"" SRL|VIA ROMA 1\B|TUBO 1/2""", corpo("nome").ToString & "|" & corpo("indirizzo_via").ToString & "|" & corpo("lista_articoli")(0)("nome").ToString)
    End Sub
End Class
