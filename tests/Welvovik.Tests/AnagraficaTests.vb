Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Anagrafica clienti/fornitori (issue 8, J4–J11): le schede sul database di prova, codici da 90001.
''' </summary>
Public Class AnagraficaTests

    Public Sub New()
        File.WriteAllLines(Path.Combine(My.Application.Info.DirectoryPath, "parametrimysql.txt"),
            {"driver={MySQL ODBC 5.1 Driver}", "server=127.0.0.1", "database=welvovik_test", "user=welvovik", "password=welvovik", "Port=3306", "Option=3"})
        ApriArchivio()
        CaricaParametri()
        Conn.Execute("delete from clienti where codice between 90001 and 90099")
        AddHandler Application.ThreadException, Sub(o, e) Console.WriteLine("DEBUG EX " & e.Exception.ToString)
    End Sub

    Private Shared Sub Clic(c As Control)
        c.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Shared Sub NuovaScheda(codice As Integer, tipo As String, ragione As String)
        Conn.Execute("insert into clienti (codice, tipo, ragione, citta) values (" & codice & ",'" & tipo & "','" & ragione & "','MILANO')")
    End Sub

    ' Esegue l'azione che apre in modo modale una maschera T; legge la maschera aperta e la chiude.
    Private Shared Function LeggiModale(Of T As Form)(azione As Action, leggi As Func(Of T, Object)) As Object
        Dim letto As Object = Nothing
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   Dim aperta = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                   If aperta Is Nothing Then Exit Sub
                                   timer.Stop()
                                   letto = leggi(aperta)
                                   aperta.Close()
                               End Sub
        timer.Start()
        azione()
        timer.Dispose()
        Return letto
    End Function

    ' Il testo del messaggio (MsgBox) che l'azione mostra, chiuso subito.
    Private Shared Function LeggiMessaggio(azione As Action) As String
        ' MessageBoxForm di Mono tiene il testo in un campo privato
        Return LeggiModale(Of Form)(azione, Function(m) Convert.ToString(m.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(m)))
    End Function

    <Fact>
    Public Sub J4_SchedaNuovaSalvataERiaperta()
        Dim f As New FrmAnagrafica
        f.codice.Text = "90001"
        f.Show()
        f.Ragione.Text = "ROSSI MARIO SRL"
        f.citta.Text = "MILANO"
        f.partitaiva.Text = "01234567897"
        f.nonvisibile.Checked = True
        Console.WriteLine("DEBUG codice=[" & f.codice.Text & "] ragione=[" & f.Ragione.Text & "] vis=" & f.Salvabutt.Visible)
        Clic(f.Salvabutt)
        Console.WriteLine("DEBUG id=[" & f.id.Text & "]")
        Assert.NotEqual("", f.id.Text)
        f.Close()
        Assert.Equal("ROSSI MARIO SRL", PrimoCampoPrimoRecord("select ragione from clienti where codice=90001").ToString)
        Assert.Equal(1L, CLng(PrimoCampoPrimoRecord("select count(*) from clienti where codice=90001 and nonvisibile=1 and tipo='C'")))

        Dim g As New FrmAnagrafica
        g.codice.Text = "90001"
        g.Show()
        Assert.Equal("01234567897", g.partitaiva.Text)
        g.Ragione.Text = "ROSSI MARIO SPA"
        Clic(g.Salvabutt)
        g.Close()
        Assert.Equal(1L, CLng(PrimoCampoPrimoRecord("select count(*) from clienti where codice=90001 and ragione='ROSSI MARIO SPA'")))
    End Sub

    <Fact>
    Public Sub J4_SchedaSenzaRagioneNonSiSalva()
        Dim f As New FrmAnagrafica
        f.codice.Text = "90002"
        f.Show()
        f.Hide()
        Dim messaggio = LeggiMessaggio(Sub() Clic(f.Salvabutt))
        f.Close()
        Assert.Equal("Scheda incompleta", messaggio)
        Assert.Equal(0L, CLng(PrimoCampoPrimoRecord("select count(*) from clienti where codice=90002")))
    End Sub

    <Fact>
    Public Sub J5_RicercaTrovaEApreLaScheda()
        NuovaScheda(90003, "C", "VERDI GIUSEPPE")
        Dim f As New frmanagraficaricerca
        f.Show()
        f.Nominativo.Text = "VERDI GIUS"
        Assert.Equal(1, f.griglia.RowCount)
        Assert.Equal("90003", f.griglia.Item("codice", 0).Value.ToString)
        f.griglia.CurrentCell = f.griglia.Item("codice", 0)
        Dim ragione = LeggiModale(Of FrmAnagrafica)(Sub() Clic(f.BTN_SCHEDAANAGRAFICA), Function(s) s.Ragione.Text)
        f.Close()
        Assert.Equal("VERDI GIUSEPPE", ragione)
    End Sub

    <Fact>
    Public Sub J6_ElencoSchedeFiltraPerTipo()
        NuovaScheda(90004, "C", "CLIENTE ELENCO")
        NuovaScheda(90005, "F", "FORNITORE ELENCO")
        Dim f As New FrmClientiLista
        f.Show()
        Dim codici = Function() f.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("codice").Value.ToString).ToList
        Console.Error.WriteLine("DEBUG righe " & f.griglia.RowCount & " " & String.Join(",", codici().Take(5)))
        Assert.Contains("90004", codici())
        Assert.Contains("90005", codici())
        f.Tipo.Text = "F"
        Assert.DoesNotContain("90004", codici())
        Assert.Contains("90005", codici())
        f.Close()
    End Sub

    <Fact>
    Public Sub J7_RiepilogoDaDocumentiEmessi()
        NuovaScheda(90006, "C", "CLIENTE RIEPILOGO")
        Conn.Execute("delete from magazz where codice='ANAGTEST1'")
        Conn.Execute("insert into magazz (codice, categoria) values ('ANAGTEST1','ANAGCAT')")
        Conn.Execute("delete from fatturearticoli where codice='ANAGTEST1'")
        Conn.Execute("insert into fatturedati (codcliente, tipodocumento, datadoc) values (90006,'FATTURA',curdate())")
        Dim idfattura = PrimoCampoPrimoRecord("select max(idnumber) from fatturedati where codcliente=90006")
        Conn.Execute("insert into fatturearticoli (numrecdati, codice, descrizione, `quantità`, prezzo_unitario) values (" & idfattura & ",'ANAGTEST1','ARTICOLO',2,10)")
        Dim f As New frmclientiriepilogo
        f.Show()
        Dim totale = LeggiModale(Of FrmElenco)(Sub() Clic(f.btn_dadocumentiemessi),
            Function(e) e.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) Convert.ToString(r.Cells("id").Value) = "90006").Cells("totale").Value)
        f.Close()
        Conn.Execute("delete from fatturedati where codcliente=90006")
        Assert.Equal(Format(20D, SFormato), totale)
    End Sub

    <Fact>
    Public Sub J9_RiepilogoAgentiSommaLeProvvigioni()
        NuovaScheda(90007, "A", "AGENTE UNO")
        Conn.Execute("delete from partitarioagenti where idagente=90007")
        Conn.Execute("insert into partitarioagenti (idagente, idcliente, datadoc, numdoc, tipodoc, importofattura, importosiva, importo) values (90007, 90007, '2026-03-10', '1/A', 'FATTURA', 122, 100, 5)")
        Conn.Execute("insert into partitarioagenti (idagente, idcliente, datadoc, numdoc, tipodoc, importofattura, importosiva, importo) values (90007, 90007, '2025-03-10', '9/A', 'FATTURA', 122, 100, 7)")
        Dim f As New frmpartitarioagenti
        f.Show()
        f.codagente.Text = "90007"
        f.dalladata.Text = "01/01/2026"
        Clic(f.btn_visualizza)
        Assert.Equal(1, f.griglia.RowCount)
        Assert.Equal("1/A", f.griglia.Item("numdoc", 0).Value)
        Assert.Equal(Format(5D, SFormato), f.Totale.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub J10_CodiceFiscaleGeneratoEVerificato()
        Assert.Equal("RSSMRA80A01H501U", FormCF_genera.CalcolaCodiceFiscale("Rossi", "Mario", #1/1/1980#, "M", "H501"))
        ' donna: giorno + 40; nome con più di tre consonanti: prima, terza e quarta
        Assert.Equal("BNCFNC75E55L219C", FormCF_genera.CalcolaCodiceFiscale("Bianchi", "Francesca", #5/15/1975#, "F", "L219"))
        Assert.True(CON_CF_PI("BNCFNC75E55L219C"))
        Assert.False(CON_CF_PI("BNCFNC75E55L219D"))

        ' da FormCF: Genera apre il generatore, Esci chiude solo la maschera
        Dim f As New FormCF
        f.Show()
        Clic(f.GeneraCF)
        Dim g = Application.OpenForms.OfType(Of FormCF_genera).Single
        g.Cognome.Text = "ROSSI" : g.Nome.Text = "MARIO" : g.Sesso.Text = "M" : g.DataNascita.Text = "01/01/1980" : g.CodiceComune.Text = "H501"
        Clic(g.btnGenera)
        Assert.Equal("RSSMRA80A01H501U", g.CodiceFiscale.Text)
        g.Close()
        Clic(f.cmdEsci)
        Assert.True(f.IsDisposed)
    End Sub

    ' Il client SOAP del VIES (eu.europa.ec.checkVatService), preso dall'assembly del programma.
    Private Shared Function NuovoClientVies() As Object
        Return Activator.CreateInstance(GetType(FormCF).Assembly.GetType("Welvovik.eu.europa.ec.checkVatService"))
    End Function

    <Fact>
    Public Sub J11_ControlloPartitaIvaViesDalServizioImpostato()
        ' un VIES finto su questa macchina, indirizzato dall'impostazione del programma
        Dim porta As Integer = 18000 + New Random().Next(1000)
        Dim url As String = "http://127.0.0.1:" & porta & "/vies/"
        Using server As New HttpListener
            server.Prefixes.Add(url)
            server.Start()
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
            Global.Welvovik.My.MySettings.Default.Item("WelvovikNMySql_eu_europa_ec_checkVatService") = url
            Dim client As Object = NuovoClientVies()
            Dim valid As Boolean, nome As String = Nothing, indirizzo As String = Nothing
            client.checkVat("IT", "01234567897", valid, nome, indirizzo)
            risposta.Wait(5000)
            Assert.True(valid)
            Assert.Equal("ROSSI MARIO SRL", nome)
        End Using

        ' senza servizio la chiamata fallisce con un errore di rete
        Global.Welvovik.My.MySettings.Default.Item("WelvovikNMySql_eu_europa_ec_checkVatService") = "http://127.0.0.1:1/vies"
        Dim senza As Object = NuovoClientVies()
        Assert.Throws(Of WebException)(Sub() senza.checkVat("IT", "01234567897", False, Nothing, Nothing))
    End Sub
End Class
