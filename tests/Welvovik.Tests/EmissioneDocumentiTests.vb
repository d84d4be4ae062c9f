Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Documenti e scontrini emessi dalla lista di vendita: bolletta, DDT e bolla elettronica,
''' fidelity e scontrino al registratore. Articolo GUASTI4, cliente 90501, causale 90511 sul
''' database di prova in modalità demo.
''' </summary>
Public Class EmissioneDocumentiTests

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        MagazzinoMain = 1 ' come lo imposta il login
        Sottocassan = 1
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        Conn.Execute("delete from magazz where codice='GUASTI4'")
        Conn.Execute("delete from clienti where codice=90501")
        Conn.Execute("delete from tab_iva where codice=22")
        Conn.Execute("delete from causalimovimenti where id=90511")
        Conn.Execute("update parametriperpc set ditron=0, xonxoffplus=0, customvb6=0 where identificativopc=" & IdentificativoPc)
        Conn.Execute("insert into tab_iva (codice, descrizione, aliquota) values (22, 'IVA 22%', 22)")
        Conn.Execute("insert into clienti (codice, ragione) values (90501, 'CLIENTE GUASTI')")
        Conn.Execute("insert into causalimovimenti (id, descrizione, tipomovimento, magazzino1, segno1) values (90511, 'VENDITA', 'S', 1, -1)")
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, codiceiva) values ('GUASTI4', 'ARTICOLO GUASTI', 'PZ', 10, 6.1, 22)")
    End Sub

    ' Una riga nella lista di vendita di questa cassa (la riga si scrive con la finestra di riga).
    Private Shared Sub RigaVendita(quantita As Decimal, prezzo As Decimal)
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, aliquota, taglia) values (1," & Cassan & ",1," &
                     CInt(Valore("select id from magazz where codice='GUASTI4'")) & ",'GUASTI4','ARTICOLO GUASTI','PZ'," & RValuta(quantita) & "," & RValuta(prezzo) & ",22,'')")
    End Sub

    ' Vendita > Scarico dal menu: la lista di vendita (modale) passa a fai.
    Private Shared Sub DallaLista(fai As Action(Of frmArticoloscarico))
        Dim menu As New frmmenu
        Try
            ConMaschera(Of frmArticoloscarico)(Sub() menu.ScaricoToolStripMenuItem.PerformClick(), fai)
        Finally
            menu.Dispose()
        End Try
    End Sub

    ' Esegue azione, che apre il dialogo file (Mono): scelta prende i nomi elencati nel dialogo e
    ' restituisce quello da aprire ("" annulla); i messaggi mostrati intanto hanno risposta e sono
    ' restituiti.
    Private Shared Function ConFile(dialogo As FileDialog, scelta As Func(Of List(Of String), String), azione As Action, Optional risposta As DialogResult = DialogResult.OK) As List(Of String)
        Dim campo = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialogo)
        Dim bottone = CType(campo("openSaveButton"), Button)
        Dim nome = CType(campo("fileNameComboBox"), ComboBox)
        Dim elenco = CType(campo("mwfFileView"), ListView)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 300}
        Dim visto As Integer = 0
        AddHandler timer.Tick, Sub()
                                   If bottone.FindForm() Is Nothing OrElse Not bottone.FindForm().Visible Then Exit Sub
                                   visto += 1
                                   If visto < 3 Then Exit Sub ' l'elenco si filtra dopo che il dialogo si mostra
                                   timer.Stop()
                                   nome.Text = scelta(elenco.Items.Cast(Of ListViewItem).Select(Function(x) x.Text).ToList)
                                   If nome.Text = "" Then CType(campo("cancelButton"), Button).PerformClick() Else bottone.PerformClick()
                               End Sub
        timer.Start()
        Try
            Return ConMessaggi(azione, risposta)
        Finally
            timer.Dispose()
        End Try
    End Function

    <Fact>
    Public Sub BollettaApreConDataNumeroETotaleESiSalva()
        Conn.Execute("update progressivi1 set numero=4 where tipo='BOLLETTA'")
        RigaVendita(2, 6.1D) ' 12,20 ivato al 22%: imponibile 10,00, iva 2,20
        Dim data = "", numero = "", totale = "", imponibile = ""
        DallaLista(Sub(l) ConMaschera(Of frmBolletta)(Sub() Clic(l.btn_bolletta),
            Sub(b)
                data = b.datafattura.Text : numero = b.Nfattura.Text : totale = b.totalefattura.Text
                imponibile = b.grigliaiva("imponibile", 0).Value
                b.idcliente.Text = "90501"
                ConMessaggi(Sub() Clic(b.btn_salvanonstampa), DialogResult.Cancel) ' niente scarico di magazzino
            End Sub))
        Assert.Equal(Format(Today, "dd/MM/yyyy"), data)
        Assert.Equal("5", numero)
        Assert.Equal("12,20", totale)
        Assert.Equal("10,00", imponibile)
        Dim id = CInt(Valore("select idnumber from fatturedati where tipodocumento='BOLLETTA' and numdoc='5' and codcliente=90501"))
        Assert.Equal(10D, CDec(Valore("select imponibile1 from fatturedati where idnumber=" & id)))
        Assert.Equal(1L, CLng(Valore("select count(*) from fatturearticoli where codice='GUASTI4' and numrecdati=" & id)))
        Assert.Equal(5, CInt(Valore("select numero from progressivi1 where tipo='BOLLETTA'")))
    End Sub

    <Fact>
    Public Sub LeggiBollaElettronicaAMostraIlFileNellaLista()
        RigaVendita(1, 6.1D)
        Dim csv = Path.Combine(Path.GetTempPath(), "guasti4-bolla.csv")
        File.WriteAllLines(csv, {"8000000000040;X;42;;;N;SCARPA GUASTI;1250;8000000000041;CAT;3"})
        Dim messaggi As List(Of String) = Nothing
        Dim righe As Integer
        DallaLista(Sub(l)
                       messaggi = ConFile(l.OpenFileDialog1, Function(x) csv, Sub() l.ToolStripMenuItem35.PerformClick(), DialogResult.No)
                       righe = l.griglia.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
                   End Sub)
        ' Il file letto nella griglia chiede se continuare; No riporta la lista della vendita
        Assert.Equal({"Continuare con l'elabotazione del file CSV?"}, messaggi)
        Assert.Equal(1, righe)
    End Sub

    <Fact>
    Public Sub CartaFidelityScrittaNellaListaResta()
        Conn.Execute("update parametrigenerali set prefissocodicebarrefidelity='29', puntiassegnati=10")
        Conn.Execute("delete from fidelity where barcode='2900000000013'")
        Conn.Execute("delete from fidelityanagrafica where barcode='2900000000013'")
        Conn.Execute("insert into fidelityanagrafica (barcode, telefono) values ('2900000000013', '3330000000')")
        Conn.Execute("delete from venditeclienteattivo where cassan=" & Cassan)
        CaricaParametri()
        Dim carta = "", punti = ""
        DallaLista(Sub(l)
                       l.Chiave.Text = "2900000000013"
                       Clic(l.ricerca)
                       carta = l.fidelity.Text
                       punti = l.crai_label.Text
                   End Sub)
        Conn.Execute("update parametrigenerali set prefissocodicebarrefidelity='', puntiassegnati=0")
        Assert.Equal("2900000000013", carta)
        Assert.Equal("Punti fidelity: 0", punti)
        Assert.Equal("2900000000013", Valore("select fidelity from venditeclienteattivo where tipooperazione=1 and sottocassan=1 and cassan=" & Cassan))
    End Sub

    ' 1,03 ivato al 22% fa imponibile 0,84 e iva 0,19, presa dall'imponibile non
    ' arrotondato come nel riepilogo della fattura elettronica: 1,03 sulla bolletta e sul DDT.
    <Fact>
    Public Sub IvaDelRiepilogoDallImponibileNonArrotondato()
        RigaVendita(1, 1.03D)
        Dim totali As New List(Of String)
        DallaLista(Sub(l)
                       l.clienteattivo.Text = "90501"
                       ConMaschera(Of frmBolletta)(Sub() Clic(l.btn_bolletta), Sub(b) totali.Add(b.totalefattura.Text))
                       ConMaschera(Of frmfattura)(Sub() Clic(l.btn_ddt), Sub(d) totali.Add(d.totalefattura.Text))
                   End Sub)
        Conn.Execute("delete from venditeclienteattivo where cassan=" & Cassan)
        Assert.Equal({"1,03", "1,03"}, totali)
    End Sub

    ' Stampa > Ristampa documenti con i documenti di oggi del cliente 90501, la prima riga scelta: azione.
    Private Shared Sub SullaRigaDelDdt(azione As Action(Of frmFatturaRichiamaRistampa))
        Dim menu As New frmmenu
        ConMaschera(Of frmFatturaRichiamaRistampa)(Sub() menu.RistampaDocumentiToolStripMenuItem.PerformClick(),
            Sub(a)
                a.dalladata.Text = Format(Today, "dd/MM/yyyy")
                a.idcliente.Text = "90501"
                Clic(a.btn_ok)
                a.griglia.ClearSelection()
                a.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) Not r.IsNewRow).Selected = True
                azione(a)
            End Sub)
        menu.Dispose()
    End Sub

    ' Un DDT di 2 GUASTI4 dalla lista (frmfattura) al suo cliente 90501, salvato senza stampa e
    ' senza scarico di magazzino.
    Private Shared Sub DdtDallaLista()
        Conn.Execute("delete from partitarioclienti where codcliente=90501")
        Conn.Execute("delete from fatturearticoli where numrecdati in (select idnumber from fatturedati where codcliente=90501)")
        Conn.Execute("delete from fatturedati where codcliente=90501")
        RigaVendita(2, 6.1D)
        DallaLista(Sub(l)
                       l.clienteattivo.Text = "90501"
                       ConMaschera(Of frmfattura)(Sub() Clic(l.btn_ddt), Sub(d) ConMessaggi(Sub() Clic(d.btn_salvanonstampa), DialogResult.Cancel))
                   End Sub)
        Conn.Execute("delete from venditeclienteattivo where cassan=" & Cassan)
    End Sub

    ' Con ddtinpartitario spento il DDT della lista non va nel partitario e non ha
    ' scadenze, come il DDT che l'archivio riapre; acceso, va nel partitario.
    <Fact>
    Public Sub DdtDallaListaNelPartitarioSoloConDdtinpartitario()
        Conn.Execute("delete from pagamento where codice=90502")
        Conn.Execute("insert into pagamento (codice, descrizione, nrate, tiposcadenza1, scadenzagg, decorrenza, frequenza, contanti) values (90502,'RIMESSA',1,0,0,0,0,0)")
        Dim righe As New List(Of String)
        For Each acceso In {0, 1}
            Conn.Execute("update parametrigenerali set ddtinpartitario=" & acceso)
            ApriArchivioDiProva()
            Conn.Execute("update clienti set modpag=90502 where codice=90501")
            DdtDallaLista()
            righe.Add(Valore("select count(*) from partitarioclienti where tipodocumento='DDT' and codcliente=90501").ToString())
        Next
        Conn.Execute("update parametrigenerali set ddtinpartitario=0")
        Assert.Equal({"0", "1"}, righe)
    End Sub

    <Fact>
    Public Sub DdtSalvatoDallaListaDiventaBollaElettronica()
        DdtDallaLista()
        Dim cartella = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "BollaElettronicaXML")
        If Directory.Exists(cartella) Then Directory.Delete(cartella, True)
        Dim messaggi As List(Of String) = Nothing
        ' Utility > Crea bolla elettronica
        SullaRigaDelDdt(Sub(a) messaggi = ConMessaggi(Sub() a.ToolStripMenuItem14.PerformClick()))
        Assert.Equal({"Operazione completata"}, messaggi)
        Assert.Contains("ARTICOLO GUASTI", File.ReadAllText(Assert.Single(Directory.GetFiles(cartella, "*.xml"))))
    End Sub

    ' La vendita della lista chiusa come la chiude il cassiere: Scarico (F9), nella chiusura la
    ' causale 90511 e Scarico; carta è la fidelity scritta prima nella lista.
    Private Shared Sub VenditaChiusa(Optional carta As String = "")
        DallaLista(Sub(l)
                       If carta <> "" Then l.Chiave.Text = carta : Clic(l.ricerca)
                       ConMaschera(Of FrmArticoloScaricoUscita)(Sub() Clic(l.btn_scarico),
                           Sub(u)
                               u.codmovimento.Text = "90511"
                               Clic(u.btn_scarico)
                           End Sub)
                   End Sub)
    End Sub

    <Fact>
    Public Sub ScaricoDallaListaMandaLoScontrinoAlRegistratore()
        RigaVendita(2, 6.1D)
        Dim cartella = Path.Combine(Path.GetTempPath(), "guasti4-scontrini")
        Directory.CreateDirectory(cartella)
        ' registratore XON/XOFF plus di questo pc, in rete su 127.0.0.1
        Dim ricevuto = DalRegistratore(Sub() VenditaChiusa(), ",xonxoffplus=1,percorsoscontrini='" & cartella & "'")
        Assert.Contains("3/S/ARTICOLO GUASTI//2/6.10/", ricevuto)
        Assert.Equal(8D, CDec(Valore("select esistenza1 from magazz where codice='GUASTI4'")))
    End Sub

    <Fact>
    Public Sub ScontrinoDitronScriveIPuntiDellaCartaFidelity()
        Conn.Execute("update parametrigenerali set prefissocodicebarrefidelity='29', puntiassegnati=5, fidelityspesaminima=0")
        Conn.Execute("delete from fidelity where barcode='2900000000013'")
        Conn.Execute("delete from fidelityanagrafica where barcode='2900000000013'")
        Conn.Execute("insert into fidelityanagrafica (barcode, telefono) values ('2900000000013', '3330000000')")
        Dim cartella = Path.Combine(Path.GetTempPath(), "guasti4-ditron")
        Directory.CreateDirectory(cartella)
        Conn.Execute("update parametriperpc set ditron=1, percorsoscontrini='" & cartella & "' where identificativopc=" & IdentificativoPc)
        ApriArchivio() ' i parametri come li legge l'avvio
        CaricaParametri()
        RigaVendita(2, 6.1D)
        Try
            VenditaChiusa("2900000000013")
        Finally
            Conn.Execute("update parametrigenerali set prefissocodicebarrefidelity='', puntiassegnati=0")
            Conn.Execute("update parametriperpc set ditron=0 where identificativopc=" & IdentificativoPc)
        End Try
        ' 12,20 di spesa a 5 euro il punto: 2 punti, scritti in fidelity e sullo scontrino
        Assert.Equal(2, CInt(Valore("select sum(punti) from fidelity where barcode='2900000000013'")))
        Dim scontrino = File.ReadAllText(Path.Combine(cartella, "scontrino.txt"))
        Assert.Contains("DES='ARTICOLO GUASTI',QTY=2", scontrino)
        Assert.Contains("ALLEG RIGA='Punti assegnati.: 2'", scontrino)
    End Sub


    ' Salvata di nuovo con la registrazione contabile dalla bollettazione, la bolletta sostituisce
    ' le sue registrazioni invece di aggiungerne altre.
    <Fact>
    Public Sub BollettaRisalvataNonRaddoppiaLeRegistrazioni()
        Conn.Execute("update progressivi1 set numero=14 where tipo='BOLLETTA'")
        RigaVendita(1, 6.1D)
        Dim id As Integer, dopoIlPrimo As Integer
        ParametriObjB.RegistrazioneDaBollettazione = True
        Try
            DallaLista(Sub(l) ConMaschera(Of frmBolletta)(Sub() Clic(l.btn_bolletta),
                Sub(b)
                    b.idcliente.Text = "90501"
                    ConMessaggi(Sub() Clic(b.btn_salvanonstampa), DialogResult.Cancel) ' niente scarico di magazzino
                    id = CInt(Valore("select idnumber from fatturedati where tipodocumento='BOLLETTA' and numdoc='15' and codcliente=90501"))
                    dopoIlPrimo = CInt(Valore("select count(*) from contregistrazioni where idfatturazione=" & id))
                    b.idfatturaDaRistampa.Text = id
                    ConMessaggi(Sub() Clic(b.btn_salvanonstampa), DialogResult.Cancel)
                End Sub))
        Finally
            ParametriObjB.RegistrazioneDaBollettazione = False
        End Try
        Assert.True(dopoIlPrimo > 0)
        Assert.Equal(dopoIlPrimo, CInt(Valore("select count(*) from contregistrazioni where idfatturazione=" & id)))
    End Sub

    ' In griglia scarico dall'archivio fa del cliente del documento il cliente attivo della lista,
    ' anche quando la riga del cliente attivo della cassa c'è già.
    <Fact>
    Public Sub InGrigliaDallArchivioAggiornaIlClienteAttivo()
        DdtDallaLista()
        Conn.Execute("insert into venditeclienteattivo (tipooperazione, idcliente, cassan, sottocassan) values (1, 0, " & Cassan & ", 1)")
        SullaRigaDelDdt(Sub(a) ConMessaggi(Sub() Clic(a.btn_ingriglia), DialogResult.Yes))
        Dim cliente = Valore("select idcliente from venditeclienteattivo where tipooperazione=1 and sottocassan=1 and cassan=" & Cassan)
        Conn.Execute("delete from venditeclienteattivo where cassan=" & Cassan)
        Assert.Equal(90501, CInt(cliente))
    End Sub
End Class
