Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Lista di scarico e carico frmArticoloscarico sul database di prova:
''' articoli VENDTEST*, causali 90001 (scarico) e 90002 (carico), fornitore 90201.
''' </summary>
<Collection("Vendita")>
Public Class VenditaTests

    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
        Sottocassan = 1
        SottocassaCn = 1
        ' Cassan + 1 is cleared as well because RichiamaListaDaAltroTerminale puts a row on the
        ' next till.
        Conn.Execute("delete from vendite where cassan in (" & Cassan & "," & Cassan + 1 & ")")
        Conn.Execute("delete from storico where codice like 'VENDTEST%'")
        Conn.Execute("delete from magazz where codice like 'VENDTEST%'")
        ' This second delete by code catches VENDTEST rows on any till, including those left by
        ' imports.
        Conn.Execute("delete from vendite where codice like 'VENDTEST%'")
        Conn.Execute("delete from causalimovimenti where id in (90001, 90002)")
        ' Causale 90001 is an unload (S) with sign -1 on warehouse 1, and 90002 a load (C) with
        ' sign +1. The tests type these ids into codmovimento.
        Conn.Execute("insert into causalimovimenti (id, descrizione, tipomovimento, magazzino1, segno1) values (90001, 'VENDITA', 'S', 1, -1), (90002, 'ACQUISTO', 'C', 1, 1)")
        ' Stock 10, price 5 and cost 3 are the base of the totals traced below, such as 10 - 2 =
        ' 8, 10 + 5 = 15 and 10 - 3 = 7.
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, costo) values ('VENDTEST1', 'ARTICOLO VENDITA', 'PZ', 10, 5, 3)")
    End Sub

    Private Shared Function IdArticolo() As Integer
        Return CInt(PrimoCampoPrimoRecord("select id from magazz where codice='VENDTEST1'"))
    End Function

    ' Messages (MsgBox) shown during SuModale/SuMessaggio, closed as they show.
    Private Shared Messaggi As New List(Of String)

    Private Shared Function ChiudiMessaggio() As Boolean
        ' The last visible open form whose type name contains "MessageBox" is taken as the message
        ' box shown on top.
        Dim m = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.GetType().Name.Contains("MessageBox"))
        If m Is Nothing Then Return False
        ' The text comes from the non-public field msgbox_text. With the null-conditional call, a
        ' missing field gives an empty string instead of an exception.
        Messaggi.Add(Convert.ToString(m.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(m)))
        m.Close()
        Return True
    End Function

    ' Runs the action that opens form T modally, lets fai work on it once it shows, then closes it
    ' if fai left it open; message boxes shown before it opens are closed. Mono does not tick a
    ' Timer again while its tick runs, so a click in fai that shows a message goes in SuMessaggio.
    Private Shared Sub SuModale(Of T As Form)(azione As Action, fai As Action(Of T))
        ' fatto makes fai run only once, although the timer keeps ticking while the form stays
        ' open and while fai shows its own dialogs.
        Dim fatto As Boolean = False
        Dim errore As Exception = Nothing
        ' A Windows Forms Timer ticks on the UI thread. Ticks therefore run only while azione
        ' pumps messages, as a modal ShowDialog loop does.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   ' Message boxes are handled first. A tick that closes one does
                                   ' nothing else, so boxes shown before the form are cleared one
                                   ' per tick.
                                   If ChiudiMessaggio() Then Exit Sub
                                   If fatto Then Exit Sub
                                   Dim aperta = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                   If aperta Is Nothing Then Exit Sub
                                   fatto = True
                                   Try
                                       fai(aperta)
                                   Catch ex As Exception
                                       ' The exception is kept rather than thrown from the Tick
                                       ' handler, where it would go into the modal loop instead of
                                       ' back to the test. It is thrown once azione has returned.
                                       errore = ex
                                   End Try
                                   ' Closing the form ends its ShowDialog so azione can return.
                                   ' This is skipped when fai already closed or disposed it.
                                   If Not aperta.IsDisposed AndAlso aperta.Visible Then aperta.Close()
                               End Sub
        timer.Start()
        ' If azione returns without the form ever becoming visible, the timer is disposed and fai
        ' never runs, with no error raised.
        azione()
        timer.Dispose()
        ' The original exception is wrapped through ToString, so its stack trace is part of the
        ' new message.
        If errore IsNot Nothing Then Throw New Exception(errore.ToString())
    End Sub

    ' Runs the action and closes the message boxes (MsgBox) it shows.
    Private Shared Sub SuMessaggio(azione As Action)
        Dim timer As New Timer With {.Interval = 200}
        ' Every closed box adds its text to the shared Messaggi list, which is never emptied here.
        ' That is why SchedaDaRiga clears it before its own call.
        AddHandler timer.Tick, Sub() ChiudiMessaggio()
        timer.Start()
        azione()
        timer.Dispose()
    End Sub

    ' Runs the action that opens the (Mono) file dialog of the form, picks the file in it; the
    ' message boxes shown meanwhile are closed.
    Private Shared Sub SuFile(dialogo As FileDialog, percorso As String, azione As Action)
        ' FileDialog's non-public fields are read by name. If a field is missing, GetField returns
        ' Nothing and GetValue throws.
        Dim campo = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialogo)
        Dim bottone = CType(campo("openSaveButton"), Button)
        Dim nome = CType(campo("fileNameComboBox"), ComboBox)
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   If ChiudiMessaggio() Then Exit Sub
                                   ' The path is typed and the button pressed only once the
                                   ' dialog's form is visible. The click closes it and lets azione
                                   ' continue.
                                   If bottone.FindForm() IsNot Nothing AndAlso bottone.FindForm().Visible Then
                                       nome.Text = percorso
                                       bottone.PerformClick()
                                   End If
                               End Sub
        timer.Start()
        azione()
        timer.Dispose()
    End Sub

    Private Shared Function ListaAperta(tipo As Integer) As frmArticoloscarico
        ' TipoOperazioneV_A is set before the form is built. Value 1 gives the sale list and 2 the
        ' load list, as DalMenuIlPulsanteCaricoApreLaListaDiCarico confirms with 2 and the title
        ' "Carico".
        TipoOperazioneV_A = tipo
        Dim f As New frmArticoloscarico
        ' The form is shown modeless, so the test can use its controls directly and must close it
        ' itself.
        f.Show()
        Return f
    End Function

    ' Chiude la lista di carico con la causale data: nessuna partita, movimento creato.
    Private Shared Sub ChiudiCarico(causale As String, Optional costoRealeInStorico As Boolean = True)
        ' The closing window of the load list is driven with no partita and with a movement
        ' created. costorealeinstorico is cleared only when the caller asks for it.
        Dim f = ListaAperta(2)
        SuModale(Of FrmArticoloCaricoUscita)(Sub() Clic(f.btn_scarico),
            Sub(u)
                u.codmovimento.Text = causale
                u.chk_partita.Checked = False
                u.chk_creamovimento.Checked = True
                If Not costoRealeInStorico Then u.costorealeinstorico.Checked = False
                SuMessaggio(Sub() Clic(u.btn_scarico))
            End Sub)
        f.Close()
    End Sub

    Private Shared Sub RigaVendita(cassa As Integer, tipo As Integer, quantita As Decimal, prezzo As Decimal, Optional sconto1 As Decimal = 0)
        ' RValuta writes the decimals for the SQL text. The cost is fixed at 3, the article's
        ' cost.
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, sconto1, costo, taglia) values (" &
                     tipo & "," & cassa & ",1," & IdArticolo() & ",'VENDTEST1','ARTICOLO VENDITA','PZ'," & RValuta(quantita) & "," & RValuta(prezzo) & "," & RValuta(sconto1) & ",3,'')")
    End Sub

    <Fact>
    Public Sub ScaricoDaListaTogliEGiacenzaEScriveStorico()
        Dim f = ListaAperta(1)
        Dim db As New Welvovik0.DBWelvovik
        Dim art = db.Magazzs.First(Function(x) x.Codice = "VENDTEST1")
        ' Scarico flash da codice a barre: una riga nella lista, senza la finestra di riga
        f.ScaricoFlash.Checked = True
        ' With ScaricoFlash checked, each Trovato call adds a row without opening the line window.
        ' Two calls give two rows of 1 × 5, for a total of 10.
        f.Trovato(art, True, False, "", 0)
        f.Trovato(art, True, False, "", 0)
        Assert.Equal(2, f.griglia.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        Assert.Equal(Format(10D, SFormato), f.Totaleeuro.Text)
        ' Scarico (F9) apre la scheda di chiusura; la causale 90001 toglie dal magazzino 1
        SuModale(Of FrmArticoloScaricoUscita)(Sub() Clic(f.btn_scarico),
            Sub(u)
                u.codmovimento.Text = "90001"
                Clic(u.btn_scarico)
            End Sub)
        f.Close()
        ' Stock 10 - 2 = 8 and a storico total of 2 under causale 90001. The rows are then
        ' expected to have moved from sub-till 1 to 99.
        Assert.Equal(8D, CDec(PrimoCampoPrimoRecord("select esistenza1 from magazz where codice='VENDTEST1'")))
        Assert.Equal(2D, CDec(PrimoCampoPrimoRecord("select sum(quantita) from storico where codice='VENDTEST1' and tipomov=90001 and segno=-1")))
        Assert.Equal(0, CInt(PrimoCampoPrimoRecord("select count(*) from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=1")))
        Assert.Equal(2, CInt(PrimoCampoPrimoRecord("select count(*) from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=99")))
    End Sub

    <Fact>
    Public Sub RigaDiCaricoEntraNellaListaDiCarico()
        Dim f = ListaAperta(2)
        ' Carico: la riga di carico (FrmArticolocarico) con 5 pezzi al costo di 4
        SuModale(Of FrmArticolocarico)(Sub() f.Trovato(New Welvovik0.DBWelvovik().Magazzs.First(Function(x) x.Codice = "VENDTEST1"), False, False, "", 5),
            Sub(c)
                c.prezzo.Text = "4"
                Clic(c.btn_ok)
            End Sub)
        Assert.Equal(1, f.griglia.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        f.Close()
        ' Load rows are looked up on SottocassaCn, the sub-till the constructor sets for the load
        ' list.
        Assert.Equal(5D, CDec(PrimoCampoPrimoRecord("select `quantità` from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn & " and codice='VENDTEST1'")))
        Assert.Equal(4D, CDec(PrimoCampoPrimoRecord("select prezzo_unitario from vendite where tipooperazione=2 and cassan=" & Cassan & " and codice='VENDTEST1'")))
    End Sub

    <Fact>
    Public Sub BollettaEDdtApronoIlDocumentoConLeRigheDellaLista()
        RigaVendita(Cassan, 1, 2, 5)
        Dim f = ListaAperta(1)
        Dim righeBolletta, righeDdt As Integer
        ' Each button is expected to set the global FlagProvenienza to its document type and to
        ' pass the one list row to the document.
        SuModale(Of frmBolletta)(Sub() Clic(f.btn_bolletta), Sub(b) righeBolletta = b.venditaDaGestires.Count)
        Assert.Equal("BOLLETTA", FlagProvenienza)
        ' frmfattura legge il progressivo del tipo documento
        Conn.Execute("delete from progressivi1 where tipo='DDT'")
        ' A DDT progressive row is inserted because frmfattura reads the document type's
        ' progressive when it opens.
        Conn.Execute("insert into progressivi1 (tipo, numero, lettera, magazzino, priorita) values ('DDT',3,'T',0,1)")
        SuModale(Of frmfattura)(Sub() Clic(f.btn_ddt), Sub(d) righeDdt = d.venditaDaGestires.Count)
        Assert.Equal("DDT", FlagProvenienza)
        f.Close()
        Assert.Equal(1, righeBolletta)
        Assert.Equal(1, righeDdt)
    End Sub

    <Fact>
    Public Sub ChiusuraCaricoAggiungeGiacenzaECosto()
        RigaVendita(Cassan, 2, 5, 4)
        ChiudiCarico("90002")
        ' 10 + 5 = 15 in stock, and storico gets 5 under causale 90002 with sign +1.
        Assert.Equal(15D, CDec(PrimoCampoPrimoRecord("select esistenza1 from magazz where codice='VENDTEST1'")))
        Assert.Equal(5D, CDec(PrimoCampoPrimoRecord("select sum(quantita) from storico where codice='VENDTEST1' and tipomov=90002 and segno=1")))
    End Sub

    ' Una riga a quantità zero lascia a zero il totale iva esclusa: senza costo reale, lo storico
    ' prende comunque il costo della riga e nessuna spesa ripartita.
    <Fact>
    Public Sub ChiusuraCaricoSenzaTotaleScriveIlCostoNelloStorico()
        RigaVendita(Cassan, 2, 0, 4)
        ' Quantity 0 makes the taxable total zero, and the real cost is left out of storico.
        ' Storico must still take the row's cost of 4 and no transport share.
        ChiudiCarico("90002", costoRealeInStorico:=False)
        Assert.Equal(4D, CDec(PrimoCampoPrimoRecord("select costou from storico where codice='VENDTEST1' and tipomov=90002")))
        Assert.Equal(0D, CDec(PrimoCampoPrimoRecord("select spesetrasporto from storico where codice='VENDTEST1' and tipomov=90002")))
    End Sub

    ' Con una causale su due magazzini ogni riga di storico è collegata a quella dell'altro
    ' magazzino della stessa riga della lista, e viceversa.
    <Fact>
    Public Sub ChiusuraCaricoSuDueMagazziniCollegaLeRigheDiStorico()
        Conn.Execute("delete from causalimovimenti where id=90003")
        ' Causale 90003 moves +1 on warehouse 1 and -1 on warehouse 2.
        Conn.Execute("insert into causalimovimenti (id, descrizione, tipomovimento, magazzino1, segno1, magazzino2, segno2) values (90003, 'TRASFERIMENTO', 'C', 1, 1, 2, -1)")
        RigaVendita(Cassan, 2, 5, 4)
        RigaVendita(Cassan, 2, 3, 4)
        ChiudiCarico("90003")
        ' Two list rows times two warehouses give 4 storico rows.
        Assert.Equal(4, CInt(PrimoCampoPrimoRecord("select count(*) from storico where codice='VENDTEST1' and tipomov=90003")))
        ' The self-join counts rows whose linked row links back and sits on the other warehouse.
        ' All 4 must qualify.
        Assert.Equal(4, CInt(PrimoCampoPrimoRecord("select count(*) from storico s join storico t on t.idnum=s.idstoricocollegato where s.codice='VENDTEST1' and s.tipomov=90003 and t.idstoricocollegato=s.idnum and t.magazzino<>s.magazzino")))
    End Sub

    <Fact>
    Public Sub RigaDiVenditaDallaFinestraDiRiga()
        Dim f = ListaAperta(1)
        ' Codice in Chiave e Ricerca (Invio), senza scarico flash: la finestra di riga mostra
        ' l'articolo col prezzo 1
        Dim prezzo As String = ""
        f.Chiave.Text = "VENDTEST1"
        SuModale(Of FrmArticolovendita)(Sub() Clic(f.ricerca),
            Sub(v)
                prezzo = v.prezzo.Text
                v.quantità.Text = "3"
                SuMessaggio(Sub() Clic(v.btn_ok))
            End Sub)
        f.Close()
        ' The window shows the article's prezzo1 of 5, and the row saves 3 pieces at that price.
        Assert.Equal(5D, CDec(prezzo))
        Assert.Equal(3D, CDec(PrimoCampoPrimoRecord("select `quantità` from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=1 and codice='VENDTEST1'")))
        Assert.Equal(5D, CDec(PrimoCampoPrimoRecord("select prezzo_unitario from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=1 and codice='VENDTEST1'")))
    End Sub

    <Fact>
    Public Sub ImportaFileExcelCreaSchedeEListaDiCarico()
        Dim file = Path.Combine(Path.GetTempPath(), "vendtest_articoli.xlsx")
        If IO.File.Exists(file) Then IO.File.Delete(file)
        ' Building the workbook through Excel's COM interop needs Excel installed on the machine
        ' running the test.
        Dim app As New Microsoft.Office.Interop.Excel.Application
        Dim wb = app.Workbooks.Add()
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet = wb.Worksheets(1)
        ' Row 1 holds the column names and row 2 the article. The test expects a new VENDTEST3
        ' record with this description and a load row of 6 pieces.
        ws.Cells(1, 1).Value = "CODICE" : ws.Cells(1, 2).Value = "DESCRIZIONE" : ws.Cells(1, 3).Value = "QUANTITA" : ws.Cells(1, 4).Value = "PREZZOGRIGLIA"
        ws.Cells(2, 1).Value = "VENDTEST3" : ws.Cells(2, 2).Value = "ARTICOLO DA EXCEL" : ws.Cells(2, 3).Value = 6 : ws.Cells(2, 4).Value = 2.5
        wb.SaveAs(file)
        wb.Close()
        Dim f = ListaAperta(2)
        ' ToolStripMenuItem29 opens OpenFileDialog1, and SuFile picks the saved workbook in it.
        SuFile(f.OpenFileDialog1, file, Sub() f.ToolStripMenuItem29.PerformClick())
        f.Close()
        Assert.Equal("ARTICOLO DA EXCEL", CStr(PrimoCampoPrimoRecord("select descrizione from magazz where codice='VENDTEST3'")))
        Assert.Equal(6D, CDec(PrimoCampoPrimoRecord("select `quantità` from vendite where tipooperazione=2 and cassan=" & Cassan & " and codice='VENDTEST3'")))
    End Sub

    <Fact>
    Public Sub CreaSchedaAnagraficaDaRiga()
        ' This row has idarticolo 0 and a code that is not in magazz.
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, aliquota, taglia) values (1," & Cassan & ",1,0,'VENDTEST9','ARTICOLO NUOVO','PZ',1,7,0,'')")
        Dim f = ListaAperta(1)
        ' The current cell sets which list row the menu item acts on.
        f.griglia.CurrentCell = f.griglia.Rows(0).Cells("codice")
        SuMessaggio(Sub() f.ToolStripMenuItem40.PerformClick())
        f.Close()
        ' The new record takes prezzo1 = 7 from the row, and the row's idarticolo is expected to
        ' change to the new record's id.
        Assert.Equal(7D, CDec(PrimoCampoPrimoRecord("select prezzo1 from magazz where codice='VENDTEST9'")))
        Assert.Equal(CInt(PrimoCampoPrimoRecord("select id from magazz where codice='VENDTEST9'")), CInt(PrimoCampoPrimoRecord("select idarticolo from vendite where codice='VENDTEST9' and cassan=" & Cassan)))
    End Sub

    <Fact>
    Public Sub PrezzoDiVenditaDallaListaAllAnagrafica()
        ' The row's price of 6.5 is expected to replace the article's prezzo1 of 5.
        RigaVendita(Cassan, 1, 1, 6.5D)
        Dim f = ListaAperta(1)
        SuMessaggio(Sub() f.PrezzoDiVenditaToolStripMenuItem.PerformClick())
        f.Close()
        Assert.Equal(6.5D, CDec(PrimoCampoPrimoRecord("select prezzo1 from magazz where codice='VENDTEST1'")))
    End Sub

    <Fact>
    Public Sub ScorporaIvaDallaLista()
        Conn.Execute("delete from tab_iva where codice=90")
        Conn.Execute("insert into tab_iva (codice, descrizione, aliquota) values (90, 'IVA 22', 22)")
        RigaVendita(Cassan, 1, 1, 12.2D)
        ' aliquota holds the tab_iva code 90 (22%), not the rate itself. 12.20 / 1.22 gives 10.00
        ' for the total and the unit price, and the stored price is rounded to 2 decimals before
        ' comparing.
        Conn.Execute("update vendite set aliquota=90 where cassan=" & Cassan)
        Dim f = ListaAperta(1)
        SuMessaggio(Sub() f.ScorporaIvaToolStripMenuItem.PerformClick())
        Assert.Equal(Format(10D, SFormato), f.Totaleeuro.Text)
        f.Close()
        Assert.Equal(10D, Math.Round(CDec(PrimoCampoPrimoRecord("select prezzo_unitario from vendite where cassan=" & Cassan)), 2))
    End Sub

    <Fact>
    Public Sub LeggiBollaElettronicaCNellaListaDiCarico()
        Dim file = Path.Combine(Path.GetTempPath(), "vendtest_bolla.txt")
        ' The B record is built from padded fixed-width fields between an A line and a Z line. The
        ' assertions expect it to become one load row of VENDTEST2 with quantity 4 and an article
        ' cost of 12,20.
        Dim b = "B" & Space(7) & "VENDTEST2".PadRight(15) & "8000000000002" & Space(9) & "0000000" & "00000000004" & "0000000001220" & "22" & Space(14) & "ARTICOLO DA BOLLA".PadRight(40)
        IO.File.WriteAllLines(file, {"A testata", b, "Z fine"})
        Dim f = ListaAperta(2)
        SuFile(f.OpenFileDialog1, file, Sub() f.ToolStripMenuItem44.PerformClick())
        Assert.Equal(1, f.griglia.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        f.Close()
        Assert.Equal(12.2D, CDec(PrimoCampoPrimoRecord("select costo from magazz where codice='VENDTEST2'")))
        Assert.Equal(4D, CDec(PrimoCampoPrimoRecord("select `quantità` from vendite where tipooperazione=2 and cassan=" & Cassan & " and codice='VENDTEST2'")))
    End Sub

    <Fact>
    Public Sub LeggiXmlFatturaElettronicaNellaLista()
        Dim file = Path.Combine(Path.GetTempPath(), "vendtest_fattura.xml")
        ' The FatturaPA file has one detail line for code VENDTEST1 (3 × 5.00). The load row is
        ' expected to be matched to the existing article's id.
        IO.File.WriteAllText(file, "<?xml version=""1.0"" encoding=""UTF-8""?><p:FatturaElettronica xmlns:p=""http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2"">" &
            "<FatturaElettronicaHeader><CedentePrestatore><DatiAnagrafici><Anagrafica><Denominazione>FORNITORE</Denominazione></Anagrafica></DatiAnagrafici></CedentePrestatore>" &
            "<CessionarioCommittente><DatiAnagrafici><Anagrafica><Denominazione>NOI</Denominazione></Anagrafica></DatiAnagrafici></CessionarioCommittente></FatturaElettronicaHeader>" &
            "<FatturaElettronicaBody><DatiGenerali><DatiGeneraliDocumento><Data>2026-01-15</Data><Numero>7</Numero><ImportoTotaleDocumento>18.30</ImportoTotaleDocumento></DatiGeneraliDocumento></DatiGenerali>" &
            "<DatiBeniServizi><DettaglioLinee><NumeroLinea>1</NumeroLinea><CodiceArticolo><CodiceTipo>INT</CodiceTipo><CodiceValore>VENDTEST1</CodiceValore></CodiceArticolo>" &
            "<Descrizione>RIGA FATTURA</Descrizione><Quantita>3.00</Quantita><PrezzoUnitario>5.00</PrezzoUnitario><PrezzoTotale>15.00</PrezzoTotale><AliquotaIVA>22.00</AliquotaIVA></DettaglioLinee></DatiBeniServizi></FatturaElettronicaBody></p:FatturaElettronica>")
        Dim f = ListaAperta(2)
        SuFile(f.OpenFileDialog1, file, Sub() f.LeggiXmlFatturaElettronicaToolStripMenuItem.PerformClick())
        ' The file has one detail line, yet the test expects 2 grid rows. Only the VENDTEST1 row
        ' is checked below.
        Assert.Equal(2, f.griglia.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        f.Close()
        Assert.Equal(IdArticolo(), CInt(PrimoCampoPrimoRecord("select idarticolo from vendite where tipooperazione=2 and cassan=" & Cassan & " and codice='VENDTEST1'")))
        Assert.Equal(3D, CDec(PrimoCampoPrimoRecord("select `quantità` from vendite where tipooperazione=2 and cassan=" & Cassan & " and codice='VENDTEST1'")))
    End Sub

    <Fact>
    Public Sub DalMenuIlPulsanteCaricoApreLaListaDiCarico()
        Dim menu As New frmmenu
        TipoUtente = 1
        Dim titolo As String = ""
        ' ToolStripButton2 on the menu is expected to open the list as a load list, setting
        ' TipoOperazioneV_A to 2.
        SuModale(Of frmArticoloscarico)(Sub() menu.ToolStripButton2.PerformClick(), Sub(f) titolo = f.Text)
        menu.Dispose()
        Assert.Equal(2, TipoOperazioneV_A)
        Assert.Equal("Carico", titolo)
    End Sub

    <Fact>
    Public Sub GestionePreventiviDalMenuScriveUnPreventivo()
        Conn.Execute("delete from ordini where note='VENDTEST'")
        Dim menu As New frmmenu
        ' ToolStripButton1 opens FrmOrdine, and saving is expected to write an order of tipo 3
        ' with the typed note. The note is deleted again at the end.
        SuModale(Of FrmOrdine)(Sub() menu.ToolStripButton1.PerformClick(),
            Sub(o)
                o.Note.Text = "VENDTEST"
                Clic(o.btn_salva)
            End Sub)
        menu.Dispose()
        Assert.Equal(1, CInt(PrimoCampoPrimoRecord("select count(*) from ordini where note='VENDTEST' and tipo=3")))
        Conn.Execute("delete from ordini where note='VENDTEST'")
    End Sub

    <Fact>
    Public Sub RigaDaOrdinareAlFornitore()
        ' Previous order lines for the article are removed by joining on its id, so the single
        ' count below belongs to this test.
        Conn.Execute("delete ordinidett.* from ordinidett inner join magazz on magazz.id=ordinidett.idarticolo where magazz.codice='VENDTEST1'")
        RigaVendita(Cassan, 1, 1, 5)
        Dim f = ListaAperta(1)
        f.griglia.CurrentCell = f.griglia.Rows(0).Cells("codice")
        SuMessaggio(Sub() f.ToolStripMenuItem41.PerformClick())
        f.Close()
        ' The line must end up in an order of tipo 1 for the article.
        Assert.Equal(1, CInt(PrimoCampoPrimoRecord("select count(*) from ordinidett inner join ordini on ordini.id=ordinidett.idordine where ordini.tipo=1 and ordinidett.idarticolo=" & IdArticolo())))
        Conn.Execute("delete from ordinidett where idarticolo=" & IdArticolo())
    End Sub

    <Fact>
    Public Sub InserisciInPreventivoScriveOrdineConLeRighe()
        RigaVendita(Cassan, 1, 3, 5)
        Dim f = ListaAperta(1)
        Conn.Execute("delete from ordini where note='VENDTEST'")
        SuModale(Of FrmOrdine)(Sub() f.InPreventivoToolStripMenuItem.PerformClick(),
            Sub(o)
                o.Note.Text = "VENDTEST"
                Clic(o.btn_salva)
            End Sub)
        f.Close()
        Dim idordine = CInt(PrimoCampoPrimoRecord("select id from ordini where note='VENDTEST' and tipo=3"))
        Assert.Equal(3D, CDec(PrimoCampoPrimoRecord("select `quantità` from ordinidett where idordine=" & idordine & " and codice='VENDTEST1'")))
        Conn.Execute("delete from ordinidett where idordine=" & idordine)
        Conn.Execute("delete from ordini where id=" & idordine)
    End Sub

    <Fact>
    Public Sub RichiamaUltimoScarico()
        RigaVendita(Cassan, 1, 2, 5)
        ' Moving the row to sub-till 99 mimics a closed sale. The recall is expected to bring it
        ' back to sub-till 1, for a total of 2 × 5 = 10.
        Conn.Execute("update vendite set sottocassan=99 where cassan=" & Cassan)
        Dim f = ListaAperta(1)
        SuMessaggio(Sub() f.ToolStripMenuItem3.PerformClick())
        Assert.Equal(Format(10D, SFormato), f.Totaleeuro.Text)
        f.Close()
        Assert.Equal(1, CInt(PrimoCampoPrimoRecord("select count(*) from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=1")))
    End Sub

    <Fact>
    Public Sub ImportDaStoricoScaricoFornitore()
        ' The storico row is an unbilled (bollettato 0) unload of 2 × 5 with code 90201 in
        ' codfornitoreda. That code is the one typed into clienteattivo below.
        Conn.Execute("insert into storico (tipomov, bollettato, codfornitoreda, idarticolo, codice, descrizione, um, quantita, quantita2, prezzou, costou, aliquotaiva, segno, magazzino, data) values (1, 0, 90201, " & IdArticolo() & ", 'VENDTEST1', 'ARTICOLO VENDITA', 'PZ', 2, 0, 5, 3, 0, -1, 1, curdate())")
        Dim f = ListaAperta(1)
        f.clienteattivo.Text = "90201"
        SuMessaggio(Sub() f.ImportDaStoricoScaricoClienteToolStripMenuItem.PerformClick())
        Assert.Equal(Format(10D, SFormato), f.Totaleeuro.Text)
        f.clienteattivo.Text = ""
        f.Close()
        Assert.Equal(2D, CDec(PrimoCampoPrimoRecord("select `quantità` from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=1 and codice='VENDTEST1'")))
    End Sub

    <Fact>
    Public Sub RichiamaListaDaAltroTerminale()
        ' The row sits on the next till (4 × 5 = 20). The recall window selects the row whose
        ' first cell holds that till number.
        RigaVendita(Cassan + 1, 1, 4, 5)
        Dim f = ListaAperta(1)
        SuModale(Of frmarticolorichiamalista)(Sub() f.RichiamaListaArticoliDaAltroTerminaleToolStripMenuItem.PerformClick(),
            Sub(r)
                r.griglia.CurrentCell = r.griglia.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(0).Value) = Cassan + 1).Cells(0)
                Clic(r.btn_ok)
            End Sub)
        Assert.Equal(1, f.griglia.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        Assert.Equal(Format(20D, SFormato), f.Totaleeuro.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub TotaliConScontoPercentualeEResto()
        RigaVendita(Cassan, 1, 2, 10, 10)
        Dim f = ListaAperta(1)
        ' 2 x 10 scontato del 10% = 18; sconto in fondo del 10% = 1,80
        f.sconto.Text = "10%"
        ' Cash of 20 minus the total of 16.20 leaves change of 3.80.
        f.Contanti.Text = "20"
        Assert.Equal(Format(1.8D, SFormato), f.ScontoL.Text)
        Assert.Equal(Format(16.2D, SFormato), f.Totaleeuro.Text)
        Assert.Equal(Format(3.8D, SFormato), f.Resto.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub PrezzoSottoCostoFermaLaVendita()
        ' costo 3, guadagno minimo 0: a 2 la riga è sotto il minimo, a 5 no
        RigaVendita(Cassan, 1, 1, 2)
        Dim f = ListaAperta(1)
        ParametriObj.TrattamentoIvaADebito = True
        ' Both settings go into the shared ParametriObj after the list has opened, so
        ' ControlloMinimoPrezzo reads them at call time.
        ParametriObj.GuadagnoMinimo = 0
        Dim sotto As Boolean
        SuMessaggio(Sub() sotto = f.ControlloMinimoPrezzo())
        Conn.Execute("update vendite set prezzo_unitario=5 where cassan=" & Cassan)
        Assert.True(sotto)
        ' This call runs outside SuMessaggio, so it relies on no message box appearing at price 5.
        ' A box would wait with nothing to close it.
        Assert.False(f.ControlloMinimoPrezzo())
        f.Close()
    End Sub

    <Fact>
    Public Sub CausaleInesistenteNonScaricaNulla()
        RigaVendita(Cassan, 1, 1, 5)
        Dim f = ListaAperta(1)
        SuModale(Of FrmArticoloScaricoUscita)(Sub() Clic(f.btn_scarico),
            Sub(u)
                ' 99999 is not in causalimovimenti. Stock, storico and the list row must all stay
                ' as they were.
                u.codmovimento.Text = "99999"
                SuMessaggio(Sub() Clic(u.btn_scarico))
            End Sub)
        f.Close()
        Assert.Equal(10D, CDec(PrimoCampoPrimoRecord("select esistenza1 from magazz where codice='VENDTEST1'")))
        Assert.Equal(0, CInt(PrimoCampoPrimoRecord("select count(*) from storico where codice='VENDTEST1'")))
        Assert.Equal(1, CInt(PrimoCampoPrimoRecord("select count(*) from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=1")))
    End Sub

    <Fact>
    Public Sub SchedaDaRigaConCodiceGiaEsistenteNonScriveNulla()
        RigaVendita(Cassan, 1, 1, 9)
        Dim f = ListaAperta(1)
        f.griglia.CurrentCell = f.griglia.Rows(0).Cells("codice")
        ' Messaggi is shared across tests and never emptied by SuMessaggio, so it is cleared here
        ' to hold only this test's messages.
        Messaggi.Clear()
        SuMessaggio(Sub() f.ToolStripMenuItem40.PerformClick())
        f.Close()
        Assert.Contains("Codice articolo già esistente", Messaggi)
        ' The existing article must stay single, and its prezzo1 must keep 5 instead of taking the
        ' row's 9.
        Assert.Equal(1, CInt(PrimoCampoPrimoRecord("select count(*) from magazz where codice='VENDTEST1'")))
        Assert.Equal(5D, CDec(PrimoCampoPrimoRecord("select prezzo1 from magazz where codice='VENDTEST1'")))
    End Sub

    ' A document reopened for editing (Modifica dettaglio): a scan with multiplier 3 unloads 3.
    <Fact>
    Public Sub ScansioneConMoltiplicatoreInModificaDocumentoScaricaLaQuantita()
        Dim idfattura = DocumentoDaModificare()
        Dim f = ListaAperta(1)
        ' These two fields tie the list to the document being edited. The scan with multiplier 3
        ' is expected to unload at once: 10 - 3 = 7, with storico rows carrying the document's id.
        f.FlagDaModificaArticoliDocumento = True
        f.iddocumentofatturedati = idfattura
        f.ScaricoFlash.Checked = True
        f.Moltiplicatore.Text = "3"
        f.Trovato(New Welvovik0.DBWelvovik().Magazzs.First(Function(x) x.Codice = "VENDTEST1"), True, False, "", 0)
        f.Close()
        Assert.Equal(7D, CDec(PrimoCampoPrimoRecord("select esistenza1 from magazz where codice='VENDTEST1'")))
        Assert.Equal(3D, CDec(PrimoCampoPrimoRecord("select sum(quantita) from storico where codice='VENDTEST1' and idnumberfattura=" & idfattura)))
    End Sub

    ' A description with a comma, edited on a line of a document reopened for editing, keeps
    ' its comma on the document line.
    <Fact>
    Public Sub DescrizioneConVirgolaInModificaDocumentoRestaComeScritta()
        Dim idriga As Long
        Dim f = ListaSullaRigaDelDocumento(idriga)
        With f.griglia
            .CurrentCell = .Rows(0).Cells("descrizione")
            .BeginEdit(True)
            ' The text goes through the grid's editing control and EndEdit commits it as a typed
            ' edit would, so it reaches the list's own edit handling.
            .EditingControl.Text = "OLIO, ACETO"
            .EndEdit()
        End With
        f.Close()
        Assert.Equal("OLIO, ACETO", PrimoCampoPrimoRecord("select descrizione from fatturearticoli where idpos=" & idriga).ToString)
    End Sub

    ' The line total, which neither the list nor the document line stores, edited on a line of a
    ' document reopened for editing: the edit ends, the line shows its total again and the
    ' document line is left as it was.
    <Fact>
    Public Sub TotaleInModificaDocumentoNonAggiornaLaRigaDelDocumento()
        Dim idriga As Long
        Dim f = ListaSullaRigaDelDocumento(idriga)
        ' The edit runs inside ConMessaggi so any message box it shows gets closed.
        ConMessaggi(Sub()
                        With f.griglia
                            .CurrentCell = .Rows(0).Cells("prezzototale")
                            .BeginEdit(True)
                            .EditingControl.Text = "20"
                            .EndEdit()
                        End With
                    End Sub)
        ' The total is read before Close. It must be back to 1 × 5 = 5, not the 20 typed.
        Dim totale = CDec(f.griglia.Rows(0).Cells("prezzototale").Value)
        f.Close()
        Assert.Equal(5D, totale)
        Assert.Equal("ARTICOLO VENDITA", PrimoCampoPrimoRecord("select descrizione from fatturearticoli where idpos=" & idriga).ToString)
    End Sub

    ' The list open on a line (1 x 5,00) of a document reopened for editing, linked to the
    ' document line idriga.
    Private Shared Function ListaSullaRigaDelDocumento(ByRef idriga As Long) As frmArticoloscarico
        Dim idfattura = DocumentoDaModificare()
        ' The document line is inserted with only code, description and unit, and its idpos is
        ' read back through numrecdati.
        Conn.Execute("insert into fatturearticoli (numrecdati, codice, descrizione, um) values (" & idfattura & ",'VENDTEST1','ARTICOLO VENDITA','PZ')")
        idriga = CLng(PrimoCampoPrimoRecord("select idpos from fatturearticoli where numrecdati=" & idfattura))
        RigaVendita(Cassan, 1, 1, 5)
        ' iddocumentofatturearticoli links the list row to the document line whose description the
        ' tests check.
        Conn.Execute("update vendite set iddocumentofatturearticoli=" & idriga & " where cassan=" & Cassan & " and codice='VENDTEST1'")
        Dim f = ListaAperta(1)
        f.FlagDaModificaArticoliDocumento = True
        f.iddocumentofatturedati = idfattura
        Return f
    End Function

    Private Shared Function DocumentoDaModificare() As Long
        ' Lines are deleted before the header because the subquery finds them through the header
        ' that the next delete removes.
        Conn.Execute("delete from fatturearticoli where numrecdati in (select idnumber from fatturedati where numdoc='VENDTEST9')")
        Conn.Execute("delete from fatturedati where numdoc='VENDTEST9'")
        Conn.Execute("insert into fatturedati (numdoc, nfattura_completo, datadoc, codcliente, tipodocumento, dizione, tipomovimento) values ('VENDTEST9', 'VENDTEST9', curdate(), 0, 'DDT', 'DDT', 0)")
        Return CLng(PrimoCampoPrimoRecord("select idnumber from fatturedati where numdoc='VENDTEST9'"))
    End Function

    ' Etichetta a prezzo (codice a barre di tipo 2) letta in scarico flash: 12,50 su un articolo a
    ' 5,00 fa 2,5 a 5,00, cioè 12,50 in tutto.
    <Fact>
    Public Sub EtichettaAPrezzoInScaricoFlashTieneIlPrezzoDellArticolo()
        ' The article is sold by weight (KG), and its barcode is of type 2.
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, costo, codicebarre, tipocodicebarre) values ('VENDTEST2', 'ARTICOLO A PESO', 'KG', 10, 5, 3, '2123456000000', 2)")
        Dim f = ListaAperta(1)
        f.ScaricoFlash.Checked = True
        f.Chiave.Text = "2123456012506"
        Clic(f.ricerca)
        f.Close()
        Assert.Equal(5D, CDec(PrimoCampoPrimoRecord("select prezzo_unitario from vendite where codice='VENDTEST2'")))
        Assert.Equal(2.5D, CDec(PrimoCampoPrimoRecord("select `quantità` from vendite where codice='VENDTEST2'")))
    End Sub

    ' La fattura immediata dalla lista senza cliente non si salva.
    <Fact>
    Public Sub FatturaSenzaClienteNonSiSalva()
        Sottocassan = 1
        TipoOperazioneV_A = 1
        ' FAT32 and this till's rows are cleared here because the constructor does not remove
        ' them.
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=1")
        Conn.Execute("delete from magazz where codice='FAT32'")
        Conn.Execute("insert into magazz (codice,descrizione,um1,esistenza1,prezzo1) values ('FAT32','CARTA A4','PZ',10,4)")
        ' The count taken before is compared at the end: no fatturedati row may be added.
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
                        ' The customer field is emptied before saving without printing, and the
                        ' test expects the message "Cliente mancante".
                        f.idcliente.Text = ""
                        Clic(f.btn_salvanonstampa)
                    End Sub)
            End Sub))
        menu.Dispose()
        Assert.Contains("Cliente mancante", messaggi)
        Assert.Equal(prima, CLng(Valore("select count(*) from fatturedati")))
    End Sub

    ' Il carico con numero documento lo scrive sull'articolo (magazz.numdocac).
    <Fact>
    Public Sub CaricoScriveIlNumeroDocumentoSullArticolo()
        Conn.Execute("delete from magazz where codice='GUA8'")
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, costo) values ('GUA8','ARTICOLO CARICO','PZ',0,5,3)")
        Conn.Execute("delete from causalimovimenti where id=90802")
        Conn.Execute("insert into causalimovimenti (id, descrizione, tipomovimento, magazzino1, segno1) values (90802,'ACQUISTO','C',1,1)")
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        ' The load row sits on SottocassaCn, the sub-till the load list reads. Stock goes from 0
        ' to 0 + 5 = 5.
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, costo, taglia) values (2," & Cassan & "," & SottocassaCn & "," & CInt(Valore("select id from magazz where codice='GUA8'")) & ",'GUA8','ARTICOLO CARICO','PZ',5,4,3,'')")
        Dim menu As New frmmenu
        ConMaschera(Of frmArticoloscarico)(Sub() menu.CaricoToolStripMenuItem.PerformClick(),
            Sub(l) ConMaschera(Of FrmArticoloCaricoUscita)(Sub() Clic(l.btn_scarico),
                Sub(u)
                    u.codmovimento.Text = "90802"
                    u.chk_partita.Checked = False
                    u.datadoc.Text = "10/12/2026"
                    ' The document number F100 is expected to be stored on the article in
                    ' numdocac.
                    u.numerodoc.Text = "F100"
                    ConMessaggi(Sub() Clic(u.btn_scarico))
                End Sub))
        menu.Dispose()
        Assert.Equal(5D, CDec(Valore("select esistenza1 from magazz where codice='GUA8'")))
        Assert.Equal("F100", Valore("select numdocac from magazz where codice='GUA8'"))
    End Sub

    ' Il tipo documento FE scelto sulla fattura ne cambia la dicitura (dal TextChanged di
    ' tipodocumentofe), letta dai tipi documento forniti con il database.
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
                    ' Selecting a cell in the TD04 row is expected to change tipodocumentofe, and
                    ' with it dizione, giving "TD01 TD04 Nota di credito".
                    f.grigliatipodocumento.CurrentCell = f.grigliatipodocumento.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("codice").Value = "TD04").Cells(1)
                    dicitura &= " " & f.tipodocumentofe.Text & " " & f.dizione.Text
                End Sub))
        menu.Dispose()
        Assert.Equal("TD01 TD04 Nota di credito", dicitura)
    End Sub
End Class
