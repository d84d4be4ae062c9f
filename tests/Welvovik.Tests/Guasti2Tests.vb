Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Guasti visti provando i lavori dall'avvio, sul database di prova in
''' modalità demo: ogni prova apre la maschera come la apre il programma.
''' </summary>
Public Class Guasti2Tests

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        TipoUtente = 1
        Sottocassan = 1
        SottocassaCn = 1
    End Sub

    ' Il carico con numero documento lo scrive sull'articolo (magazz.numdocac).
    <Fact>
    Public Sub CaricoScriveIlNumeroDocumentoSullArticolo()
        Conn.Execute("delete from magazz where codice='GUA8'")
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, costo) values ('GUA8','ARTICOLO CARICO','PZ',0,5,3)")
        Conn.Execute("delete from causalimovimenti where id=90802")
        Conn.Execute("insert into causalimovimenti (id, descrizione, tipomovimento, magazzino1, segno1) values (90802,'ACQUISTO','C',1,1)")
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, costo, taglia) values (2," & Cassan & "," & SottocassaCn & "," & CInt(Valore("select id from magazz where codice='GUA8'")) & ",'GUA8','ARTICOLO CARICO','PZ',5,4,3,'')")
        Dim menu As New frmmenu
        ConMaschera(Of frmArticoloscarico)(Sub() menu.CaricoToolStripMenuItem.PerformClick(),
            Sub(l) ConMaschera(Of FrmArticoloCaricoUscita)(Sub() Clic(l.btn_scarico),
                Sub(u)
                    u.codmovimento.Text = "90802"
                    u.chk_partita.Checked = False
                    u.datadoc.Text = "10/12/2026"
                    u.numerodoc.Text = "F100"
                    ConMessaggi(Sub() Clic(u.btn_scarico))
                End Sub))
        menu.Dispose()
        Assert.Equal(5D, CDec(Valore("select esistenza1 from magazz where codice='GUA8'")))
        Assert.Equal("F100", Valore("select numdocac from magazz where codice='GUA8'"))
    End Sub

    ' Il codice scritto per primo in una riga nuova del piano dei conti è salvato.
    <Fact>
    Public Sub PianoDeiContiSalvaIlCodiceDellaRigaNuova()
        Conn.Execute("delete from contpiano where codice='9909001' or descrizione='CONTO GUASTI'")
        Dim menu As New frmmenu
        ConMaschera(Of frmcontricerca)(Sub() menu.PrimanotaPDToolStripMenuItem.PerformClick(),
            Sub(g) ConMaschera(Of frmContPiano)(Sub() g.PianoDeiContiToolStripMenuItem.PerformClick(),
                Sub(p)
                    With p.Griglia
                        .CurrentCell = .Rows(.NewRowIndex).Cells("codice")
                        .BeginEdit(True)
                        .EditingControl.Text = "9909001"
                        .CurrentCell = .Rows(.CurrentCell.RowIndex).Cells("descrizione")
                        .BeginEdit(True)
                        .EditingControl.Text = "conto guasti"
                        .EndEdit()
                    End With
                End Sub))
        menu.Dispose()
        Assert.Equal("9909001", Valore("select codice from contpiano where descrizione='CONTO GUASTI'"))
    End Sub

    ' La scheda fitofarmaci riaperta dal registro si salva dopo aver scritto il tipo movimento.
    <Fact>
    Public Sub FitofarmaciSalvaLaSchedaRiaperta()
        Conn.Execute("delete from magazz where codice='GUA10'")
        Conn.Execute("insert into magazz (codice, descrizione) values ('GUA10','RAMEICO')")
        Conn.Execute("delete from registrocaricoscaricofitofarmaci")
        Conn.Execute("insert into registrocaricoscaricofitofarmaci (idarticolo, datacaricoscarico, tipomov, quantitacarico) select id, curdate(), '2', 3 from magazz where codice='GUA10'")
        Dim menu As New frmmenu
        Dim messaggi As New List(Of String)
        ConMaschera(Of frmFitosanitariregistro)(Sub() menu.ToolStripMenuItem69.PerformClick(),
            Sub(r) ConMaschera(Of Frmfitofarmaci)(
                Sub() r.griglia.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(r.griglia, {New DataGridViewCellEventArgs(1, 0)}),
                Sub(f)
                    f.tipomov.Focus()
                    f.tipomov.Text = "1"
                    f.btn_salva.Focus()
                    messaggi = ConMessaggi(Sub() Clic(f.btn_salva))
                End Sub))
        menu.Dispose()
        Assert.Empty(messaggi)
        Assert.Equal("1", Valore("select tipomov from registrocaricoscaricofitofarmaci"))
        Assert.Equal(Today, CDate(Valore("select datacaricoscarico from registrocaricoscaricofitofarmaci")))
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

    ' La finestra di riga di vendita mostra i prezzi 1-3, la data dell'ultimo scarico e
    ' l'ultimo scarico al cliente.
    <Fact>
    Public Sub RigaDiVenditaMostraPrezziEUltimoScarico()
        Conn.Execute("delete from magazz where codice='GUA12'")
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, prezzo2, prezzo3, ultimadtve) values ('GUA12','ARTICOLO RIGA','PZ',10,5,4.5,4,'2026-11-20')")
        Dim id = CInt(Valore("select id from magazz where codice='GUA12'"))
        Conn.Execute("insert into storico (idarticolo, codice, descrizione, data, quantita, prezzou, scontov1, tipomov, segno, codclifor) values (" & id & ",'GUA12','ARTICOLO RIGA','2026-11-20',2,4.8,10,1,-1,0)")
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        Dim menu As New frmmenu
        Dim letto As String = ""
        ConMaschera(Of frmArticoloscarico)(Sub() menu.ScaricoToolStripMenuItem.PerformClick(),
            Sub(l)
                l.Chiave.Text = "GUA12"
                ConMaschera(Of FrmArticolovendita)(Sub() Clic(l.ricerca),
                    Sub(v) letto = String.Join("|", CDec(v.prezzo1.Text), CDec(v.prezzo2.Text), CDec(v.prezzo3.Text), v.DataUltima.Text, CDec(v.PrezzoUltimo.Text), v.sconto1ultimo.Text))
            End Sub)
        menu.Dispose()
        Assert.Equal("5,00|4,50|4,00|20/11/2026|4,80|10", letto)
    End Sub

    ' Il tipo documento FE scelto sulla fattura ne cambia la dicitura (tipodocumentofe
    ' di nuovo unito al suo TextChanged), letta dai tipi documento forniti con il database.
    <Fact>
    Public Sub FatturaTipoDocumentoFeCambiaLaDicitura()
        Conn.Execute("delete from magazz where codice='GUA14'")
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1) values ('GUA14','ARTICOLO FATTURA','PZ',10,5)")
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, taglia) values (1," & Cassan & ",1," & CInt(Valore("select id from magazz where codice='GUA14'")) & ",'GUA14','ARTICOLO FATTURA','PZ',1,5,'')")
        Dim menu As New frmmenu
        Dim dicitura As String = ""
        ConMaschera(Of frmArticoloscarico)(Sub() menu.ScaricoToolStripMenuItem.PerformClick(),
            Sub(l) ConMaschera(Of frmfattura)(Sub() ConMessaggi(Sub() Clic(l.btn_fattura)),
                Sub(f)
                    ' la fattura immediata resta TD01; il tipo si sceglie nella griglia dei tipi
                    dicitura = f.tipodocumentofe.Text
                    f.grigliatipodocumento.CurrentCell = f.grigliatipodocumento.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("codice").Value = "TD04").Cells(1)
                    dicitura &= " " & f.tipodocumentofe.Text & " " & f.dizione.Text
                End Sub))
        menu.Dispose()
        Assert.Equal("TD01 TD04 Nota di credito", dicitura)
    End Sub
End Class
