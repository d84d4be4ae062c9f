Imports System.IO
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Guasti visti provando i lavori dall'avvio: documenti riaperti dall'archivio, sulla fattura
''' salvata del test della fattura elettronica (cliente 90301).
''' </summary>
<Collection("Documenti")>
Public Class Guasti9Tests

    Public Sub New()
        FatturaElettronicaTests.Prepara()
        TipoUtente = 1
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

    ' Un documento senza dicitura, del tipo vuoto che il guasto della differita riaperta
    ' salvava (senza progressivo), si riapre invece di fermarsi su "Either BOF or EOF is True".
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
        Dim porta = New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        porta.Start()
        Dim url = "http://127.0.0.1:" & CType(porta.LocalEndpoint, Net.IPEndPoint).Port & "/v1/fatture/nuovo/"
        porta.Stop()
        Conn.Execute("update parametrigenerali set fattureincloud_api_uid='uid', fattureincloud_url='" & url & "'")
        ' riletti come li rilegge Parametri al salvataggio
        Parametri.Close()
        Parametri.Open("select * from parametrigenerali order by id limit 1", Conn, 3, 3)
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
        Dim messaggi = ConMessaggi(Sub() f.ToolStripMenuItem13.PerformClick())
        t.Wait(5000)
        ascolto.Stop()
        f.Close()
        f.Dispose()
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
End Class
