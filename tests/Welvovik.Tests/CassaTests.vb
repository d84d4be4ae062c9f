Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Cassa al banco, gestione cassa, registratore di cassa (ECR), tentata vendita e fidelity sul database di prova in modalità demo.
''' </summary>
Public Class CassaTests

    ''' <summary>
    ''' Each test starts from a cash register with no lines for this Cassan. CASSA01 has stock 10
    ''' and price 1.50, and it sits on grid 1 in category A, so it also appears as an article
    ''' button.
    ''' </summary>
    Public Sub New()
        ' The Italian culture makes totals come out as "4,50" and lets "12,50" or "20,50" parse
        ' with a decimal comma.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        MagazzinoMain = 1 ' come lo imposta il login (magazzino dell'utente)
        Conn.Execute("delete from cassa where cassan=" & Cassan)
        Conn.Execute("delete from storico where codice='CASSA01'")
        Conn.Execute("delete from magazz where codice='CASSA01'")
        Conn.Execute("insert into magazz (codice,descrizione,prezzo1,esistenza1,codiceiva,grigliacassa,grigliacassacategoria) values ('CASSA01','ACQUA NATURALE',1.5,10,22,1,'A')")
    End Sub

    ' Una CASSA01 al banco, chiusa col tasto alto dato (F9 scontrino, F12 senza).
    Private Shared Sub VendiCassa01(tasto As String)
        ' The closing key is found by control name, so tasto must complete an existing button
        ' name, e.g. "F12" gives "BottoniAlti_F12".
        Dim f As New FrmCassa
        f.Show()
        f.RicercaText.Text = "CASSA01"
        f.btn_invio.PerformClick()
        CType(f.FlowAlti.Controls("BottoniAlti_" & tasto), Button).PerformClick()
        f.Close()
        f.Dispose()
    End Sub

    <Fact>
    Public Sub VenditaAlBancoF12ScaricaMagazzinoEStoricoETieneLaVenditaPerF10()
        Dim f As New FrmCassa
        f.Show()
        ' bottone articolo della categoria A (grigliacassa 1), poi 2 * CASSA01 + Invio
        CType(f.FlowBottoni.Controls("bottonearticolo_1"), Button).PerformClick()
        f.btn_n2.PerformClick()
        f.btn_per.PerformClick()
        f.RicercaText.Text = "CASSA01"
        f.btn_invio.PerformClick()
        ' One piece from the article button plus 2 × CASSA01 gives 3 pieces at 1,50, so the total
        ' is 4,50.
        Assert.Equal("4,50", f.GranTotale.Text)
        CType(f.FlowAlti.Controls("BottoniAlti_F12"), Button).PerformClick()
        f.Close()
        f.Dispose()

        ' The three pieces are written to storico as exit movements with segno -1, tagged with the
        ' F12 key.
        Assert.Equal(3D, CDec(Valore("select sum(quantita) from storico where codice='CASSA01' and tipomov=1 and segno=-1 and tasto='F12'")))
        ' Stock goes from 10 to 10 - 3 = 7.
        Assert.Equal(7.0, CDbl(Valore("select esistenza1 from magazz where codice='CASSA01'")))
        ' After F12, subcash 1 is empty and its two lines are found under subcash 10.
        Assert.Equal(0L, CLng(Valore("select count(*) from cassa where cassan=" & Cassan & " and sottocassan=1")))
        Assert.Equal(2L, CLng(Valore("select count(*) from cassa where cassan=" & Cassan & " and sottocassan=10")))
    End Sub

    ' Senza costo medio storico il movimento della vendita porta il costo dell'articolo.
    <Fact>
    Public Sub VenditaAlBancoScriveNelloStoricoIlCostoDellArticolo()
        Conn.Execute("update magazz set costo=0.8 where codice='CASSA01'")
        ' The article cost is set and the historic average cost is switched off, so the movement's
        ' costou must be 0.8.
        ParametriObj.CostoMedioStorico = False
        VendiCassa01("F12")

        Assert.Equal(0.8D, CDec(Valore("select costou from storico where codice='CASSA01' and tasto='F12'")))
    End Sub

    <Fact>
    Public Sub ResoContantiMenoTotaleEF8TogliUltimaRiga()
        Dim f As New FrmCassa
        f.Show()
        f.RicercaText.Text = "CASSA01"
        f.btn_invio.PerformClick()
        f.btn_invio.PerformClick() ' casella vuota: nessuna riga
        f.RicercaText.Text = "CASSA01"
        f.btn_invio.PerformClick()
        ' Two lines at 1,50 each give 3,00.
        Assert.Equal("3,00", f.GranTotale.Text)
        f.contanti.Text = "5"
        ' 5 in cash against a total of 3,00 gives 2,00 in change, with no button pressed.
        Assert.Equal("2,00", f.Resto.Text)
        ' FrmCassa_KeyDown is private, so it is invoked by reflection with the form as sender. F8
        ' removes the last line, leaving 1,50.
        f.GetType.GetMethod("FrmCassa_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, New KeyEventArgs(Keys.F8)})
        Assert.Equal("1,50", f.GranTotale.Text)
        f.Close()
        f.Dispose()
        ' One line stays in cassa. Nothing reaches storico, because the sale was never closed with
        ' a key.
        Assert.Equal(1L, CLng(Valore("select count(*) from cassa where cassan=" & Cassan & " and sottocassan=1")))
        Assert.Equal(0L, CLng(Valore("select count(*) from storico where codice='CASSA01'")))
    End Sub

    <Fact>
    Public Sub ResoColMenoEF5SvuotaLaLista()
        Dim f As New FrmCassa
        f.Show()
        ' Minus, then 1 × CASSA01, enters a return line, so the total becomes -1,50.
        f.btn_meno.PerformClick()
        f.btn_n1.PerformClick()
        f.btn_per.PerformClick()
        f.RicercaText.Text = "CASSA01"
        f.btn_invio.PerformClick()
        Assert.Equal("-1,50", f.GranTotale.Text)
        ' F5 asks for confirmation, and the helper answers Yes. The next assert expects that
        ' question to be the only message.
        Dim messaggi = Aiuti.ConMessaggi(Sub() f.GetType.GetMethod("FrmCassa_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, New KeyEventArgs(Keys.F5)}), DialogResult.Yes)
        Assert.Equal({"Cancellare tutti gli articoli in lista?"}, messaggi)
        Assert.Equal("0,00", f.GranTotale.Text)
        f.Close()
        f.Dispose()
        ' Emptying the list removes every cassa row of this Cassan, not just those of one subcash.
        Assert.Equal(0L, CLng(Valore("select count(*) from cassa where cassan=" & Cassan)))
    End Sub

    ' Prendi 3 paghi 2: tre pezzi aggiungono la riga dello sconto e il totale ne paga due.
    <Fact>
    Public Sub OffertaPrendiTrePaghiDueScontaUnPezzo()
        Conn.Execute("update magazz set prendi=3,paghi=2 where codice='CASSA01'")
        Dim f As New FrmCassa
        f.Show()
        ' Typing 3 and then pressing the multiply button sets the quantity for the next code.
        f.RicercaText.Text = "3"
        f.btn_per.PerformClick()
        f.RicercaText.Text = "CASSA01"
        f.btn_invio.PerformClick()
        Assert.Equal(2, f.Griglia.RowCount)
        ' Row 1 is the discount line. Its column 3 holds -1,50, one free piece, so 3 × 1,50 - 1,50
        ' = 3,00.
        Assert.Equal("-1,50", f.Griglia.Item(3, 1).Value)
        Assert.Equal("3,00", f.GranTotale.Text)
        f.Close()
        f.Dispose()
    End Sub

    <Fact>
    Public Sub VenditaF9MandaLoScontrinoAlRegistratoreDiCassaInRete()
        ' Port 0 lets the system choose a free port. The chosen port is read back and written into
        ' parametriperpc, together with ethernet=1 and the loopback address.
        Dim ascolto As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ascolto.Start()
        Dim porta = CType(ascolto.LocalEndpoint, Net.IPEndPoint).Port
        Conn.Execute("update parametriperpc set seriale=0,ethernet=1,ipaddressecr='127.0.0.1',portaecr='" & porta & "' where identificativopc=" & IdentificativoPc)
        Dim ricevuto As String = ""
        ' A background task accepts a single connection and reads it to the end as ASCII. ricevuto
        ' is only filled once the sender closes the connection.
        Dim t = Tasks.Task.Run(Sub()
                                   Using c = ascolto.AcceptTcpClient(), r As New StreamReader(c.GetStream(), Text.Encoding.ASCII)
                                       ricevuto = r.ReadToEnd()
                                   End Using
                               End Sub)
        Try
            VendiCassa01("F9")
            ' Waiting at most 5 seconds keeps a silent register from hanging the test; ricevuto
            ' then stays empty and the assert fails.
            t.Wait(5000)
        Finally
            ' The listener is stopped and the ECR settings are put back even when the sale throws,
            ' so later tests do not send to a closed port.
            ascolto.Stop()
            Conn.Execute("update parametriperpc set ethernet=0,ipaddressecr='',portaecr='' where identificativopc=" & IdentificativoPc)
        End Try
        Assert.Contains("ACQUA NATURALE", ricevuto)
        ' Sending the receipt does not replace the storico movement: exactly one is written with
        ' key F9.
        Assert.Equal(1L, CLng(Valore("select count(*) from storico where codice='CASSA01' and tasto='F9'")))
    End Sub

    ' Il contante dato (C) va al registratore in centesimi, come le righe: 20,50 per 1,50.
    <Fact>
    Public Sub ContantiVannoAlRegistratoreInCentesimi()
        Dim ricevuto = Aiuti.DalRegistratore(Sub()
                                                 Dim f As New FrmCassa
                                                 f.Show()
                                                 f.RicercaText.Text = "CASSA01"
                                                 f.btn_invio.PerformClick()
                                                 ' The amount is typed in the search box first, and
                                                 ' the C button takes it as cash given.
                                                 f.RicercaText.Text = "20,50"
                                                 CType(f.FlowAlti.Controls("BottoniAlti_C"), Button).PerformClick()
                                                 CType(f.FlowAlti.Controls("BottoniAlti_F9"), Button).PerformClick()
                                                 f.Close()
                                                 f.Dispose()
                                             End Sub)
        ' CR and LF are removed, so the match does not depend on how the receipt is split into
        ' lines. 1,50 becomes 150 and 20,50 becomes 2050.
        Assert.Contains("150H1=2050H1T", ricevuto.Replace(vbCr, "").Replace(vbLf, ""))
    End Sub

    <Fact>
    Public Sub GestioneCassaDalMenuSalvaUnIncasso()
        Conn.Execute("delete from gestionecassanew where note='PROVA CASSA'")
        ' At least one type must exist, or SelectedIndex 0 below would have no item to select.
        If Valore("select count(*) from gestionecassanewtipo where descrizione='Incasso'") = 0 Then Conn.Execute("insert into gestionecassanewtipo (descrizione,segno) values ('Incasso',1)")
        Dim menu As New frmmenu
        Dim righe As Integer
        Dim tipi As Integer
        Aiuti.ConMaschera(Of frmGestioneCassa)(
            Sub() menu.GestioneCassaToolStripMenuItem.PerformClick(),
            Sub(g)
                tipi = g.Idtipo.Items.Count
                g.Idtipo.SelectedIndex = 0
                g.Importo.Text = "12,50"
                g.Note.Text = "PROVA CASSA"
                g.btn_salva.PerformClick()
                righe = g.Griglia.RowCount
            End Sub)
        menu.Dispose()
        Assert.True(tipi > 0)
        Assert.Equal(12.5D, CDec(Valore("select importo from gestionecassanew where note='PROVA CASSA'")))
        Assert.True(righe >= 3)
    End Sub
    ' Il doppio clic sull'intestazione di una colonna (riga -1) non carica nulla e non si blocca.
    <Fact>
    Public Sub GestioneCassaDoppioClicSullIntestazione()
        Dim menu As New frmmenu
        ' The id starts as "x", so the assert fails if the lambda never assigns it.
        Dim id As String = "x"
        Aiuti.ConMaschera(Of frmGestioneCassa)(
            Sub() menu.GestioneCassaToolStripMenuItem.PerformClick(),
            Sub(g)
                Try
                    ' Column 1 with row index -1 stands for the header cell. The handler is
                    ' private and is invoked by reflection.
                    g.GetType().GetMethod("Griglia_CellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {g.Griglia, New DataGridViewCellEventArgs(1, -1)})
                    id = g.Id.Text
                Catch ex As Exception
                    ' Reflection wraps the handler's exception, so the inner type name is stored
                    ' and shows up in the failed assert.
                    id = ex.InnerException?.GetType().Name
                End Try
            End Sub)
        menu.Dispose()
        Assert.Equal("", id)
    End Sub
    <Fact>
    Public Sub GestioneCassaCalcolaIlVendutoDelGiornoEAggiungeUnTipo()
        Conn.Execute("delete from gestionecassanewtipo where descrizione in ('VERSAMENTO PROVA','INCASSO PROVA')")
        Conn.Execute("insert into gestionecassanewtipo (descrizione,segno) values ('INCASSO PROVA',1)")
        ' One F12 sale of CASSA01 at 1,50 gives today's sales that Button2 then puts into Importo.
        VendiCassa01("F12")
        Dim menu As New frmmenu
        Dim importo As String = ""
        Dim tipi As Integer
        Aiuti.ConMaschera(Of frmGestioneCassa)(
            Sub() menu.ToolStripMenuItem26.PerformClick(),
            Sub(g)
                g.Button2.PerformClick()
                importo = g.Importo.Text
                Aiuti.ConMaschera(Of frmgestionecassanewtipo)(Sub() g.btn_archiviotipoincasso.PerformClick(),
                    Sub(t)
                        ' Loading the existing INCASSO PROVA type and then pressing Nuovo must
                        ' start a new record. The count of 1 asserted below shows that the old one
                        ' was not overwritten.
                        t.Id.Text = CStr(Valore("select id from gestionecassanewtipo where descrizione='INCASSO PROVA'"))
                        t.NuovoToolStripButton.PerformClick()
                        t.descrizione.Text = "VERSAMENTO PROVA"
                        t.segno.Text = "-1"
                        t.SalvaToolStripButton.PerformClick()
                    End Sub)
                ' RiempiTipo reloads the combo, so its count must equal every row in the table,
                ' the new type included.
                g.RiempiTipo()
                tipi = g.Idtipo.Items.Count
            End Sub)
        menu.Dispose()
        Assert.Equal(1.5, CDbl(importo))
        Assert.Equal(-1, CInt(Valore("select segno from gestionecassanewtipo where descrizione='VERSAMENTO PROVA'")))
        Assert.Equal(1L, CLng(Valore("select count(*) from gestionecassanewtipo where descrizione='INCASSO PROVA'")))
        Assert.Equal(CInt(Valore("select count(*) from gestionecassanewtipo")), tipi)
    End Sub

    <Fact>
    Public Sub ScontrinoDiCortesiaDallaListaVaAlRegistratore()
        ' Two of today's storico rows share operation number 7, so the courtesy receipt must list
        ' both descriptions.
        Conn.Execute("insert into storico (data,noperazione,codice,descrizione,quantita) values (curdate(),7,'CASSA01','ACQUA NATURALE',1),(curdate(),7,'CASSA01','PANE',1)")
        TipoOperazioneV_A = 1
        Dim f As New frmArticoloscarico
        Dim ricevuto = Aiuti.DalRegistratore(Sub() f.ScontrinoDiCortesiaToolStripMenuItem.PerformClick())
        f.Dispose()
        Assert.Contains("""ACQUA NATURALE", ricevuto)
        Assert.Contains("""PANE", ricevuto)
        Assert.Contains("Valido per effettuare cambi merce", ricevuto)
        ' The operation number must appear in the receipt text, here 7.
        Assert.Contains("N. op. 7""@", ricevuto)
    End Sub

    <Fact>
    Public Sub ScontrinoDiCortesiaSenzaVenditeOggiNonSiBlocca()
        ' All of today's storico rows are removed, so no sale exists today. The menu item must
        ' then send nothing and must not throw.
        Conn.Execute("delete from storico where data=curdate()")
        TipoOperazioneV_A = 1
        Dim f As New frmArticoloscarico
        Dim ricevuto = Aiuti.DalRegistratore(Sub() f.ScontrinoDiCortesiaToolStripMenuItem.PerformClick())
        f.Dispose()
        Assert.Equal("", ricevuto)
    End Sub

    <Fact>
    Public Sub CassettoEReportCustomMandanoIlPacchettoConLaSomma()
        TipoOperazioneV_A = 1
        Dim f As New frmArticoloscarico
        Dim ricevuto = Aiuti.DalRegistratore(Sub()
                                                      f.AperturaCassettoCassaToolStripMenuItem.PerformClick()
                                                      f.ReportRegistratoreCassaSenzaAzzeramentoToolStripMenuItem.PerformClick()
                                                  End Sub, ",custom=1")
        f.Dispose()
        ' The check is exact, so any byte before, between or after the two framed packets fails
        ' the test.
        Assert.Equal(Chr(2) & "0007008100" & Chr(3) & Chr(2) & "000200341" & Chr(3), ricevuto)
    End Sub

    <Fact>
    Public Sub XonXoffSenzaChiaveNonMandaNullaEConLaChiaveManda()
        TipoOperazioneV_A = 1
        Dim f As New frmArticoloscarico
        Dim messaggi As New List(Of String)
        ' Without a stored key, the xonxoff mode shows "Chiave non specificata" and sends nothing.
        Dim ricevuto = Aiuti.DalRegistratore(Sub() messaggi = Aiuti.ConMessaggi(Sub() f.AperturaCassettoCassaToolStripMenuItem.PerformClick()), ",xonxoff=1")
        Assert.Equal({"Chiave non specificata"}, messaggi)
        Assert.Equal("", ricevuto)
        ' Once "a" is stored as the default for Apertura cassetto, the same menu item sends
        ' exactly that text.
        ScriviValoredefault("Apertura cassetto", "a", 0)
        ricevuto = Aiuti.DalRegistratore(Sub() f.AperturaCassettoCassaToolStripMenuItem.PerformClick(), ",xonxoff=1")
        f.Dispose()
        Assert.Equal("a", ricevuto)
    End Sub

    <Fact>
    Public Sub TrasmettiElencoArticoliMandaIPluAlRegistratore()
        Dim menu As New frmmenu
        ' The transfer asks for confirmation, which is answered Yes, and the article list is then
        ' sent.
        Dim ricevuto = Aiuti.DalRegistratore(Sub() Aiuti.ConMessaggi(Sub() menu.TrasmettiElencoArticoliECRToolStripMenuItem.PerformClick(), DialogResult.Yes))
        menu.Dispose()
        ' The price 1,50 goes out as 150 in the CASSA01 line, which ends with CR LF.
        Assert.Contains("IM,CASSA01,'ACQUA NATURALE',0,0,1,150,0,0" & vbCrLf, ricevuto)
    End Sub

    <Fact>
    Public Sub TestEcrXonXoffDalMenuMandaLoScontrinoDiProva()
        Dim menu As New frmmenu
        Dim indirizzo As String = ""
        Dim ricevuto = Aiuti.DalRegistratore(Sub() Aiuti.ConMaschera(Of frmTestECR)(
            Sub() menu.TestEcrXOnXoffToolStripMenuItem.PerformClick(),
            Sub(t)
                indirizzo = t.indirizzo.Text
                t.btn_invia.PerformClick()
            End Sub))
        menu.Dispose()
        ' The test form shows the register address in the form ip:port.
        Assert.StartsWith("127.0.0.1:", indirizzo)
        Assert.Contains("PROVA ECR", ricevuto)
    End Sub

    <Fact>
    Public Sub DdtTentataVenditaElencaLaGiacenzaEAvanzaIlNumero()
        Conn.Execute("delete from progressivi1 where tipo='DDTTentatavendita'")
        ' The progressive number starts at 4 for a known state.
        Conn.Execute("insert into progressivi1 (tipo,numero,lettera,magazzino) values ('DDTTentatavendita',4,'',0)")
        Dim menu As New frmmenu
        Dim numero, righe As String
        Dim colli As String = ""
        Dim messaggi As New List(Of String)
        Aiuti.ConMaschera(Of Frmtentatavendita)(
            Sub() menu.ToolStripMenuItem67.PerformClick(),
            Sub(t)
                t.magazzino.Text = "1"
                ' With warehouse 1, Button2 loads the stock. CASSA01's 10 pieces show up both as
                ' the package count and as the quantity on its row.
                t.Button2.PerformClick()
                colli = t.ncolli.Text
                messaggi = Aiuti.ConMessaggi(Sub() t.Button6.PerformClick(), DialogResult.Yes)
                righe = String.Join("|", t.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("codice").Value & ":" & r.Cells("Quantità").Value))
                numero = t.numero.Text
            End Sub)
        menu.Dispose()
        Assert.Equal("10", colli)
        Assert.Contains("CASSA01:10", righe)
        Assert.Equal("Avanzare il numero progressivo?", messaggi.Last)
        ' After the Yes answer the stored progressive goes from 4 to 5, and the form then shows 6.
        Assert.Equal(5, CInt(Valore("select numero from progressivi1 where tipo='DDTTentatavendita'")))
        Assert.Equal("6", numero)
    End Sub

    <Fact>
    Public Sub VendutoDelRegistratoreEntraNellaListaDiVendita()
        ' The register's sales file is written to a temp folder, and percorsoscontrini points to
        ' it. The file holds one line for code 4711, ended by CR.
        Dim cartella = Path.Combine(Path.GetTempPath(), "welvovik-cassa-scontrini")
        Directory.CreateDirectory(cartella)
        ' The filetemp folder under the application directory is created beforehand.
        Directory.CreateDirectory(Path.Combine(My.Application.Info.DirectoryPath, "filetemp"))
        File.WriteAllText(Path.Combine(cartella, "ricevuto.txt"), "4711,0,0,0,0,0,0,0,3000,450" & vbCr)
        Conn.Execute("delete from magazz where codice='4711'")
        Conn.Execute("insert into magazz (codice,descrizione,um1,codiceiva,prezzo1) values ('4711','LATTE','PZ',22,1.5)")
        Conn.Execute("update parametriperpc set percorsoscontrini='" & cartella & "' where identificativopc=" & IdentificativoPc)
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        Dim menu As New frmmenu
        Dim righe As Integer
        Aiuti.ConMaschera(Of Frmtentatavendita)(
            Sub() menu.ToolStripMenuItem67.PerformClick(),
            Sub(t) Aiuti.ConMaschera(Of frmArticoloscarico)(Sub() t.Button7.PerformClick(), Sub(l) righe = l.griglia.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)))
        menu.Dispose()
        Assert.Equal(1, righe)
        ' The imported line has quantity 3 and takes its unit price 1.5 from the magazz row of
        ' 4711.
        Assert.Equal(3D, CDec(Valore("select `quantità` from vendite where tipooperazione=1 and codice='4711' and cassan=" & Cassan)))
        Assert.Equal(1.5D, CDec(Valore("select prezzo_unitario from vendite where codice='4711' and cassan=" & Cassan)))
    End Sub

    <Fact>
    Public Sub FidelityPortaAZeroIlPrezzoEAzzeraIPuntiDelleCarteFerme()
        Conn.Execute("update magazz set prezzofidelity=1.2 where codice='CASSA01'")
        Conn.Execute("delete from fidelity where barcode in ('CARDFERMA','CARDVIVA')")
        Conn.Execute("delete from storico where fidelity in ('CARDFERMA','CARDVIVA')")
        ' CARDFERMA has an old date and 12 - 2 = 10 points left. CARDVIVA has today's date, 4
        ' points and a sale today in storico.
        Conn.Execute("insert into fidelity (data,barcode,importo,punti,puntiutilizzati) values ('2018-05-02','CARDFERMA',50,12,2),(curdate(),'CARDVIVA',20,4,0)")
        Conn.Execute("insert into storico (data,codice,fidelity,quantita) values (curdate(),'CASSA01','CARDVIVA',1)")
        Dim menu As New frmmenu
        ' The first menu item is confirmed with Yes. The second one resets fidelity prices, which
        ' the first assert checks.
        Aiuti.ConMessaggi(Sub() menu.ToolStripMenuItem72.PerformClick(), DialogResult.Yes)
        Aiuti.ConMessaggi(Sub() menu.EliminaArticoliA0ToolStripMenuItem.PerformClick())
        menu.Dispose()
        Assert.Equal(0D, CDec(Valore("select prezzofidelity from magazz where codice='CASSA01'")))
        ' The card with no recent activity is left with 0 points, while CARDVIVA keeps its 4 - 0 =
        ' 4.
        Assert.Equal(0D, CDec(Valore("select sum(punti-puntiutilizzati) from fidelity where barcode='CARDFERMA'")))
        Assert.Equal(4D, CDec(Valore("select sum(punti-puntiutilizzati) from fidelity where barcode='CARDVIVA'")))
    End Sub

    ' Su un database nuovo parametriperpcB è vuoto; l'avvio vi mette le impostazioni vuote
    ' e l'elenco articoli arriva al registratore.
    <Fact>
    Public Sub TrasmettiElencoEcrSenzaImpostazioniPerPcSalvate()
        Conn.Execute("delete from magazz where codice='ECR32'")
        Conn.Execute("insert into magazz (codice,descrizione,prezzo1) values ('ECR32','PANE CASERECCIO',2.5)")
        Dim menu As New frmmenu
        ' The extra argument empties parametriperpcB for this run. The transfer is confirmed with
        ' Yes.
        Dim ricevuto = Aiuti.DalRegistratore(Sub() Aiuti.ConMessaggi(Sub() menu.TrasmettiElencoArticoliECRToolStripMenuItem.PerformClick(), DialogResult.Yes), ",parametriperpcb=''")
        menu.Dispose()
        ' The price 2,50 goes out as 250.
        Assert.Contains("IM,ECR32,'PANE CASERECCIO',0,0,1,250,0,0" & vbCrLf, ricevuto)
    End Sub

    ' Ogni movimento di cassa sta nella colonna del suo tipo e la rimanenza ne tiene il segno.
    <Fact>
    Public Sub GestioneCassaMetteOgniTipoNellaSuaColonna()
        ' Both tables are emptied, so the grid holds only the two movements saved below and there
        ' are exactly two types.
        Conn.Execute("delete from gestionecassanew")
        Conn.Execute("delete from gestionecassanewtipo")
        Conn.Execute("insert into gestionecassanewtipo (descrizione,segno) values ('Incasso contanti',1),('Uscita',-1)")
        Dim menu As New frmmenu
        Dim colonne As New List(Of String)
        Dim rimanenza As String = ""
        Aiuti.ConMaschera(Of frmGestioneCassa)(Sub() menu.GestioneCassaToolStripMenuItem.PerformClick(),
            Sub(g)
                g.Idtipo.SelectedIndex = 0
                g.Importo.Text = "150"
                g.Note.Text = "ENTRATA32"
                g.btn_salva.PerformClick()
                g.Idtipo.SelectedIndex = 1
                g.Importo.Text = "40"
                g.Note.Text = "USCITA32"
                g.btn_salva.PerformClick()
                For Each r As DataGridViewRow In g.Griglia.Rows
                    Dim nota = Convert.ToString(r.Cells("Note").Value)
                    ' Only the movements whose note ends in 32 are kept, each as the note with its
                    ' Incasso contanti and Uscita cells.
                    If nota.EndsWith("32") Then colonne.Add(nota & " " & Convert.ToString(r.Cells("Incasso contanti").Value) & "|" & Convert.ToString(r.Cells("Uscita").Value))
                Next
                rimanenza = g.Rimanenza.Text
            End Sub)
        menu.Dispose()
        ' The income fills only its own column and the expense only its own, both formatted with
        ' SFormato.
        Assert.Equal({"ENTRATA32 " & Format(150D, SFormato) & "|", "USCITA32 |" & Format(40D, SFormato)}, colonne.ToArray)
        ' 150 in minus 40 out leaves 110.
        Assert.Equal(Format(110D, SFormato), rimanenza)
    End Sub

    ' Frmtentatavendita: Stampa col magazzino vuoto (come la maschera si apre su un database nuovo),
    ' anche dopo Visualizza, dice che il magazzino è errato e non stampa l'elenco di prima.
    <Fact>
    Public Sub DdtTentataVenditaConMagazzinoErratoNonStampaLElencoDiPrima()
        Dim menu As New frmmenu
        Dim messaggi As New List(Of String)
        ConMaschera(Of Frmtentatavendita)(Sub() menu.ToolStripMenuItem67.PerformClick(),
            Sub(t)
                t.magazzino.Text = "1"
                ' Visualizza with warehouse 1 opens the list, whose text is then blanked before
                ' the warehouse box is emptied.
                ConMaschera(Of FrmElenco)(Sub() t.Button1.PerformClick(), Sub(l) l.Text = "")
                t.magazzino.Text = ""
                ' Stampa with an empty warehouse must give only the error message, with no other
                ' message before or after it.
                messaggi = ConMessaggi(Sub() t.Button6.PerformClick())
            End Sub)
        menu.Dispose()
        Assert.Equal({"Magazzino indicato errato"}, messaggi)
    End Sub
    ' I filtri Tipo doc. e Note della gestione cassa lasciano in griglia solo i movimenti che li contengono.
    <Fact>
    Public Sub GestioneCassaFiltraPerTipoDocENote()
        Conn.Execute("delete from gestionecassanew")
        ' At least one type must exist, so that index 0 can be selected for both movements.
        If Valore("select count(*) from gestionecassanewtipo") = 0 Then Conn.Execute("insert into gestionecassanewtipo (descrizione,segno) values ('Incasso',1)")
        Dim menu As New frmmenu
        Dim perNote As String = "", perTipo As String = ""
        Aiuti.ConMaschera(Of frmGestioneCassa)(Sub() menu.GestioneCassaToolStripMenuItem.PerformClick(),
            Sub(g)
                For Each n In {"AFFITTO65", "LUCE65"}
                    g.Idtipo.SelectedIndex = 0
                    g.Importo.Text = "10"
                    g.Tipodoc.Text = "FATT " & n
                    g.Note.Text = n
                    g.btn_salva.PerformClick()
                Next
                ' The lambda reads the grid again at every call and keeps only the notes ending in
                ' 65. It therefore shows the rows left by whichever filter is set at that moment.
                Dim note = Function() String.Join(",", g.Griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells("Note").Value)).Where(Function(n) n.EndsWith("65")))
                ' Only the filter text is set, with no button pressed, and the grid is read right
                ' after.
                g.notefiltro.Text = "LUCE"
                perNote = note()
                ' The notes filter is cleared first, so the second read depends only on the type
                ' filter.
                g.notefiltro.Text = ""
                g.Tipodocfiltro.Text = "AFFITTO"
                perTipo = note()
            End Sub)
        menu.Dispose()
        Assert.Equal("LUCE65", perNote)
        Assert.Equal("AFFITTO65", perTipo)
    End Sub
End Class
