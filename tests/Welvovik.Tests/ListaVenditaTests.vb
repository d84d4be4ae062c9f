Imports System.IO
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Lista di vendita dal menu: finestra di riga e prezzi per quantità, Canc su una riga,
''' chiusura della vendita e suo scontrino, cassa al banco, invio email. Articolo G7TEST1
''' (aliquota 93922), fornitore 93901, cliente 93902.
''' </summary>
<Collection("Vendita")>
Public Class ListaVenditaTests

    Public Sub New()
        ApriArchivioDiProva()
        Conn.Execute("update parametrigenerali set MailCredenziali=''")
        CaricaParametri()
        TipoUtente = 1
        Sottocassan = 1
        SottocassaCn = 1
        MagazzinoMain = 1
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        Conn.Execute("delete from cassa where cassan=" & Cassan)
        Conn.Execute("delete from storico where codice like 'G7TEST%'")
        Conn.Execute("delete from magazz where codice like 'G7TEST%'")
        Conn.Execute("delete from clienti where codice in (93901, 93902)")
        Conn.Execute("delete from tab_iva where codice=93922")
        Conn.Execute("insert into tab_iva (codice, descrizione, aliquota) values (93922, 'IVA 22', 22)")
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, prezzo2, prezzo3, costo, codiceiva, codicebarre, scaffale, note, codfornitore, ultimadtac, prezzoquantita2, prezzoquantita3) values ('G7TEST1', 'ARTICOLO GUASTI', 'PZ', 100, 10, 9, 8, 5, 93922, '8009990000017', 'S12', 'FRAGILE', 93901, '2026-03-02', 10, 50)")
        Conn.Execute("insert into clienti (codice, ragione, indirizzoemail) values (93901, 'FORNITORE GUASTI', ''), (93902, 'CLIENTE GUASTI', 'cliente@prova.it')")
    End Sub

    ' Una riga della lista di vendita: 2 pezzi di G7TEST1 a 10.
    Private Shared Sub RigaInLista()
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, aliquota, costo, taglia, lotto) values (1," & Cassan & ",1," & CInt(Valore("select id from magazz where codice='G7TEST1'")) & ",'G7TEST1','ARTICOLO GUASTI','PZ',2,10,93922,5,'','')")
    End Sub

    ' La chiusura della vendita (Scarico F9 della lista aperta da frmmenu), col cliente 93902.
    Private Shared Sub Chiusura(fai As Action(Of FrmArticoloScaricoUscita))
        RigaInLista()
        DallaLista(Sub(f) ConMaschera(Of FrmArticoloScaricoUscita)(Sub() Clic(f.btn_scarico),
                       Sub(u)
                           u.codmovimento.Text = "1"
                           u.idanagrafica.Text = "93902"
                           fai(u)
                       End Sub))
    End Sub

    ' La finestra di riga mostra fornitore, codice a barre, iva, scaffale, note, ultimo
    ' carico, e la quantità 60 (soglie 10 e 50) porta al prezzo 3.
    <Fact>
    Public Sub RigaMostraLArticoloEPrendeIlPrezzoDellaQuantita()
        Dim letti As String = "", barre As Boolean, livello As String = "", prezzo As Double
        DallaLista(Sub(f)
                       f.Chiave.Text = "G7TEST1"
                       ConMaschera(Of FrmArticolovendita)(Sub() Clic(f.ricerca),
                           Sub(v)
                               letti = String.Join("|", v.ultimofornitore.Text, v.codicebarre.Text, v.aliquotaiva.Text, v.scaffale.Text, v.Note.Text, v.dataultimocarico.Text)
                               barre = v.Pic_codicebarre.Image IsNot Nothing
                               v.quantità.Text = "60"
                               PerdeFuoco(v.quantità)
                               livello = v.nPREZZO.Text
                               prezzo = CdblX(v.prezzo.Text)
                           End Sub)
                   End Sub)
        Assert.Equal("93901 - FORNITORE GUASTI|8009990000017|22|S12|FRAGILE|02/03/2026", letti)
        Assert.True(barre)
        Assert.Equal("3", livello)
        Assert.Equal(If(ParametriObj.TrattamentoIvaADebito, 8 / 1.22, 8.0), prezzo, 2)
    End Sub

    ' 12 pezzi prendono il prezzo 2, poi 5 (sotto la soglia 10) il prezzo 1; Ok
    ' scrive 5 a prezzo 1.
    <Fact>
    Public Sub QuantitaSottoLaSogliaTornaAlPrezzo1()
        Dim livelli As String = "", prezzi As New List(Of Double)
        DallaLista(Sub(f)
                       f.Chiave.Text = "G7TEST1"
                       ConMaschera(Of FrmArticolovendita)(Sub() Clic(f.ricerca),
                           Sub(v)
                               For Each q In {"12", "5"}
                                   v.quantità.Text = q
                                   PerdeFuoco(v.quantità)
                                   livelli &= v.nPREZZO.Text
                                   prezzi.Add(CdblX(v.prezzo.Text))
                               Next
                               ConMessaggi(Sub() Clic(v.btn_ok))
                           End Sub)
                   End Sub)
        Dim iva As Double = If(ParametriObj.TrattamentoIvaADebito, 1.22, 1)
        Assert.Equal("21", livelli)
        Assert.Equal(9 / iva, prezzi(0), 2)
        Assert.Equal(10 / iva, prezzi(1), 2)
        Assert.Equal(5D, CDec(Valore("select `quantità` from vendite where tipooperazione=1 and cassan=" & Cassan & " and codice='G7TEST1'")))
        Assert.Equal(10 / iva, CDbl(Valore("select prezzo_unitario from vendite where tipooperazione=1 and cassan=" & Cassan & " and codice='G7TEST1'")), 2)
    End Sub

    ' Col cliente a listino 2 la finestra apre sul prezzo 2 (9), anche quando la
    ' quantità ancora vuota perde il fuoco (Mono all'apertura); 5 pezzi, sotto la soglia 10,
    ' tornano al prezzo 1 come nella vendita veloce.
    <Fact>
    Public Sub RigaApreSulListinoDelCliente()
        Conn.Execute("update clienti set listino=2 where codice=93902")
        Dim letti As New List(Of String)
        DallaLista(Sub(f)
                       f.clienteattivo.Text = "93902"
                       f.Chiave.Text = "G7TEST1"
                       ConMaschera(Of FrmArticolovendita)(Sub() Clic(f.ricerca),
                           Sub(v)
                               For Each q In {"", "5"}
                                   v.quantità.Text = q
                                   PerdeFuoco(v.quantità)
                                   letti.Add(v.nPREZZO.Text & " " & v.prezzo.Text)
                               Next
                           End Sub)
                   End Sub)
        Conn.Execute("delete from venditeclienteattivo where cassan=" & Cassan)
        Dim iva As Double = If(ParametriObj.TrattamentoIvaADebito, 1.22, 1)
        Assert.Equal({"2 " & Format(9 / iva, SFormatop), "1 " & Format(10 / iva, SFormatop)}, letti)
    End Sub

    ' Il prezzo 2 che le soglie danno a 12 pezzi vale per la riga, la lista resta
    ' sul listino del cliente (1); il prezzo 3 scelto a mano (clic sul riquadro) torna alla lista.
    <Fact>
    Public Sub LivelloDelleSoglieNonCambiaIlListinoDellaLista()
        Conn.Execute("update clienti set listino=1 where codice=93902")
        Dim livelli As New List(Of String)
        DallaLista(Sub(f)
                       f.clienteattivo.Text = "93902"
                       For Each aMano In {False, True}
                           f.Chiave.Text = "G7TEST1"
                           ConMaschera(Of FrmArticolovendita)(Sub() Clic(f.ricerca),
                               Sub(v)
                                   v.quantità.Text = "12"
                                   PerdeFuoco(v.quantità)
                                   If aMano Then Clic(v.nPREZZO)
                                   ConMessaggi(Sub() Clic(v.btn_ok))
                               End Sub)
                           livelli.Add(f.NPrezzo.Text)
                       Next
                   End Sub)
        Conn.Execute("delete from venditeclienteattivo where cassan=" & Cassan)
        Assert.Equal({"1", "3"}, livelli)
    End Sub

    ' Canc su una riga della lista la toglie dall'archivio e dalla griglia (quella, non un'altra) e
    ' il totale la segue: restano 3 G7TEST1 a 10.
    <Fact>
    Public Sub CancSullaRigaLaTogliePropriaEIlTotale()
        RigaInLista()
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, aliquota, taglia) select 1, cassan, 1, idarticolo, codice, descrizione, um, 3, 10, aliquota, '' from vendite where cassan=" & Cassan)
        Dim letti As New List(Of String)
        DallaLista(Sub(f)
                       f.griglia.CurrentCell = f.griglia("codice", 0)
                       Dim tasto = f.GetType().GetMethod("griglia_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                       ConMessaggi(Sub() tasto.Invoke(f, {f.griglia, New KeyEventArgs(Keys.Delete)}), DialogResult.Yes)
                       For Each r As DataGridViewRow In f.griglia.Rows
                           letti.Add(r.Cells("quantità").Value.ToString() & " " & f.Totaleeuro.Text)
                       Next
                   End Sub)
        Assert.Equal({"3,0000 30,00"}, letti)
        Assert.Equal(3D, CDec(Valore("select sum(`quantità`) from vendite where cassan=" & Cassan)))
    End Sub

    ' Una data scritta 15122026 (non una data) ferma la chiusura prima dello scontrino.
    <Fact>
    Public Sub DataErrataNonMandaLoScontrinoENonScarica()
        Dim messaggi As New List(Of String), ricevuto As String = ""
        Chiusura(Sub(u)
                     u.data.Text = "15122026"
                     ricevuto = DalRegistratore(Sub() messaggi = ConMessaggi(Sub() Clic(u.btn_scarico)), ",xonxoffplus=1,percorsoscontrini='" & Path.GetTempPath() & "'")
                 End Sub)
        Conn.Execute("update parametriperpc set xonxoffplus=0 where identificativopc=" & IdentificativoPc)
        Assert.Equal({"Data obbligatoria"}, messaggi)
        Assert.Equal("", ricevuto)
        Assert.Equal(0L, CLng(Valore("select count(*) from storico where codice='G7TEST1'")))
        Assert.Equal(100.0, CDbl(Valore("select esistenza1 from magazz where codice='G7TEST1'")))
    End Sub

    ' Col registratore XON/XOFF la chiusura manda lo scontrino come la cassa e lo scrive
    ' in xonxoff\scontrino.txt, che Stampa ultimo scontrino rilegge.
    <Fact>
    Public Sub XonXoffMandaLoScontrinoELoScriveNellaCartella()
        Dim cartella = Path.Combine(Path.GetTempPath(), "welvovik-guasti7")
        If Directory.Exists(cartella) Then Directory.Delete(cartella, True)
        Directory.CreateDirectory(cartella)
        Dim ricevuto = DalRegistratore(Sub() Chiusura(Sub(u) ConMessaggi(Sub() Clic(u.btn_scarico))), ",xonxoff=1,percorsoscontrini='" & cartella & "'")
        Assert.Contains("""ARTICOLO GUASTI""2*1000H1=1T", ricevuto) ' pagato in contanti (1T), il tipo che la lista propone
        Assert.Contains("""ARTICOLO GUASTI""2*1000H1", File.ReadAllText(Path.Combine(cartella, "xonxoff", "scontrino.txt")))
        Assert.Equal(98.0, CDbl(Valore("select esistenza1 from magazz where codice='G7TEST1'")))
    End Sub

    ' Col registratore Vita una quantità con decimali va in millesimi come le intere: 1,5 dà 1500.
    <Fact>
    Public Sub VitaMandaLaQuantitaConDecimaliInMillesimi()
        Dim cartella = Path.Combine(Path.GetTempPath(), "welvovik-vita")
        If Directory.Exists(cartella) Then Directory.Delete(cartella, True)
        Directory.CreateDirectory(cartella)
        Conn.Execute("update parametriperpc set vita=1,percorsoscontrini='" & cartella & "' where identificativopc=" & IdentificativoPc)
        Try
            Chiusura(Sub(u)
                         Conn.Execute("update vendite set `quantità`=1.5 where cassan=" & Cassan)
                         ConMessaggi(Sub() Clic(u.btn_scarico))
                     End Sub)
        Finally
            Conn.Execute("update parametriperpc set vita=0 where identificativopc=" & IdentificativoPc)
        End Try
        Assert.StartsWith("1" & Chr(127) & "ARTICOLO GUASTI" & Chr(127) & "1500" & Chr(127), File.ReadAllText(Path.Combine(cartella, "vitamia", "scontrino.txt")))
    End Sub

    ' Col registratore Custom VB6 su un archivio nuovo (PortaEcr 0, la COM1) la chiusura scarica.
    <Fact>
    Public Sub CustomVb6SuArchivioNuovoScarica()
        Conn.Execute("update parametriperpc set customvb6=1 where identificativopc=" & IdentificativoPc)
        Try
            Chiusura(Sub(u) ConMessaggi(Sub() Clic(u.btn_scarico)))
        Finally
            Conn.Execute("update parametriperpc set customvb6=0 where identificativopc=" & IdentificativoPc)
        End Try
        Assert.Equal(98.0, CDbl(Valore("select esistenza1 from magazz where codice='G7TEST1'")))
    End Sub

    ' Alla cassa "C" prende l'importo scritto come contanti e dà il resto; "Modifica
    ' riga" chiede la quantità della riga corrente come il doppio clic.
    <Fact>
    Public Sub CassaContantiDannoIlRestoEModificaRigaCambiaLaQuantita()
        Dim resto As String = "", totale As String = ""
        DallaLista(Sub(l) ConMaschera(Of FrmCassa)(Sub() l.PanellTouch.PerformClick(),
            Sub(f)
                f.RicercaText.Text = "G7TEST1"
                f.btn_invio.PerformClick()
                f.btn_n2.PerformClick()
                f.btn_n0.PerformClick()
                CType(f.FlowAlti.Controls("BottoniAlti_C"), Button).PerformClick()
                resto = f.Resto.Text
                f.Griglia.CurrentCell = f.Griglia.Rows(0).Cells(1)
                Dim t As New Timer With {.Interval = 150}
                AddHandler t.Tick, Sub()
                                       Dim d = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.Modal AndAlso x.GetType.Assembly IsNot GetType(FrmCassa).Assembly AndAlso x.Controls.OfType(Of TextBox).Any)
                                       If d Is Nothing Then Exit Sub
                                       d.Controls.OfType(Of TextBox).First.Text = "3"
                                       d.Controls.OfType(Of Button).First(Function(b) b.Text.Contains("OK")).PerformClick()
                                   End Sub
                t.Start()
                CType(f.FlowAlti.Controls("BottoniAlti_M"), Button).PerformClick()
                t.Dispose()
                totale = f.GranTotale.Text
            End Sub))
        Assert.Equal("10,00", resto)
        Assert.Equal("30,00", totale)
        Assert.Equal(3D, CDec(Valore("select `quantità` from cassa where cassan=" & Cassan & " and sottocassan=1")))
    End Sub

    ' Invio email senza i parametri del server di posta lo dice e non manda nulla.
    <Fact>
    Public Sub InvioEmailSenzaParametriDiPostaLoDice()
        Dim messaggi As New List(Of String)
        Chiusura(Sub(u) messaggi = ConMessaggi(Sub() Clic(u.Button1)))
        Assert.Equal({"Parametri server email mancanti"}, messaggi)
    End Sub
End Class
