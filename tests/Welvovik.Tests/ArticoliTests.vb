Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Articoli, storico movimenti, etichette sul database di prova in modalità demo.
''' </summary>
Public Class ArticoliTests

    Public Sub New()
        ' The it-IT culture gives a decimal comma, which the tests rely on both when typing values
        ' such as "3,20" into the forms and when turning a Double into text, as in the expected
        ' "3,2".
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
    End Sub

    <Fact>
    Public Sub StoricoOkMostraIMovimentiFiltratiInElenco()
        ' Rows are removed by their description prefix so that reruns start clean. The two rows
        ' differ in tipomov (1 and 2), so the movement-code filter set below can be checked.
        Conn.Execute("delete from storico where descrizione like 'STORICOTEST%'")
        Conn.Execute("insert into storico (codice,descrizione,data,quantita,tipomov,segno,codclifor,tasto) values ('ST01','STORICOTEST UNO',curdate(),2,1,-1,0,'F9')")
        Conn.Execute("insert into storico (codice,descrizione,data,quantita,tipomov,segno,codclifor,tasto) values ('ST02','STORICOTEST DUE',curdate(),5,2,1,0,'')")
        Dim f As New Frmstorico
        f.Show()
        f.descrizioneiniziale.Text = "STORICOTEST"
        ' With movement code 1, only ST01 should reach the list. ST02 has the same description
        ' prefix but tipomov 2, so it must be filtered out.
        f.codmovimento.Text = "1"
        Dim codici As New List(Of String)
        Aiuti.ConMaschera(Of FrmElenco)(
            Sub() f.Button1.PerformClick(),
            Sub(el)
                Assert.Equal("storico", el.Flag)
                For Each s In el._entityStoricos
                    ' Each entry becomes "code|quantity" with no decimals, so ST01 with quantity 2
                    ' gives "ST01|2".
                    codici.Add(s.Codice & "|" & s.Quantità.Value.ToString("0"))
                Next
            End Sub)
        f.Close()
        f.Dispose()
        Assert.Equal({"ST01|2"}, codici.ToArray)
    End Sub

    <Fact>
    Public Sub SchedaArticoloMostraTaglieEArticoliCollegati()
        Conn.Execute("delete from magazz where codice in ('ART9A','ART9B')")
        Conn.Execute("insert into magazz (codice,descrizione) values ('ART9A','MAGLIA')")
        Conn.Execute("insert into magazz (codice,descrizione) values ('ART9B','CALZINI')")
        Dim rs As New ADODB.Recordset
        ' The id is assigned by the database on insert, so it is read back here to key the size
        ' and linked-article rows.
        rs.Open("select id from magazz where codice='ART9A'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim id As Integer = rs.Fields(0).Value
        rs.Close()
        Conn.Execute("delete from magazztaglie where idarticolo=" & id)
        Conn.Execute("delete from magazzarticolicollegati where idarticolo=" & id)
        ' XL is inserted first but with riga 2, and M with riga 1. The expected order M/BLU before
        ' XL/ROSSO therefore shows the grid following riga, not insertion order.
        Conn.Execute("insert into magazztaglie (idarticolo,taglia,colore,quantita,riga) values (" & id & ",'XL','ROSSO',3,2),(" & id & ",'M','BLU',4,1)")
        Conn.Execute("insert into magazzarticolicollegati (idarticolo,codice) values (" & id & ",'ART9B')")
        Dim f As New FrmArticolo
        ' The id is set before Show, so the form loads the existing record during its load rather
        ' than opening an empty card.
        f.id.Text = id
        f.Show()
        Dim taglie = f.grigliataglie.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("taglia").Value & "/" & r.Cells("colore").Value).ToArray
        ' The linked row stores only the code ART9B. The expected "ART9B CALZINI" shows the
        ' description is looked up from magazz.
        Dim collegati = f.grigliaarticolicollegati.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("codice").Value & " " & r.Cells("descrizione").Value).ToArray
        f.Close()
        f.Dispose()
        Assert.Equal({"M/BLU", "XL/ROSSO"}, taglie)
        Assert.Equal({"ART9B CALZINI"}, collegati)
    End Sub

    <Fact>
    Public Sub EtichettaCode128SiRileggeEIlCodiceCDispariNonSiDisegna()
        Dim bc As New Barcodes.Barcode128(Barcodes.Barcode128.BCEncoding.Code128C, False)
        bc.BarWidth = 2
        bc.ShowString = False
        ' The encoder runs in Code128C mode, and the input has 14 digits, an even count. Decoding
        ' it with ZXing proves the bars form a readable CODE_128 symbol carrying the same text.
        Dim bmp As Bitmap = bc.DrawBarCode("80012345678901")
        Dim letto = New ZXing.BarcodeReader().Decode(bmp)
        Assert.Equal("80012345678901", letto.Text)
        Assert.Equal(ZXing.BarcodeFormat.CODE_128, letto.BarcodeFormat)
        ' "123" has an odd number of digits, and for it the Code128C encoder returns Nothing
        ' instead of an image.
        Assert.Null(bc.DrawBarCode("123"))
    End Sub
    <Fact>
    Public Sub NuovaSchedaArticoloSiSalvaConF9ESiRiapreDallId()
        Conn.Execute("delete from magazz where codice='ART12'")
        Dim f As New FrmArticolo
        f.Show()
        f.Codice.Text = "ART12"
        f.Descrizione.Text = "CAFFE MOKA"
        f.Prezzo1.Text = "3,20"
        ' This button saves the new card. After the save, the id box holds the database id, which
        ' is read through CdblX because the box holds text.
        f.ToolStripButton6.PerformClick()
        Dim nuovo As Integer = CInt(CdblX(f.id.Text))
        f.Close()
        f.Dispose()
        Assert.True(nuovo > 0)
        Dim g As New FrmArticolo
        g.id.Text = nuovo
        g.Show()
        ' Prezzo1 goes through CdblX and back into a string under it-IT, so the saved 3,20 is
        ' expected as "3,2".
        Dim letto = g.Codice.Text & "|" & g.Descrizione.Text & "|" & CdblX(g.Prezzo1.Text)
        g.Close()
        g.Dispose()
        Assert.Equal("ART12|CAFFE MOKA|3,2", letto)
    End Sub

    ' Esegue l'azione rispondendo ai messaggi (MsgBox) con risposta; passa a leggi la prima maschera
    ' T che si apre (modale), poi la chiude. I messaggi hanno un timer loro: Mono non richiama un
    ' timer mentre il suo Tick è in corso.
    Private Shared Sub Modale(Of T As Form)(azione As Action, leggi As Action(Of T), Optional risposta As DialogResult = DialogResult.Yes, Optional testi As List(Of String) = Nothing)
        ' State shared by both Tick handlers and the caller. fatto makes sure leggi runs at most
        ' once, quiete counts consecutive quiet ticks, and errore carries an exception out of the
        ' Tick back to this thread.
        Dim fatto As Boolean = False
        Dim quiete As Integer = 0
        Dim errore As Exception = Nothing
        ' This timer answers any modal message box still waiting for a result by setting its
        ' DialogResult, which closes it. If testi is given, the box text is collected first.
        Dim messaggi As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler messaggi.Tick, Sub()
                                      For Each m In Application.OpenForms.Cast(Of Form).ToList
                                          ' The DialogResult = None check skips a box that has
                                          ' already been answered but not yet closed, so its text
                                          ' is not added twice.
                                          If m.Modal AndAlso m.GetType.Name.Contains("MessageBox") AndAlso m.DialogResult = DialogResult.None Then
                                              ' MessageBoxForm di Mono tiene il testo in un campo privato
                                              testi?.Add(Convert.ToString(m.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(m)))
                                              m.DialogResult = risposta
                                          End If
                                      Next
                                  End Sub
        ' azione normally blocks inside a modal ShowDialog. These timers keep ticking inside that
        ' modal message loop, and that is how leggi gets to run while azione has not returned.
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 150}
        AddHandler timer.Tick, Sub()
                                   If fatto Then Exit Sub
                                   ' Only a visible form of type T counts. A closed or
                                   ' still-hidden instance is ignored, and the first match is
                                   ' used.
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                   ' la maschera si legge dopo due Tick di fila senza messaggi aperti (il Load è finito)
                                   If f Is Nothing OrElse Application.OpenForms.Cast(Of Form).Any(Function(m) m.GetType.Name.Contains("MessageBox")) Then
                                       quiete = 0
                                       Exit Sub
                                   End If
                                   quiete += 1
                                   ' At 150 ms per tick, reading starts no sooner than about 300
                                   ' ms after the form and any message boxes have settled.
                                   If quiete < 2 Then Exit Sub
                                   ' Setting fatto before calling leggi matters. A nested Modale
                                   ' started inside leggi keeps this timer's later ticks from
                                   ' reopening or re-reading the outer form.
                                   fatto = True
                                   Try
                                       leggi(f)
                                   Catch ex As Exception
                                       ' The exception is kept rather than rethrown inside the
                                       ' Tick, so it reaches the caller's own call stack after
                                       ' azione returns.
                                       errore = ex
                                   Finally
                                       ' Closing the form in Finally ends its modal loop even when
                                       ' leggi fails, so azione can return and the test does not
                                       ' hang.
                                       f.Close()
                                   End Try
                               End Sub
        messaggi.Start()
        timer.Start()
        Try
            azione()
        Finally
            ' Both timers are disposed whatever azione does, so no tick from this call fires into
            ' a later test.
            timer.Dispose()
            messaggi.Dispose()
        End Try
        ' The saved exception is wrapped with its message and kept as the inner exception. If the
        ' form never appeared, the assertion below fails instead.
        If errore IsNot Nothing Then Throw New Exception(errore.Message, errore)
        Assert.True(fatto, GetType(T).Name & " non si è aperta")
    End Sub

    <Fact>
    Public Sub VariazionePrezziInListaScriveIlPrezzoInMagazz()
        Conn.Execute("delete from magazz where codice='PRZ25'")
        Conn.Execute("insert into magazz (codice,descrizione,esistenza1,prezzo1) values ('PRZ25','PREZZO IN LISTA',3,2)")
        Dim menu As New frmmenu
        Modale(Of frmprezzimodifica)(Sub() menu.ToolStripMenuItem36.PerformClick(),
            Sub(f)
                ' The row is found by code rather than by position, because the list holds every
                ' article in magazz.
                Dim riga = f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) Convert.ToString(r.Cells("codice").Value) = "PRZ25")
                f.griglia.CurrentCell = riga.Cells("prezzo1")
                f.griglia.BeginEdit(True)
                ' The new value is typed into the grid's editing control, and EndEdit commits it.
                ' The test then reads magazz directly, with no separate save step, expecting 4.50.
                f.griglia.EditingControl.Text = "4,50"
                f.griglia.EndEdit()
            End Sub)
        menu.Dispose()
        Assert.Equal(4.5D, CDec(Valore("select prezzo1 from magazz where codice='PRZ25'")))
    End Sub

    <Fact>
    Public Sub NuovaSchedaRiparazioneSiSalvaEAppareInLista()
        Conn.Execute("delete from riparazioni where riferimento='RIP28'")
        Dim menu As New frmmenu
        Dim inLista As Boolean
        Modale(Of Frmriparazionelista)(Sub() menu.SchedaRiparazioneToolStripMenuItem.PerformClick(),
            Sub(l)
                ' A nested Modale opens the repair card from the list form while the list is still
                ' shown modally.
                Modale(Of Frmriparazione)(Sub() l.Button3.PerformClick(),
                    Sub(r)
                        r.riferimento.Text = "RIP28"
                        r.descrizione.Text = "STAMPANTE NON STAMPA"
                        r.btn_salva.PerformClick()
                    End Sub)
                ' This runs after the inner card has closed. It checks that the list already shows
                ' the saved reference without being reopened.
                inLista = l.griglia.Rows.Cast(Of DataGridViewRow).Any(Function(x) Convert.ToString(x.Cells("Riferimento").Value) = "RIP28")
            End Sub)
        menu.Dispose()
        Assert.True(inLista)
        Assert.Equal("STAMPANTE NON STAMPA", Valore("select descrizione from riparazioni where riferimento='RIP28'"))
    End Sub

    <Fact>
    Public Sub AttivaPromozioneCraiPortaIlPrezzoPromozionale()
        ' Promotion dates are cleared on every article, so the only active period left is
        ' CRAI29's. The expected grid count of 1 depends on this.
        Conn.Execute("update magazz set datainiziopromozione=null,datafinepromozione=null")
        Conn.Execute("delete from magazz where codice='CRAI29'")
        Conn.Execute("insert into magazz (codice,descrizione,prezzo1,prezzopromozione,prezzofinepromozione,datainiziopromozione,datafinepromozione) values ('CRAI29','BISCOTTI',2.5,1.99,2.6,curdate(),curdate()+interval 7 day)")
        Dim menu As New frmmenu
        Dim articoli As Integer
        Modale(Of frmcraiattivaofferte)(Sub() menu.UtilityCRAIToolStripMenuItem.PerformClick(),
            Sub(f)
                articoli = f.grigliaarticoli.RowCount
                ' Activating the offer is expected to copy the promotion price 1.99 into prezzo1.
                f.btn_stampa.PerformClick()
            End Sub)
        menu.Dispose()
        Assert.Equal(1, articoli)
        Assert.Equal(1.99D, CDec(Valore("select prezzo1 from magazz where codice='CRAI29'")))
    End Sub

    ' Passati con le frecce a un altro periodo, si attivano i prezzi dei suoi articoli.
    <Fact>
    Public Sub AttivaPromozioneCraiDelPeriodoScelto()
        Conn.Execute("update magazz set datainiziopromozione=null,datafinepromozione=null")
        Conn.Execute("delete from magazz where codice in ('CRAI50A','CRAI50B')")
        ' CRAI50A's period starts today and CRAI50B's starts tomorrow, giving the form two periods
        ' to choose from.
        Conn.Execute("insert into magazz (codice,descrizione,prezzo1,prezzopromozione,prezzofinepromozione,datainiziopromozione,datafinepromozione) values ('CRAI50A','BISCOTTI',2.5,1.99,2.6,curdate(),curdate()+interval 7 day),('CRAI50B','CRACKERS',3,2.2,3.1,curdate()+interval 1 day,curdate()+interval 8 day)")
        Dim menu As New frmmenu
        Modale(Of frmcraiattivaofferte)(Sub() menu.UtilityCRAIToolStripMenuItem.PerformClick(),
            Sub(f)
                ' Moving to the second row selects the period starting tomorrow. Only CRAI50B then
                ' takes its promotion price of 2.2, while CRAI50A keeps 2.5.
                f.griglia.CurrentCell = f.griglia.Rows(1).Cells("dal")
                f.btn_stampa.PerformClick()
            End Sub)
        menu.Dispose()
        Assert.Equal(2.5D, CDec(Valore("select prezzo1 from magazz where codice='CRAI50A'")))
        Assert.Equal(2.2D, CDec(Valore("select prezzo1 from magazz where codice='CRAI50B'")))
    End Sub

    <Fact>
    Public Sub GestioneRecordMostraEdEliminaGliArticoliFiltrati()
        Conn.Execute("delete from magazz where descrizione like 'GESTTEST%'")
        Conn.Execute("insert into magazz (codice,descrizione,esistenza1,scortaminima,costo,prezzo1) values ('GEST31A','GESTTEST UNO',2,5,1.5,3),('GEST31B','GESTTEST DUE',0,0,1,2)")
        Dim menu As New frmmenu
        Dim codici As New List(Of String)
        Modale(Of FrmGestioneArchivi)(Sub() menu.ToolStripMenuItem51.PerformClick(),
            Sub(g)
                g.Articolo.Text = "GESTTEST"
                Modale(Of FrmElenco)(Sub() g.Button1.PerformClick(),
                    Sub(el) codici.AddRange(el.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells("codice").Value)).Where(Function(c) c <> "")))
                ' Button2 acts on the same description filter, and the final count of 0 shows that
                ' both filtered articles were removed.
                g.Button2.PerformClick()
            End Sub)
        menu.Dispose()
        ' The list is sorted because the order shown by FrmElenco is not part of what is being
        ' checked.
        codici.Sort()
        Assert.Equal({"GEST31A", "GEST31B"}, codici.ToArray)
        Assert.Equal(0L, CLng(Valore("select count(*) from magazz where descrizione like 'GESTTEST%'")))
    End Sub

    <Fact>
    Public Sub ModificaSchedaDallaRicercaSalvaIlNuovoPrezzo()
        Conn.Execute("delete from magazz where codice='ART13'")
        Conn.Execute("insert into magazz (codice,descrizione,prezzo1) values ('ART13','ZUCCHERO SEMOLATO',1)")
        ' TipoUtente is shared state that stays set for later code in the same process. It is set
        ' before the menu is opened.
        TipoUtente = 1
        Dim menu As New frmmenu
        Dim letta As String = ""
        Modale(Of frmarticoloricerca)(Sub() menu.ModificaSchedaArticoloToolStripMenuItem.PerformClick(),
            Sub(r)
                ' A partial description is enough for the search. The card opened from the result
                ' must still be ART13.
                r.ricerca.Text = "ZUCCHERO SEMO"
                r.btn_cerca.PerformClick()
                Modale(Of FrmArticolo)(Sub() r.btn_scheda.PerformClick(),
                    Sub(a)
                        letta = a.Codice.Text
                        a.Prezzo1.Text = "1,15"
                        a.btn_salva.PerformClick()
                    End Sub)
            End Sub)
        menu.Dispose()
        Assert.Equal("ART13", letta)
        Assert.Equal(1.15D, CDec(Valore("select prezzo1 from magazz where codice='ART13'")))
    End Sub

    <Fact>
    Public Sub ControlloPrezziModificatiDalloStoricoElencaPrimaEDopo()
        ' Every row is removed from magazzprezzimodificati, so the list should contain only the
        ' PRZ24 change inserted below.
        Conn.Execute("delete from magazzprezzimodificati")
        Conn.Execute("delete from magazz where codice='PRZ24'")
        Conn.Execute("insert into magazz (codice,descrizione) values ('PRZ24','LATTE INTERO')")
        Conn.Execute("insert into magazzprezzimodificati (idarticolo,data,prezzoprima,prezzodopo) select id,curdate(),1.2,1.35 from magazz where codice='PRZ24'")
        TipoUtente = 1
        Dim menu As New frmmenu
        Dim righe As New List(Of String)
        Modale(Of Frmstorico)(Sub() menu.ToolStripButton6.PerformClick(),
            Sub(st)
                Modale(Of FrmElenco)(Sub() st.ControlloPrezziModificatiToolStripMenuItem.PerformClick(),
                    Sub(el) righe.AddRange(el.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("codice").Value & " " & r.Cells("prezzo prima").Value & " " & r.Cells("prezzo dopo").Value))))
            End Sub)
        menu.Dispose()
        ' The price before is formatted with SFormato and the price after with SFormatop. The
        ' expected text is built with the same formats, so it does not depend on how many decimals
        ' each shows.
        Assert.Equal({"PRZ24 " & Format(1.2D, SFormato) & " " & Format(1.35D, SFormatop)}, righe.ToArray)
    End Sub

    <Fact>
    Public Sub RegistroHaccpScriveIlPdfDalModello()
        Dim testi As New List(Of String)
        Dim pdf = Path.Combine(My.Application.Info.DirectoryPath, "assets", "haccpallegato1b.pdf")
        ' The PDF is deleted first, so the %PDF check below proves that this run wrote a new file.
        File.Delete(pdf)
        ' The storico form is opened here with ShowDialog, so Modale can find it as the modal T.
        ' Its message-box answers are gathered in testi.
        Modale(Of Frmstorico)(Sub()
                                  Dim st As New Frmstorico
                                  st.ShowDialog()
                                  st.Dispose()
                              End Sub,
            Sub(st)
                Try
                    ' Win32Exception is ignored because the PDF is written before any program is
                    ' started to open it.
                    st.RegistroHACCPToolStripMenuItem.PerformClick()
                Catch ex As System.ComponentModel.Win32Exception ' nessun programma per aprire il PDF
                End Try
            End Sub, testi:=testi)
        ' No message shown during the run may contain "non trovato".
        Assert.DoesNotContain(testi, Function(t) t.Contains("non trovato"))
        Assert.StartsWith("%PDF", File.ReadAllText(pdf).Substring(0, 4))
    End Sub

    <Fact>
    Public Sub VolantinoCreaIlPdfDegliArticoliCercati()
        Conn.Execute("delete from magazz where codice='VOL26'")
        Conn.Execute("insert into magazz (codice,descrizione,prezzo1) values ('VOL26','PASTA DI SEMOLA',0.89)")
        Dim pdf = Path.Combine(Path.GetTempPath, "volantino-prova.pdf")
        ' A leftover file from an earlier run is removed, so only a new PDF can pass the final
        ' check.
        File.Delete(pdf)
        Dim menu As New frmmenu
        Dim righe As Integer
        Modale(Of FrmVolantino)(Sub() menu.VolantinoToolStripMenuItem.PerformClick(),
            Sub(v)
                v.ricerca.Text = "VOL26"
                v.btn_cerca.PerformClick()
                righe = v.griglia.RowCount
                v.titolo.Text = "OFFERTE DELLA SETTIMANA"
                v.nomefile.Text = pdf
                v.btn_stampa.PerformClick()
            End Sub)
        menu.Dispose()
        Assert.Equal(1, righe)
        Assert.Equal("%PDF", File.ReadAllText(pdf).Substring(0, 4))
    End Sub

    <Fact>
    Public Sub RegistroFitofarmaciDalMenuMostraIMovimentiDellAnno()
        Conn.Execute("delete from magazz where codice='FITO27'")
        Conn.Execute("insert into magazz (codice,descrizione,numeroregistrazione) values ('FITO27','POLTIGLIA BORDOLESE','12345')")
        Conn.Execute("delete from registrocaricoscaricofitofarmaci where numerodocumento in ('FT27','FT26')")
        Conn.Execute("insert into registrocaricoscaricofitofarmaci (idarticolo,datacaricoscarico,tipomov,numerodocumento,quantitacarico) select id,curdate(),'C','FT27',5 from magazz where codice='FITO27'")
        ' FT26 is dated one year ago. The expected single row, FT27, shows that the register lists
        ' only movements of the current year.
        Conn.Execute("insert into registrocaricoscaricofitofarmaci (idarticolo,datacaricoscarico,tipomov,numerodocumento,quantitacarico) select id,curdate()-interval 1 year,'C','FT26',5 from magazz where codice='FITO27'")
        Dim menu As New frmmenu
        Dim righe As New List(Of String)
        Modale(Of frmFitosanitariregistro)(Sub() menu.ToolStripMenuItem69.PerformClick(),
            Sub(r) righe.AddRange(r.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells("numerodocumento").Value & " " & x.Cells("codice").Value & " " & x.Cells("numeroregistrazione").Value))))
        menu.Dispose()
        Assert.Equal({"FT27 FITO27 12345"}, righe.ToArray)
    End Sub

    <Fact>
    Public Sub EtichetteConBarcodeDellaListaUnaPerPezzoSuFogliDa24()
        TipoOperazioneV_A = 1
        Sottocassan = 7
        ' Sales rows are scoped to this cash desk and sub-desk 7. They are cleared before and
        ' after the test, so other tests' rows cannot change the label list.
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=7")
        Conn.Execute("delete from magazz where codice='ETI32'")
        Conn.Execute("insert into magazz (codice,descrizione,codicebarre) values ('ETI32','OLIO EXTRAVERGINE','8001234567897')")
        Conn.Execute("insert into vendite (cassan,sottocassan,tipooperazione,codice,idarticolo,descrizione,quantità,prezzo_unitario) select " & Cassan & ",7,1,codice,id,descrizione,30,6.5 from magazz where codice='ETI32'")
        ' margini 5/5, 3 colonne per 8 righe, passo 70x37, barcode largo 100, dieci corpi di riga, prezzo
        Dim parametri = Path.Combine(Path.GetTempPath, "etichette-prova.txt")
        ' There are 22 values. With 3 columns by 8 rows, one sheet holds 24 labels, so the 30
        ' copies below need 2 sheets: 24 on the first and 6 on the second.
        File.WriteAllLines(parametri, {"5", "5", "3", "8", "70", "37", "100", "1", "10", "0", "0", "0", "0", "0", "0", "0", "0", "0", "60", "25", "12", "2"})
        Dim v As New frmArticoloscarico
        Dim riga As String = ""
        Dim pagine As Integer
        Modale(Of frmarticoloscaricoetichette)(Sub() v.ListaEtichetteToolStripMenuItem.PerformClick(),
            Sub(f)
                ' The copies column is expected to equal the sales quantity, 30, which gives one
                ' label per piece.
                riga = CStr(f.griglia.Rows(0).Cells("codicebarre").Value & " " & f.griglia.Rows(0).Cells("copie").Value)
                f.nomefile.Text = parametri
                Try
                    f.btn_stampa.PerformClick()
                Catch ex As System.Drawing.Printing.InvalidPrinterException
                    ' qui nessuna stampante: i fogli si disegnano su una bitmap col gestore PrintPage della maschera
                End Try
                ' OnPrintPage is protected, so reflection is used to raise the form's PrintPage
                ' handler directly, drawing onto a bitmap instead of a printer.
                Dim foglio = GetType(System.Drawing.Printing.PrintDocument).GetMethod("OnPrintPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Using bmp As New Bitmap(600, 850), g = Graphics.FromImage(bmp)
                    Dim pe As System.Drawing.Printing.PrintPageEventArgs
                    Do
                        ' New arguments are made for each page, because HasMorePages is set by the
                        ' handler for the page just drawn. The cap of 10 stops the loop if it
                        ' never turns false.
                        pe = New System.Drawing.Printing.PrintPageEventArgs(g, New Rectangle(0, 0, 600, 850), New Rectangle(0, 0, 600, 850), Nothing)
                        foglio.Invoke(f.PrintDocument1, {pe})
                        pagine += 1
                    Loop While pe.HasMorePages AndAlso pagine < 10
                End Using
            End Sub)
        v.Dispose()
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=7")
        Assert.Equal("8001234567897 30", riga)
        Assert.Equal(2, pagine)
    End Sub

    ' Senza file dei parametri la stampa avvisa; un file con i soli primi sei valori non dà corpi di
    ' riga, e la descrizione non si stampa.
    <Fact>
    Public Sub EtichetteSenzaFileOSenzaCorpiDiRiga()
        Dim parametri = Path.Combine(Path.GetTempPath, "etichette-sei.txt")
        File.Delete(parametri)
        Dim lista As New List(Of EtichetteStampa.RigaEtichetta) From {New EtichetteStampa.RigaEtichetta With {.Codice = "8001234567897", .Rigas = New List(Of String) From {"OLIO"}, .Prezzo = "€ 6,50", .PrezzoBarrato = ""}}
        Using bmp As New Bitmap(600, 850), g = Graphics.FromImage(bmp)
            Dim pe As New System.Drawing.Printing.PrintPageEventArgs(g, New Rectangle(0, 0, 600, 850), New Rectangle(0, 0, 600, 850), Nothing)
            Dim senzaFile As New EtichetteStampa(parametri)
            ' Without the parameter file, the only message shown is the wrong-parameters warning.
            Assert.Equal({"Parametri etichetta errati"}, ConMessaggi(Sub() senzaFile.StampaEtichette(lista, pe, 1, 1)).ToArray)
            File.WriteAllLines(parametri, {"5", "5", "3", "8", "70", "37"})
            Dim seiValori As New EtichetteStampa(parametri)
            ' The file has just the first six values, so there are no body lines. One label fits
            ' on the first sheet, so no further page is asked for.
            seiValori.StampaEtichette(lista, pe, 1, 1)
            File.Delete(parametri)
            Assert.False(pe.HasMorePages)
        End Using
    End Sub

    <Fact>
    Public Sub EliminaSchedaArticoloConfermataTogliArticoloETaglie()
        Conn.Execute("delete from magazz where codice='ART12E'")
        Conn.Execute("insert into magazz (codice,descrizione) values ('ART12E','DA ELIMINARE')")
        Dim id = CInt(Valore("select id from magazz where codice='ART12E'"))
        Conn.Execute("insert into magazztaglie (idarticolo,taglia) values (" & id & ",'L')")
        TipoUtente = 1
        Dim f As New FrmArticolo
        f.id.Text = id
        ' The dialog is opened by azione, so Modale finds this same FrmArticolo. The confirmation
        ' box for the delete is answered Yes, the default answer.
        Modale(Of FrmArticolo)(Sub() f.ShowDialog(), Sub(a) a.btn_elimina.PerformClick())
        f.Dispose()
        Assert.Equal(0L, CLng(Valore("select count(*) from magazz where codice='ART12E'")))
        ' The size row added for this article must be removed together with the article itself.
        Assert.Equal(0L, CLng(Valore("select count(*) from magazztaglie where idarticolo=" & id)))
    End Sub

    <Fact>
    Public Sub EtichetteCraiRiempionoIlModelloPRTRPD41PerOgniRiga()
        FlagProvenienza = ""
        TipoOperazioneV_A = 1
        Sottocassan = 8
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=8")
        Conn.Execute("delete from magazz where codice='CRAI32'")
        Conn.Execute("insert into magazz (codice,descrizione,codicebarre,prezzolistino) values ('CRAI32','CAFFE MACINATO','8001234567897',12.5)")
        Conn.Execute("insert into vendite (cassan,sottocassan,tipooperazione,codice,idarticolo,descrizione,quantità,prezzo_unitario) select " & Cassan & ",8,1,codice,id,descrizione,2,12.5 from magazz where codice='CRAI32'")
        Dim assets = Path.Combine(My.Application.Info.DirectoryPath, "assets")
        Directory.CreateDirectory(assets)
        ' The template has a description line and a barcode|price line. The output file is
        ' deleted, so what is read afterwards comes from this run.
        File.WriteAllLines(Path.Combine(assets, "PRTRPD41.txt"), {"<<descrizione>>", "<<barcode>>|<<prezzo>>|"})
        File.Delete(Path.Combine(assets, "etic_PRTRPD41.txt"))
        Dim v As New frmArticoloscarico
        Modale(Of frmcraietichette)(Sub() v.StampaEtichetteToolStripMenuItem.PerformClick(),
            Sub(f)
                Try
                    f.btn_stampa.PerformClick()
                Catch ex As System.ComponentModel.Win32Exception
                    ' il comando etic_PRTRPD41.cmd che copia il file su lpt1 qui non si avvia
                End Try
            End Sub)
        v.Dispose()
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=8")
        ' The file is read before the cleanup loop deletes the template, the output and the
        ' command file.
        Dim scritto = File.ReadAllText(Path.Combine(assets, "etic_PRTRPD41.txt"))
        For Each nome In {"PRTRPD41.txt", "etic_PRTRPD41.txt", "etic_PRTRPD41.cmd"}
            File.Delete(Path.Combine(assets, nome))
        Next
        ' The expected line holds the first 12 digits of the stored barcode, and the price 12.5
        ' appears as "1250 " with a trailing space.
        Assert.Equal("CAFFE MACINATO" & vbCrLf & "800123456789|1250 |" & vbCrLf, scritto)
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
                ' The price is read after Ric1 loses focus. The expected 1,98 matches a cost of
                ' 1,20 raised 50% to 1,80, then raised by the 10% rate of VAT code 91 to 1,98.
                PerdeFuoco(a.Ric1)
                prezzo = a.Prezzo1.Text
            End Sub)
        menu.Dispose()
        Assert.Equal(1.98, CdblX(prezzo))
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
        ' Dots are replaced with commas, so the check does not depend on the decimal separator of
        ' the database's text. Both prices carry four decimals.
        Assert.Equal("1,0000|1,1500", CStr(Valore("select concat(prezzoprima,'|',prezzodopo) from magazzprezzimodificati where data=curdate() and idarticolo=" & id)).Replace(".", ","))
        ' The save must also set the article's price-change date to today.
        Assert.Equal(Today, CDate(Valore("select datamodificaprezzo from magazz where id=" & id)).Date)
    End Sub

    ' La scheda fitofarmaci riaperta dal registro si salva dopo aver scritto il tipo movimento.
    <Fact>
    Public Sub FitofarmaciSalvaLaSchedaRiaperta()
        Conn.Execute("delete from magazz where codice='GUA10'")
        Conn.Execute("insert into magazz (codice, descrizione) values ('GUA10','RAMEICO')")
        ' The register is emptied, so the later queries without a filter can only read the one row
        ' inserted here.
        Conn.Execute("delete from registrocaricoscaricofitofarmaci")
        Conn.Execute("insert into registrocaricoscaricofitofarmaci (idarticolo, datacaricoscarico, tipomov, quantitacarico) select id, curdate(), '2', 3 from magazz where codice='GUA10'")
        Dim menu As New frmmenu
        Dim messaggi As New List(Of String)
        ConMaschera(Of frmFitosanitariregistro)(Sub() menu.ToolStripMenuItem69.PerformClick(),
            Sub(r) ConMaschera(Of Frmfitofarmaci)(
                Sub() r.griglia.GetType().GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(r.griglia, {New DataGridViewCellEventArgs(1, 0)}),
                Sub(f)
                    ' Focus goes to tipomov before it is written and to the save button before the
                    ' click, so the field is left the way a user would leave it.
                    f.tipomov.Focus()
                    f.tipomov.Text = "1"
                    f.btn_salva.Focus()
                    ' The save must not show any message, and the row read back must carry tipomov
                    ' 1 and today's date.
                    messaggi = ConMessaggi(Sub() Clic(f.btn_salva))
                End Sub))
        menu.Dispose()
        Assert.Empty(messaggi)
        Assert.Equal("1", Valore("select tipomov from registrocaricoscaricofitofarmaci"))
        Assert.Equal(Today, CDate(Valore("select datacaricoscarico from registrocaricoscaricofitofarmaci")))
    End Sub
End Class
