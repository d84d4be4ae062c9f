Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Guasti visti provando i lavori dall'avvio, sul database di prova in
''' modalità demo.
''' </summary>
Public Class GuastiTests

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        TipoUtente = 1
    End Sub

    ' I prezzi si arrotondano al centesimo (due cifre), non a multipli di 2.
    <Fact>
    Public Sub NuovoArticoloCostoPiuRicaricoDaIlPrezzoAlCentesimo()
        Conn.Execute("delete from tab_iva where codice=91")
        Conn.Execute("insert into tab_iva (codice,descrizione,aliquota) values (91,'IVA 10',10)")
        Dim menu As New frmmenu
        Dim prezzo As String = ""
        Aiuti.ConMaschera(Of FrmArticolo)(Sub() menu.NuovoArticoloToolStripMenuItem.PerformClick(),
            Sub(a)
                a.codiceIva.Text = "91"
                a.Costo.Text = "1,20"
                a.Ric1.Text = "50"
                PerdeFuoco(a.Ric1)
                prezzo = a.Prezzo1.Text
            End Sub)
        menu.Dispose()
        Assert.Equal(1.98, CdblX(prezzo))
    End Sub

    ' Su un database nuovo parametriperpcB è vuoto; l'avvio vi mette le impostazioni vuote
    ' e l'elenco articoli arriva al registratore.
    <Fact>
    Public Sub TrasmettiElencoEcrSenzaImpostazioniPerPcSalvate()
        Conn.Execute("delete from magazz where codice='ECR32'")
        Conn.Execute("insert into magazz (codice,descrizione,prezzo1) values ('ECR32','PANE CASERECCIO',2.5)")
        Dim menu As New frmmenu
        Dim ricevuto = Aiuti.DalRegistratore(Sub() Aiuti.ConMessaggi(Sub() menu.TrasmettiElencoArticoliECRToolStripMenuItem.PerformClick(), DialogResult.Yes), ",parametriperpcb=''")
        menu.Dispose()
        Assert.Contains("IM,ECR32,'PANE CASERECCIO',0,0,1,250,0,0" & vbCrLf, ricevuto)
    End Sub

    ' Sul database nuovo l'amministratore ha il magazzino 1 e le causali di vendita e di
    ' carico; la prima vendita dalla lista si chiude con la causale proposta e scarica il magazzino 1.
    <Fact>
    Public Sub PrimaVenditaDelDatabaseNuovoConLaCausaleDellUtente()
        Using l As New frmLogin
            Assert.True(l.Accedi("admin", "admin"))
        End Using
        Sottocassan = 1
        SottocassaCn = 1
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=1")
        Conn.Execute("delete from storico where codice='VEN32'")
        Conn.Execute("delete from magazz where codice='VEN32'")
        Conn.Execute("insert into magazz (codice,descrizione,um1,esistenza1,prezzo1,costo) values ('VEN32','ACQUA MINERALE','PZ',10,0.5,0.2)")
        Dim menu As New frmmenu
        Dim causale As String = ""
        Dim messaggi = Aiuti.ConMessaggi(Sub() Aiuti.ConMaschera(Of frmArticoloscarico)(Sub() menu.ScaricoToolStripMenuItem.PerformClick(),
            Sub(l)
                Using db As New Welvovik0.DBWelvovik
                    l.ScaricoFlash.Checked = True
                    l.Trovato(db.Magazzs.First(Function(x) x.Codice = "VEN32"), True, False, "", 0)
                End Using
                Aiuti.ConMaschera(Of FrmArticoloScaricoUscita)(Sub() Clic(l.btn_scarico),
                    Sub(u)
                        causale = u.codmovimento.Text
                        Clic(u.btn_scarico)
                    End Sub)
            End Sub))
        menu.Dispose()
        Assert.Equal("1", causale)
        Assert.DoesNotContain("Operazione non ammessa", messaggi)
        Assert.Equal(9D, CDec(Valore("select esistenza1 from magazz where codice='VEN32'")))
        Assert.Equal(-1, CInt(Valore("select segno from storico where codice='VEN32' and tipomov=1")))
    End Sub

    ' La fattura immediata dalla lista senza cliente non si salva.
    <Fact>
    Public Sub FatturaSenzaClienteNonSiSalva()
        Sottocassan = 1
        TipoOperazioneV_A = 1
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=1")
        Conn.Execute("delete from magazz where codice='FAT32'")
        Conn.Execute("insert into magazz (codice,descrizione,um1,esistenza1,prezzo1) values ('FAT32','CARTA A4','PZ',10,4)")
        Dim prima = CLng(Valore("select count(*) from fatturedati"))
        Dim menu As New frmmenu
        Dim messaggi = Aiuti.ConMessaggi(Sub() Aiuti.ConMaschera(Of frmArticoloscarico)(Sub() menu.ScaricoToolStripMenuItem.PerformClick(),
            Sub(l)
                Using db As New Welvovik0.DBWelvovik
                    l.ScaricoFlash.Checked = True
                    l.Trovato(db.Magazzs.First(Function(x) x.Codice = "FAT32"), True, False, "", 0)
                End Using
                Aiuti.ConMaschera(Of frmfattura)(Sub() Clic(l.btn_fattura),
                    Sub(f)
                        f.idcliente.Text = ""
                        Clic(f.btn_salvanonstampa)
                    End Sub)
            End Sub))
        menu.Dispose()
        Assert.Contains("Cliente mancante", messaggi)
        Assert.Equal(prima, CLng(Valore("select count(*) from fatturedati")))
    End Sub

    ' Ogni movimento di cassa sta nella colonna del suo tipo e la rimanenza ne tiene il segno.
    <Fact>
    Public Sub GestioneCassaMetteOgniTipoNellaSuaColonna()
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
                    If nota.EndsWith("32") Then colonne.Add(nota & " " & Convert.ToString(r.Cells("Incasso contanti").Value) & "|" & Convert.ToString(r.Cells("Uscita").Value))
                Next
                rimanenza = g.Rimanenza.Text
            End Sub)
        menu.Dispose()
        Assert.Equal({"ENTRATA32 " & Format(150D, SFormato) & "|", "USCITA32 |" & Format(40D, SFormato)}, colonne.ToArray)
        Assert.Equal(Format(110D, SFormato), rimanenza)
    End Sub

    ' Controllo prezzi modificati con la data iniziale elenca le variazioni da quel giorno.
    <Fact>
    Public Sub ControlloPrezziModificatiDallaData()
        Conn.Execute("delete from magazz where codice='PRZ32'")
        Conn.Execute("insert into magazz (codice,descrizione) values ('PRZ32','BURRO')")
        Conn.Execute("insert into magazzprezzimodificati (idarticolo,data,prezzoprima,prezzodopo) select id,curdate(),2,2.3 from magazz where codice='PRZ32'")
        Conn.Execute("insert into magazzprezzimodificati (idarticolo,data,prezzoprima,prezzodopo) select id,curdate()-interval 10 day,1.8,2 from magazz where codice='PRZ32'")
        Dim menu As New frmmenu
        Dim righe As New List(Of String)
        Aiuti.ConMaschera(Of Frmstorico)(Sub() menu.ToolStripButton6.PerformClick(),
            Sub(st)
                st.dalladata.Text = Today.AddDays(-1).ToString("dd/MM/yyyy")
                Aiuti.ConMaschera(Of FrmElenco)(Sub() st.ControlloPrezziModificatiToolStripMenuItem.PerformClick(),
                    Sub(el) righe.AddRange(el.griglia.Rows.Cast(Of DataGridViewRow).Where(Function(r) Convert.ToString(r.Cells("codice").Value) = "PRZ32").Select(Function(r) CStr(r.Cells("prezzo prima").Value & " " & r.Cells("prezzo dopo").Value))))
            End Sub)
        menu.Dispose()
        Assert.Equal({Format(2D, SFormato) & " " & Format(2.3D, SFormatop)}, righe.ToArray)
    End Sub

    ' Il prezzo cambiato sulla scheda resta in magazzprezzimodificati, che Controllo
    ' prezzi modificati legge, e nella data di modifica prezzo dell'articolo.
    <Fact>
    Public Sub PrezzoCambiatoSullaSchedaResta()
        Conn.Execute("delete from magazz where codice='MOD32'")
        Conn.Execute("insert into magazz (codice,descrizione,prezzo1) values ('MOD32','FARINA DI GRANO','1')")
        Dim menu As New frmmenu
        Aiuti.ConMessaggi(Sub() Aiuti.ConMaschera(Of frmarticoloricerca)(Sub() menu.ModificaSchedaArticoloToolStripMenuItem.PerformClick(),
            Sub(r)
                r.ricerca.Text = "FARINA DI GRANO"
                r.btn_cerca.PerformClick()
                Aiuti.ConMaschera(Of FrmArticolo)(Sub() r.btn_scheda.PerformClick(),
                    Sub(a)
                        a.Prezzo1.Text = "1,15"
                        a.btn_salva.PerformClick()
                    End Sub)
            End Sub))
        menu.Dispose()
        Dim id = Valore("select id from magazz where codice='MOD32'")
        Assert.Equal("1,0000|1,1500", CStr(Valore("select concat(prezzoprima,'|',prezzodopo) from magazzprezzimodificati where data=curdate() and idarticolo=" & id)).Replace(".", ","))
        Assert.Equal(Today, CDate(Valore("select datamodificaprezzo from magazz where id=" & id)).Date)
    End Sub
End Class
