Imports System.IO
Imports System.Data.Entity
Imports System.Windows.Forms
Imports Welvovik
Imports Welvovik.Welvovik0

''' <summary>
''' Documenti: fatture e note dal form frmfattura sul database di prova,
''' cliente 90201, codici iva 922 (22%) e 910 (10%), serie "T".
''' </summary>
<Collection("Documenti")>
Public Class DocumentiTests

    ''' <summary>
    ''' The constructor runs before every test, so each test starts from the same data. Customer
    ''' 90201, VAT codes 922 and 910, counters IMMEDIATA 41 and DIFFERITA 7 on series T, and two
    ''' sale rows are recreated after the customer's old documents are removed.
    ''' </summary>
    Public Sub New()
        ' The Italian culture gives comma decimals, which the asserted texts such as "12,20" and
        ' Format(..., SFormato) depend on.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        Conn.Execute("delete from clienti where codice=90201")
        Conn.Execute("insert into clienti (codice, tipo, ragione, citta) values (90201,'C','CLIENTE DOCUMENTI','MILANO')")
        Conn.Execute("delete from tab_iva where codice in (922,910)")
        Conn.Execute("insert into tab_iva (codice, descrizione, aliquota) values (922,'IVA 22',22),(910,'IVA 10',10)")
        Conn.Execute("delete from progressivi1 where tipo in ('IMMEDIATA','DIFFERITA')")
        Conn.Execute("insert into progressivi1 (tipo, numero, lettera, magazzino, priorita) values ('IMMEDIATA',41,'T',0,1),('DIFFERITA',7,'T',0,1)")
        ' Article rows are deleted first because their subquery finds documents through
        ' fatturedati.idnumber. Deleting fatturedati first would leave them unreachable.
        Conn.Execute("delete from fatturearticoli where numrecdati in (select idnumber from fatturedati where codcliente=90201)")
        Conn.Execute("delete from fatturedati where codcliente=90201")
        Conn.Execute("delete from partitarioclienti where codcliente=90201")
        ' Only sub-till 91 of this till is cleared, so the other sale lists are left as they are.
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=91")
        ' 2 × 12,20 at code 922 is 24,40 and 1 × 11 at code 910 is 11, so the document total is
        ' 35,40. The tests below assert this total.
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, codice, descrizione, `quantità`, prezzo_unitario, aliquota) values " &
                     "(1," & Cassan & ",91,'DOC1','ARTICOLO 22',2,12.20,922),(1," & Cassan & ",91,'DOC2','ARTICOLO 10',1,11,910)")
    End Sub

    ' frmfattura come lo aprono Fattura immediata / Fattura diff. della lista (frmArticoloscarico.FatturaBolletta/.FatturaDifferita)
    Private Function Documento(provenienza As String) As frmfattura
        ' The document type is stored in the shared FlagProvenienza before the form is created and
        ' shown. The expected number is the counter plus one: 41 gives 42 and 7 gives 8.
        FlagProvenienza = provenienza
        Dim db As New DBWelvovik
        Dim f As New frmfattura
        ' Loads the sale rows of sub-till 91 with their VAT code entity, ordered by IdPos, so the
        ' document lines keep the order of the list.
        f.venditaDaGestires = db.Venditas.Where(Function(x) x.TipoOperazione = 1 And x.Cassan = Cassan And x.SottoCassaN = 91).Include(Function(x) x.CodiceIva).OrderBy(Function(x) x.IdPos).ToList()
        f.FlagMemorizzaDocumenti = True
        f.FlagMemorizzaPartitario = True
        f.FlagScadenze = True
        f.dettaglioaprezziivaesclusa.Checked = False
        f.idcliente.Text = "90201"
        ' Show is not modal, so the test gets the form back at once and drives its controls and
        ' buttons directly.
        f.Show()
        Return f
    End Function

    ' PDF Anteprima col salvataggio su desktop (flagDaCreaPDF): il PDF è impaginato dal modulo del documento.
    Private Shared Sub PdfAnteprima(f As frmfattura)
        ' flagDaCreaPDF is shared state. The Finally block clears it even if the click throws, so
        ' later tests do not save PDFs.
        flagDaCreaPDF = True
        Try
            Clic(f.btn_pdfanteprima)
        Finally
            flagDaCreaPDF = False
        End Try
    End Sub

    ' Il modulo assets\parammod.bia con una riga in più, come modulo della fattura immediata.
    Private Shared Sub ModuloConRiga(nome As String, riga As String)
        Dim modulo = Path.Combine(Path.GetTempPath(), nome)
        ' Reads the base module from the assets folder of the output directory and appends one
        ' line. The result is written to a temp file with its own name, so the base module is
        ' never changed.
        File.WriteAllLines(modulo, File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "assets", "parammod.bia")).Append(riga))
        ' The constructor deletes and reinserts the IMMEDIATA counter without nomefilemodulo, so
        ' this module applies only to the current test.
        Conn.Execute("update progressivi1 set nomefilemodulo='" & modulo & "' where tipo='IMMEDIATA'")
    End Sub

    <Fact>
    Public Sub FatturaImmediataSalvata()
        Dim f = Documento("IMMEDIATA")
        ' The IMMEDIATA counter is 41, so the form proposes 42.
        Assert.Equal("42", f.Nfattura.Text)
        Clic(f.btn_salvanonstampa)
        Dim rs As New ADODB.Recordset
        rs.Open("select * from fatturedati where codcliente=90201", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Assert.False(rs.BOF)
        Assert.Equal("42", rs.Fields("numdoc").Value.ToString)
        Assert.Equal("IMMEDIATA", rs.Fields("tipodocumento").Value.ToString)
        ' 24,40 + 11 = 35,40, with prices entered VAT included.
        Assert.Equal(35.4D, CDec(rs.Fields("totalefattura").Value))
        ' The invoice has one article row for each of the two sale rows.
        Assert.Equal(2, CInt(PrimoCampoPrimoRecord("select count(*) from fatturearticoli where numrecdati=" & rs.Fields("idnumber").Value)))
        rs.Close()
        ' Saving moves the stored counter to the number that was used.
        Assert.Equal(42, CInt(PrimoCampoPrimoRecord("select numero from progressivi1 where tipo='IMMEDIATA' and lettera='T'")))
    End Sub

    <Fact>
    Public Sub FatturaDifferitaRiepilogoIva()
        Dim f = Documento("DIFFERITA")
        Assert.Equal("8", f.Nfattura.Text)
        Clic(f.btn_salvanonstampa)
        Dim rs As New ADODB.Recordset
        rs.Open("select * from fatturedati where codcliente=90201 and tipodocumento='DIFFERITA'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Assert.False(rs.BOF)
        ' una riga del riepilogo per codice iva: 24,40 ivato al 22% e 11 al 10%
        Assert.Equal(20D, CDec(rs.Fields("imponibile1").Value))
        Assert.Equal(4.4D, CDec(rs.Fields("iva1").Value))
        Assert.Equal(10D, CDec(rs.Fields("imponibile2").Value))
        Assert.Equal(1D, CDec(rs.Fields("iva2").Value))
        rs.Close()
        Assert.Equal(8, CInt(PrimoCampoPrimoRecord("select numero from progressivi1 where tipo='DIFFERITA' and lettera='T'")))
    End Sub

    <Fact>
    Public Sub Totali_ScontoPagatoESplitPayment()
        ' The customer flag is set before the form opens, because the form takes split payment
        ' from the customer.
        Conn.Execute("update clienti set splitpayment=1 where codice=90201")
        Dim f = Documento("IMMEDIATA")
        Assert.True(f.Chk_SplitPayment.Checked) ' dal cliente
        ' Before any discount the total equals the 35,40 of the two rows.
        Assert.Equal(Format(35.4, SFormato), f.totalefattura.Text)
        ' The assertions after these three assignments expect the totals to be recomputed from the
        ' text changes alone. Rounding is set to 0 so it adds nothing.
        f.Sconto.Text = "10"
        f.PagSuFatt.Text = "5"
        f.Arrotondamento.Text = "0"
        ' 35,40 - 10% di 35,40 (3,54) = 31,86; l'iva (5,40) dello split payment e il pagato 5
        ' restano fuori dal netto: 21,46
        Assert.Equal(Format(31.86, SFormato), f.totalefattura.Text)
        ' 31,86 − 5,40 − 5 = 21,46.
        Assert.Equal(Format(21.46, SFormato), f.nettodapagare.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Controllo_SenzaDataNonSalva()
        Dim f = Documento("IMMEDIATA")
        f.datafattura.Text = ""
        ' The form is hidden so the save click runs with only the message capture on screen.
        f.Hide()
        Dim msg = AnagraficaTests.LeggiMessaggio(Sub() Clic(f.btn_salvanonstampa))
        Assert.Equal("Data documento errata", msg)
        ' A failed date check writes no document.
        Assert.Equal(0, CInt(PrimoCampoPrimoRecord("select count(*) from fatturedati where codcliente=90201")))
        ' The counter stays at 41, so the number is not used up.
        Assert.Equal(41, CInt(PrimoCampoPrimoRecord("select numero from progressivi1 where tipo='IMMEDIATA' and lettera='T'")))
        f.Close()
    End Sub

    <Fact>
    Public Sub FatturaDDTFineMeseDiProva()
        ' An unbilled (fatturato=0) DDT dated today, numbered 5, for the test customer. This is
        ' the input for the end-of-month invoicing.
        Conn.Execute("insert into fatturedati (codcliente, tipodocumento, tipomovimento, causaletrasporto, fatturato, numdoc, nfattura_completo, datadoc) values (90201,'DDT',0,'1',0,'5','5',curdate())")
        ' max(idnumber) picks the row just inserted.
        Dim idddt = PrimoCampoPrimoRecord("select max(idnumber) from fatturedati where codcliente=90201 and tipodocumento='DDT'")
        ' One line of 1 × 12,20 at code 922.
        Conn.Execute("insert into fatturearticoli (numrecdati, codice, descrizione, `quantità`, prezzo_unitario, aliquota) values (" & idddt & ",'DOC1','ARTICOLO 22',1,12.2,922)")
        ' Stampa > Fattura DDT di fine mese, stampa di prova senza carta: ogni messaggio è chiuso
        Dim menu As New frmmenu
        ' The menu command runs modally, so every 300 ms this timer closes any open message box
        ' that would otherwise block the test.
        Dim chiudi As New Timer With {.Interval = 300}
        AddHandler chiudi.Tick, Sub()
                                    For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name.Contains("MessageBox")).ToList()
                                        m.Close()
                                    Next
                                End Sub
        ' Polls until a visible frmfatturaddt exists and stops itself so it acts only once. It
        ' then sets customer, test print, no paper and series T, runs the end-of-month invoicing
        ' and closes the dialog.
        Dim avvia As New Timer With {.Interval = 300}
        AddHandler avvia.Tick, Sub()
                                   Dim d = Application.OpenForms.OfType(Of frmfatturaddt).FirstOrDefault(Function(x) x.Visible)
                                   If d Is Nothing Then Exit Sub
                                   avvia.Stop()
                                   d.idcliente.Text = "90201"
                                   d.Chk_stampadiprova.Checked = True
                                   d.chk_NonInviaresuCarta.Checked = True
                                   d.letteradaassegnare.Text = "T"
                                   Clic(d.btn_ddtfinemese)
                                   d.Close()
                               End Sub
        avvia.Start()
        chiudi.Start()
        ' PerformClick returns only after the dialog is closed. Both timers tick inside its modal
        ' loop.
        menu.ToolStripMenuItem20.PerformClick()
        ' Both timers are disposed as soon as the modal call returns, so no tick reaches later
        ' tests.
        chiudi.Dispose()
        avvia.Dispose()
        menu.Dispose()
        Dim rs As New ADODB.Recordset
        rs.Open("select * from fatturedati where codcliente=90201 and tipodocumento='DIFFERITA'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Assert.False(rs.BOF)
        ' The deferred invoice got the number that follows the DIFFERITA counter of 7.
        Assert.Equal("8", rs.Fields("numdoc").Value.ToString)
        rs.Close()
        ' la prova riporta il progressivo dov'era e lascia il DDT da fatturare
        Assert.Equal(7, CInt(PrimoCampoPrimoRecord("select numero from progressivi1 where tipo='DIFFERITA' and lettera='T'")))
        Assert.Equal(0, CInt(PrimoCampoPrimoRecord("select fatturato from fatturedati where idnumber=" & idddt)))
    End Sub

    <Fact>
    Public Sub PdfDelDocumentoSulDesktop()
        Dim f = Documento("IMMEDIATA")
        ' il PDF è impaginato da assets\parammod.bia
        PdfAnteprima(f)
        ' The form exposes the path of the PDF it wrote in NomeFilePDFPubblico.
        Assert.True(File.Exists(f.NomeFilePDFPubblico))
        ' ASCII is enough to read the "%PDF" header that every PDF file starts with.
        Dim testo = File.ReadAllText(f.NomeFilePDFPubblico, Text.Encoding.ASCII)
        Assert.StartsWith("%PDF", testo)
        ' The file is removed so PDFs do not pile up between runs.
        File.Delete(f.NomeFilePDFPubblico)
        f.Close()
    End Sub

    ' Un testo del modulo (codice 998) centrato nel suo riquadro: il PDF si scrive lo stesso.
    <Fact>
    Public Sub PdfConTestoCentratoNelModulo()
        ' The line is appended to a copy under its own temp name, and the form opened next uses
        ' that copy through the IMMEDIATA counter.
        ModuloConRiga("parammod998.bia", "998;10;30;9;100;40;1;TESTO CENTRATO")
        Dim f = Documento("IMMEDIATA")
        PdfAnteprima(f)
        Assert.True(File.Exists(f.NomeFilePDFPubblico))
        File.Delete(f.NomeFilePDFPubblico)
        f.Close()
    End Sub

    <Fact>
    Public Sub Scadenze_RateNelPartitario()
        ' Payment 9201 has two instalments and is assigned to the customer before the form opens,
        ' so the saved invoice uses it.
        Conn.Execute("delete from pagamento where codice=9201")
        Conn.Execute("insert into pagamento (codice, descrizione, nrate, tiposcadenza1, scadenzagg, decorrenza, frequenza, contanti) values (9201,'DUE RATE',2,0,30,60,30,0)")
        Conn.Execute("update clienti set modpag=9201 where codice=90201")
        Dim f = Documento("IMMEDIATA")
        Clic(f.btn_salvanonstampa)
        Dim rs As New ADODB.Recordset
        ' Ordering by idnum returns the instalments in the order they were written.
        rs.Open("select * from partitarioclienti where codcliente=90201 order by idnum", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Assert.False(rs.EOF)
        Assert.Equal("1/2", rs.Fields("nrata").Value.ToString)
        ' 35,40 split into two equal instalments gives 17,70 each.
        Assert.Equal(17.7D, CDec(rs.Fields("totale").Value))
        ' The expected due dates are today plus one month and today plus two months.
        Assert.Equal(Today.AddMonths(1), CDate(rs.Fields("scadenza").Value))
        rs.MoveNext()
        Assert.Equal("2/2", rs.Fields("nrata").Value.ToString)
        Assert.Equal(17.7D, CDec(rs.Fields("totale").Value))
        Assert.Equal(Today.AddMonths(2), CDate(rs.Fields("scadenza").Value))
        rs.Close()
    End Sub

    ' Il pulsante della serie successiva su una Pro-forma senza dicitura di serie: la dicitura resta quella della Pro-forma.
    <Fact>
    Public Sub ProFormaSerieSuccessivaTieneLaDicitura()
        ' There are two PRO-FORMA series: A at 3 and B at 9. The form opens on A.
        Conn.Execute("delete from progressivi1 where tipo='PRO-FORMA'")
        Conn.Execute("insert into progressivi1 (tipo, numero, lettera, magazzino, priorita) values ('PRO-FORMA',3,'A',0,1),('PRO-FORMA',9,'B',0,1)")
        Dim f = Documento("PRO-FORMA")
        ' The caption is read before the click so it can be compared afterwards.
        Dim prima = f.dizione.Text
        Clic(f.Button1)
        Assert.Equal("B", f.lettera.Text)
        ' After Button1 the form shows series B and its counter 9 plus one.
        Assert.Equal("10", f.Nfattura.Text)
        Assert.Equal("PRO-FORMA", prima)
        Assert.Equal(prima, f.dizione.Text)
        f.Close()
    End Sub

    ' Apre dal menu la maschera modale T, ci esegue azione e la chiude.
    Friend Shared Sub DalMenu(Of T As Form)(clic As Action, azione As Action(Of T))
        ' Polls every 300 ms for a visible form of type T, stops at the first hit and runs azione.
        ' It then closes the form if it is still open, which lets the modal clic return.
        Dim avvia As New Timer With {.Interval = 300}
        AddHandler avvia.Tick, Sub()
                                   Dim d = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                   If d Is Nothing Then Exit Sub
                                   avvia.Stop()
                                   azione(d)
                                   If d.Visible Then d.Close()
                               End Sub
        avvia.Start()
        clic()
        ' Disposed only after clic returns, once the modal form has been closed.
        avvia.Dispose()
    End Sub

    <Fact>
    Public Sub ModuloFatturaDalMenu()
        ' letto is filled inside the timer callback during the modal call and is read only after
        ' DalMenu returns.
        Dim letto As String = Nothing
        Dim menu As New frmmenu
        DalMenu(Of frmparametriModuli)(Sub() menu.ModuloFatturaToolStripMenuItem.PerformClick(), Sub(d) letto = d.TextBox1.Text)
        menu.Dispose()
        ' il modulo di base che legge la stampa del documento: righe codice;x;y;carattere;testo
        Assert.StartsWith("5;0;0;0;", letto)
        ' The leading vbLf checks that code 150 starts a later line of the module.
        Assert.Contains(vbLf & "150;10;95;9;", letto)
    End Sub

    ' Cliente senza PEC né codice destinatario (campi nulli) con la PEC nell'intestazione: il PDF del documento si scrive lo stesso.
    <Fact>
    Public Sub PdfConPecNullaInIntestazione()
        Conn.Execute("update clienti set pec=null, codicedestinatariopa=null where codice=90201")
        Conn.Execute("update parametrigenerali set pecinintestazione=1")
        ' Parametri was read before the update. It is closed and reopened so it holds
        ' pecinintestazione=1 when the form builds the PDF.
        Parametri.Close()
        Parametri.Open("select * from parametrigenerali order by id limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim f = Documento("IMMEDIATA")
        Try
            PdfAnteprima(f)
        Finally
            ' The database flag is put back even if the PDF fails.
            Conn.Execute("update parametrigenerali set pecinintestazione=0")
        End Try
        Assert.True(File.Exists(f.NomeFilePDFPubblico))
        File.Delete(f.NomeFilePDFPubblico)
        f.Close()
    End Sub

    ' Modulo orizzontale (Dammi(10).x > 1) e righe oltre il fondo della pagina (158): anche la pagina aggiunta è orizzontale.
    <Fact>
    Public Sub PdfOrizzontaleSuDuePagine()
        ModuloConRiga("parammod997.bia", "158;10;90;0;")
        Dim f = Documento("IMMEDIATA")
        ' Dammi is shared state, so the value is set only around this PDF. The Finally block
        ' restores 0 for later tests.
        Dammi(10).x = 2
        Try
            PdfAnteprima(f)
        Finally
            Dammi(10).x = 0
        End Try
        ' iText reads the written file. Both pages must be wider than tall, so the added page is
        ' landscape too.
        Using pdf As New iText.Kernel.Pdf.PdfDocument(New iText.Kernel.Pdf.PdfReader(f.NomeFilePDFPubblico))
            Assert.Equal(2, pdf.GetNumberOfPages())
            Assert.True(pdf.GetPage(1).GetPageSize().GetWidth() > pdf.GetPage(1).GetPageSize().GetHeight())
            Assert.True(pdf.GetPage(2).GetPageSize().GetWidth() > pdf.GetPage(2).GetPageSize().GetHeight())
        End Using
        File.Delete(f.NomeFilePDFPubblico)
        f.Close()
    End Sub
End Class
