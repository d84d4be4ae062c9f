Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Inventario e listini sul database di prova.
''' </summary>
Public Class InventarioTests

    ''' <summary>
    ''' Each test gets a fresh instance, so this setup runs every time with the Italian culture, the
    ''' test database and the parameters loaded.
    ''' </summary>
    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        MagazzinoMain = 1 ' come dopo il login
        ' INVTEST1 has 4 pieces at cost 2.5 and price 5; INVTEST2 has no stock, cost 1 and price
        ' 2. Most tests rely on these values.
        Conn.Execute("delete from magazz where codice like 'INVTEST%'")
        Conn.Execute("insert into magazz (codice,descrizione,um1,esistenza1,costo,prezzo1) values ('INVTEST1','INVTEST VITE',  'PZ',4,2.5,5)")
        Conn.Execute("insert into magazz (codice,descrizione,um1,esistenza1,costo,prezzo1) values ('INVTEST2','INVTEST DADO','PZ',0,1,2)")
    End Sub

    ' Ok mostra in FrmElenco gli articoli filtrati, con quantità e giacenza.
    <Fact>
    Public Sub OkMostraLInventarioInElenco()
        Dim f As New FrmInventario
        f.Show()
        ' Quick fill is off, so the list is built the ordinary way.
        f.RiempimentoRapido.Checked = False
        f.Articolo.Text = "INVTEST"
        ' With the zero-stock option off, INVTEST DADO (stock 0) must not appear.
        f.chk_uguale0.Checked = False
        Dim righe As New List(Of String)
        Aiuti.ConMaschera(Of FrmElenco)(
            Sub() PrestashopTests.ConfermaMessaggi(Sub() Clic(f.Button1)),
            Sub(el)
                ' The list is opened with the flag for the product master.
                Assert.Equal("anagraficaarticolo", el.Flag)
                For Each r As DataGridViewRow In el.griglia.Rows
                    righe.Add(Convert.ToString(r.Cells("Descrizione").Value))
                Next
            End Sub)
        f.Close()
        ' If the check fails, the messages collected by PrestashopTests are shown with it.
        Assert.True(righe.Contains("INVTEST VITE"), String.Join(" | ", PrestashopTests.Messaggi))
        Assert.Contains("INVTEST VITE", righe)
        Assert.DoesNotContain("INVTEST DADO", righe)
    End Sub
    ' Come Aiuti.ConMaschera, ma attende che la maschera sia visibile (quella che si riempie
    ' prima di ShowDialog è già tra le OpenForms).
    Private Shared Sub ConMaschera(Of T As Form)(azione As Action, leggi As Action(Of T))
        ' The WinForms timer ticks on the UI thread only while messages are pumped, for example
        ' inside the ShowDialog started by azione. If azione returns without pumping, leggi never
        ' runs.
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   ' Only a visible form is taken, because a form being filled
                                   ' before ShowDialog is already listed in OpenForms.
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
                                   If f Is Nothing Then Exit Sub
                                   ' The timer is stopped before leggi runs, so a nested dialog
                                   ' that pumps messages cannot fire a second tick on the same
                                   ' form.
                                   timer.Stop()
                                   Try
                                       leggi(f)
                                   Finally
                                       ' The form is closed even when leggi throws, so the modal
                                       ' loop in azione returns and the test does not hang.
                                       f.Close()
                                   End Try
                               End Sub
        timer.Start()
        Try
            azione()
        Finally
            timer.Dispose()
        End Try
    End Sub

    ' Riempimento rapido: le colonne si trovano con il nome della proprietà e il fornitore viene dall'anagrafica.
    <Fact>
    Public Sub RiempimentoRapidoMostraIlFornitore()
        ' Supplier 99011 is created and linked to INVTEST1 only.
        Conn.Execute("delete from clienti where codice=99011")
        Conn.Execute("insert into clienti (codice,ragione) values (99011,'INVTEST FORNITORE')")
        Conn.Execute("update magazz set codfornitore=99011 where codice='INVTEST1'")
        Dim f As New FrmInventario
        f.Show()
        f.RiempimentoRapido.Checked = True
        f.Articolo.Text = "INVTEST"
        ' The zero-stock option is on, so both articles appear.
        f.chk_uguale0.Checked = True
        Dim fornitori As New List(Of String)
        Aiuti.ConMaschera(Of FrmElenco)(
            Sub() PrestashopTests.ConfermaMessaggi(Sub() Clic(f.Button1)),
            Sub(el)
                For Each r As DataGridViewRow In el.griglia.Rows
                    fornitori.Add(Convert.ToString(r.Cells("Fornitore").Value))
                Next
            End Sub)
        f.Close()
        ' The cell value ends with a space, and Contains needs the exact string.
        Assert.Contains("INVTEST FORNITORE ", fornitori)
        Assert.Equal(3, fornitori.Count) ' due articoli e la riga del totale
    End Sub

    ' Importa solo prezzi da un file Excel aggiorna il prezzo per codice.
    <Fact>
    Public Sub ImportaSoloPrezziDaExcel()
        Dim file = Path.Combine(Path.GetTempPath(), "invtest-prezzi.xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook()
            Dim ws = wb.AddWorksheet("Foglio1")
            ws.Cell(1, 1).Value = "Codice"
            ws.Cell(1, 2).Value = "Prezzo1"
            ws.Cell(2, 1).Value = "INVTEST1"
            ' Only INVTEST1 appears in the file; INVTEST2 is absent and must keep its price.
            ws.Cell(2, 2).Value = 7.5
            wb.SaveAs(file)
        End Using
        Dim f As New FrmInventario
        f.Show()
        ' ConFile gives OpenFileDialog1 the workbook path, and the menu command runs inside it.
        ConFile(f.OpenFileDialog1, file, Sub() PrestashopTests.ConfermaMessaggi(Sub() f.ImportaSoloPrezziToolStripMenuItem.PerformClick()))
        f.Close()
        Assert.Equal(7.5D, CDec(Valore("select prezzo1 from magazz where codice='INVTEST1'")))
        ' INVTEST2 still has price 2, so articles missing from the file are left as they are.
        Assert.Equal(2D, CDec(Valore("select prezzo1 from magazz where codice='INVTEST2'")))
    End Sub

    ' Un codice articolo scritto come numero nella cella aggiorna il prezzo come gli altri.
    <Fact>
    Public Sub ImportaSoloPrezziConCodiceNumerico()
        Conn.Execute("delete from magazz where codice='990123'")
        Conn.Execute("insert into magazz (codice,descrizione,prezzo1) values ('990123','INVTEST NUMERICO',3)")
        Dim file = Path.Combine(Path.GetTempPath(), "invtest-prezzi-numerico.xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook()
            Dim ws = wb.AddWorksheet("Foglio1")
            ws.Cell(1, 1).Value = "Codice"
            ws.Cell(1, 2).Value = "Prezzo1"
            ' The code is stored as a number in the cell but must still match the text code
            ' '990123'.
            ws.Cell(2, 1).Value = 990123
            ws.Cell(2, 2).Value = 4.5
            wb.SaveAs(file)
        End Using
        Dim f As New FrmInventario
        f.Show()
        ConFile(f.OpenFileDialog1, file, Sub() PrestashopTests.ConfermaMessaggi(Sub() f.ImportaSoloPrezziToolStripMenuItem.PerformClick()))
        f.Close()
        Dim prezzo = CDec(Valore("select prezzo1 from magazz where codice='990123'"))
        ' The row is removed before the assertion so that a failure leaves nothing behind.
        Conn.Execute("delete from magazz where codice='990123'")
        Assert.Equal(4.5D, prezzo)
    End Sub

    ' Stampa > Stampa riepilogativa apre il riepilogo; Ok elenca gli articoli con esistenza.
    <Fact>
    Public Sub StampaRiepilogativaDalMenu()
        Dim id = CInt(Valore("select id from magazz where codice='INVTEST1'"))
        ' One scarico of 1 piece today in warehouse 1 gives INVTEST1 an unloaded quantity.
        Conn.Execute("insert into storico (idarticolo,descrizione,data,tipomov,quantita,segno,prezzou,magazzino) values (" & id & ",'INVTEST VITE',curdate(),1,1,-1,5,1)")
        Dim menu As New frmmenu
        Dim esistenze As New Dictionary(Of String, String)
        Aiuti.ConMaschera(Of FrmRiepilogativa)(
            Sub() menu.ToolStripMenuItem32.PerformClick(),
            Sub(r)
                r.Articolo.Text = "INVTEST"
                ' The local ConMaschera is used here because it waits for a visible list.
                ConMaschera(Of FrmElenco)(
                    Sub() PrestashopTests.ConfermaMessaggi(Sub() Clic(r.Button1)),
                    Sub(el)
                        For Each riga As DataGridViewRow In el.griglia.Rows
                            ' Rows with no code are skipped, and the key is the article code, so
                            ' the value is stock and unloaded quantity.
                            If riga.Cells("codice").Value IsNot Nothing Then esistenze(Convert.ToString(riga.Cells("codice").Value)) = riga.Cells("esistenza").Value & " " & riga.Cells("q.scarico").Value
                        Next
                    End Sub)
            End Sub)
        menu.Dispose()
        Assert.True(esistenze.ContainsKey("INVTEST1"), String.Join(",", esistenze.Keys) & String.Join(" | ", PrestashopTests.Messaggi))
        ' Stock is 4 and 1 piece was unloaded.
        Assert.Equal("4 1", esistenze("INVTEST1"))
        Assert.False(esistenze.ContainsKey("INVTEST2")) ' senza scarichi
    End Sub

    ' Stampa > Regitro UTF elenca carichi e scarichi numerati e salva il progressivo.
    <Fact>
    Public Sub RegistroUtfNumeraIMovimenti()
        Conn.Execute("delete from utfprogressivi")
        Conn.Execute("delete from storico where descrizione like 'INVTEST%'")
        ' A carico of 10 and a scarico of 3 today are the only INVTEST movements.
        Conn.Execute("insert into storico (idarticolo,descrizione,data,tipomov,quantita,segno) values (1,'INVTEST CARICO',curdate(),2,10,1)")
        Conn.Execute("insert into storico (idarticolo,descrizione,data,tipomov,quantita,segno) values (1,'INVTEST SCARICO',curdate(),1,3,-1)")
        Dim cv As New ClassiVarie
        cv.VerificaAttivazioneFatturaElettronica() ' come all'avvio: scrive i ParametriUTF di partenza
        Dim menu As New frmmenu
        Dim causali As New List(Of String)
        Aiuti.ConMaschera(Of FrmElenco)(
            Sub() menu.RegitroUTFToolStripMenuItem.PerformClick(),
            Sub(el)
                For Each r As DataGridViewRow In el.griglia.Rows
                    If Convert.ToString(r.Cells("Descrizione").Value).StartsWith("INVTEST") Then causali.Add(r.Cells("Progressivo").Value & " " & r.Cells("Causale").Value)
                Next
            End Sub)
        menu.Dispose()
        ' Rows are numbered 1 and 2 in order, each with its own causale code: the carico first,
        ' then the scarico.
        Assert.Equal({"1 107", "2 024"}, causali.ToArray())
        ' The saved progressive equals the last number printed, 2.
        Assert.Equal(2, CInt(Valore("select progressivo from utfprogressivi")))
    End Sub

    ' Macro su archivi > Chiusura contabile di magazzino scrive giacenza e costo iniziali.
    <Fact>
    Public Sub ChiusuraContabileDiMagazzino()
        Dim id = CInt(Valore("select id from magazz where codice='INVTEST1'"))
        ' All other movements of the article are removed so that only this scarico affects the
        ' closing figure.
        Conn.Execute("delete from storico where idarticolo=" & id)
        Conn.Execute("insert into storico (idarticolo,descrizione,data,tipomov,quantita,segno,costou,magazzino) values (" & id & ",'INVTEST VITE',curdate(),1,1,-1,2.5,1)")
        Dim menu As New frmmenu
        Aiuti.ConMaschera(Of frmchiusuramagazzino)(
            Sub() menu.ToolStripMenuItem38.PerformClick(),
            Sub(c) PrestashopTests.ConfermaMessaggi(Sub() Clic(c.btn_chiusuraa)))
        menu.Dispose()
        ' esistenza 4 oggi, uno scarico dopo il 31/12: al 31/12 erano 5
        Assert.Equal(5D, CDec(Valore("select giacenzainiziale1 from magazz where id=" & id)))
        ' The opening balance is dated 1 January of the current year.
        Assert.Equal(New Date(Today.Year, 1, 1), CDate(Valore("select datagiacenzainiziale from magazz where id=" & id)))
    End Sub

    ' Funzione Replace sostituisce il testo nella descrizione degli articoli filtrati.
    <Fact>
    Public Sub FunzioneReplaceSostituisceIlTesto()
        Dim f As New FrmInventario
        f.Show()
        ' The filter "INVTEST V" matches only INVTEST VITE.
        f.Articolo.Text = "INVTEST V"
        Aiuti.ConMaschera(Of frmInventarioReplace)(
            Sub() f.FunzioneReplaceToolStripMenuItem.PerformClick(),
            Sub(r)
                ' The Descrizione field is chosen, and VITE is replaced with BULLONE.
                r.ListBox1.SelectedItem = "Descrizione"
                r.stringa.Text = "VITE"
                r.sostituiscicon.Text = "BULLONE"
                PrestashopTests.ConfermaMessaggi(Sub() Clic(r.Button2))
            End Sub)
        f.Close()
        Assert.Equal("INVTEST BULLONE", Valore("select descrizione from magazz where codice='INVTEST1'"))
        ' INVTEST DADO is outside the filter and stays unchanged.
        Assert.Equal("INVTEST DADO", Valore("select descrizione from magazz where codice='INVTEST2'"))
    End Sub
    ' Stampa > Catalogo Web scrive catalogohtml\index.html dal modello, con l'immagine dell'articolo.
    <Fact>
    Public Sub CatalogoWebScriveLaPagina()
        Dim cartella = My.Application.Info.DirectoryPath
        Directory.CreateDirectory(Path.Combine(cartella, "docum"))
        Directory.CreateDirectory(Path.Combine(cartella, "catalogohtml"))
        ' A four-byte file is enough for the image to be copied next to the page.
        File.WriteAllBytes(Path.Combine(cartella, "docum", "invtest.png"), {137, 80, 78, 71})
        ' The template contains the testata and righe placeholders that the command fills.
        File.WriteAllText(Path.Combine(cartella, "catalogohtml", "catalogo.html"), "<table><testata><righe></table>")
        ' The old index.html is deleted so the page read below comes from this run.
        File.Delete(Path.Combine(cartella, "catalogohtml", "index.html"))
        ' Only INVTEST1 gets an image file and a barcode.
        Conn.Execute("update magazz set documentofile='invtest.png', codicebarre='8000000000001' where codice='INVTEST1'")
        Dim menu As New frmmenu
        Try
            ' The Win32Exception raised when the page is opened is ignored, because it has already
            ' been written.
            menu.CatalogoWebToolStripMenuItem.PerformClick()
        Catch ex As System.ComponentModel.Win32Exception ' nessun programma per aprire la pagina
        End Try
        menu.Dispose()
        Dim pagina = File.ReadAllText(Path.Combine(cartella, "catalogohtml", "index.html"))
        ' INVTEST VITE appears in bold and INVTEST DADO is absent.
        Assert.Contains("<b>INVTEST VITE</b>", pagina)
        Assert.DoesNotContain("INVTEST DADO", pagina)
        ' The article's image must be copied into catalogohtml\images.
        Assert.True(File.Exists(Path.Combine(cartella, "catalogohtml", "images", "invtest.png")))
    End Sub
    ' Esegui: prezzo1 degli articoli filtrati aumentato del 10% e arrotondato.
    <Fact>
    Public Sub EseguiAumentaIPrezzi()
        Dim f As New FrmInventario
        f.Show()
        f.Articolo.Text = "INVTEST V"
        f.Percentuale.Text = "10"
        ' Rounding to 0,5 uses the decimal comma of the it-IT culture.
        f.arrotondaa.Text = "0,5"
        PrestashopTests.ConfermaMessaggi(Sub() Clic(f.Button2))
        f.Close()
        ' Worked numbers: 5 + 10% = 5,5, which is already a multiple of 0,5; INVTEST2 is outside
        ' the filter and keeps 2.
        Assert.Equal(5.5D, CDec(Valore("select prezzo1 from magazz where codice='INVTEST1'")))
        Assert.Equal(2D, CDec(Valore("select prezzo1 from magazz where codice='INVTEST2'")))
    End Sub

    ' Crea ordini a fornitore: l'articolo sotto scorta va nell'ordine di riordino fino alla scorta massima.
    <Fact>
    Public Sub OrdiniAFornitoreDaInventario()
        Conn.Execute("delete from ordinidett where codice like 'INVTEST%'")
        ' Minimum stock 10 and maximum stock 20 for both articles.
        Conn.Execute("update magazz set scortaminima=10, scortamassima=20 where codice like 'INVTEST%'")
        ' With 30 in stock, INVTEST2 is above its minimum and needs no reorder.
        Conn.Execute("update magazz set esistenza1=30 where codice='INVTEST2'")
        Dim f As New FrmInventario
        f.Show()
        f.Articolo.Text = "INVTEST"
        PrestashopTests.ConfermaMessaggi(Sub() f.CreaOrdiniAFornitoreDaInventarioToolStripMenuItem.PerformClick())
        f.Close()
        ' INVTEST1 has 4 pieces, below the minimum of 10, so 20 − 4 = 16 are ordered to reach the
        ' maximum.
        Assert.Equal(16D, CDec(Valore("select quantità from ordinidett where codice='INVTEST1'")))
        ' No order line exists for INVTEST2, so the lookup returns no value.
        Assert.Null(Valore("select quantità from ordinidett where codice='INVTEST2'"))
    End Sub

    ' Invia giacenze: le giacenze vanno in JSON all'Endpoint dei parametri del pc, qui un ascolto locale.
    <Fact>
    Public Sub InviaGiacenzeAllEndpoint()
        Dim ascolto As New Net.HttpListener
        ' The fixed port must match the Endpoint stored in the parameters below.
        ascolto.Prefixes.Add("http://127.0.0.1:18733/giacenze/")
        ascolto.Start()
        Dim ricevuto As String = ""
        ' The thread serves a single request, keeps its body and answers 200.
        Dim t As New Thread(Sub()
                                Dim c = ascolto.GetContext()
                                ricevuto = New StreamReader(c.Request.InputStream).ReadToEnd()
                                c.Response.StatusCode = 200
                                c.Response.Close()
                            End Sub)
        t.Start()
        Dim api = Newtonsoft.Json.JsonConvert.SerializeObject(New ParametriTooEasyAPI With {.Endpoint = "http://127.0.0.1:18733/giacenze/", .Username = "u", .Password = "p"})
        ' The API parameters are serialized to JSON, and that text is stored as a string property
        ' inside ParametriPerPCB before the outer object is serialized too.
        Dim pcb = Newtonsoft.Json.JsonConvert.SerializeObject(New Welvovik0.ParametriPerPCB With {.ParametriTooEasyAPI = api})
        Conn.Execute("delete from parametriperpc where identificativopc=" & IdentificativoPc)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = "insert into parametriperpc (identificativopc,ParametriPerPCB) values (" & IdentificativoPc & ",?)"
        ' The JSON goes in as a command parameter, so its quotes are not part of the SQL text.
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, pcb.Length, pcb))
        cmd.Execute()
        Dim f As New FrmInventario
        f.Show()
        f.Articolo.Text = "INVTEST V"
        PrestashopTests.ConfermaMessaggi(Sub() f.InviaGiacenzeAdAmazonToolStripMenuItem.PerformClick())
        f.Close()
        ' The test waits up to five seconds for the request before stopping the listener.
        t.Join(5000)
        ascolto.Stop()
        ' Only INVTEST1 is sent as a sku, because the filter "INVTEST V" leaves out INVTEST2.
        Assert.Contains("""sku"":""INVTEST1""", ricevuto)
        Assert.DoesNotContain("INVTEST2", ricevuto)
    End Sub
    ''' <summary>
    ''' Each array passed in becomes one worksheet row starting at A1 of sheet Foglio1, in the temp
    ''' folder; the file path is returned.
    ''' </summary>
    Private Shared Function FileExcel(nome As String, ParamArray righe()() As Object) As String
        Dim file = Path.Combine(Path.GetTempPath(), nome)
        Using wb As New ClosedXML.Excel.XLWorkbook()
            Dim ws = wb.AddWorksheet("Foglio1")
            For r = 0 To righe.Length - 1
                For c = 0 To righe(r).Length - 1
                    ' FromObject keeps numbers as numbers and strings as text.
                    ws.Cell(r + 1, c + 1).Value = ClosedXML.Excel.XLCellValue.FromObject(righe(r)(c))
                Next
            Next
            wb.SaveAs(file)
        End Using
        Return file
    End Function

    ' Import costo ed esistenza: le colonne del file si scrivono nell'articolo con lo stesso codice.
    <Fact>
    Public Sub ImportCostoEdEsistenzaDaExcel()
        ' INVTEST2 gets cost 1.25 and stock 12; the NONCE code does not exist in magazz.
        Dim file = FileExcel("invtest-costo.xlsx", {"Codice", "Costo", "Esistenza1"}, {"INVTEST2", 1.25, 12}, {"NONCE", 9, 9})
        Dim f As New FrmInventario
        f.Show()
        ConFile(f.OpenFileDialog1, file, Sub() PrestashopTests.ConfermaMessaggi(Sub() f.ImportCostoEdEsistenzaToolStripMenuItem.PerformClick()))
        f.Close()
        Assert.Equal(1.25D, CDec(Valore("select costo from magazz where codice='INVTEST2'")))
        Assert.Equal(12D, CDec(Valore("select esistenza1 from magazz where codice='INVTEST2'")))
        ' A code that does not match any article is not created by this import.
        Assert.Null(Valore("select id from magazz where codice='NONCE'"))
    End Sub

    ' Import clienti: sostituisce i clienti e lascia i fornitori (tipo F).
    <Fact>
    Public Sub ImportClientiLasciaIFornitori()
        Conn.Execute("delete from clienti where codice in (96011,99012)")
        ' 96011 is a supplier of type F and is not in the file; 99012 is only in the file.
        Conn.Execute("insert into clienti (codice,ragione,tipo) values (96011,'INVTEST FORNITORE','F')")
        Dim file = FileExcel("invtest-clienti.xlsx", {"Codice", "Ragione"}, {99012, "INVTEST CLIENTE"})
        Dim f As New FrmInventario
        f.Show()
        ConFile(f.OpenFileDialog1, file, Sub() PrestashopTests.ConfermaMessaggi(Sub() f.ImportClientiToolStripMenuItem.PerformClick()))
        f.Close()
        Assert.Equal("INVTEST CLIENTE", Valore("select ragione from clienti where codice=99012"))
        ' The supplier survives the import of clients.
        Assert.Equal("INVTEST FORNITORE", Valore("select ragione from clienti where codice=96011"))
    End Sub

    ' Crea schede articoli da file Excel: un codice nuovo diventa una scheda.
    <Fact>
    Public Sub CreaSchedeArticoliDaExcel()
        ' INVTEST3 does not exist before the import, and the constructor's cleanup removes it on
        ' reruns.
        Dim file = FileExcel("invtest-schede.xlsx", {"Codice", "Codicebarre", "Descrizione", "Prezzo1"}, {"INVTEST3", "8000000000031", "INVTEST BULLONE", 3.5})
        Dim f As New FrmInventario
        f.Show()
        ConFile(f.OpenFileDialog1, file, Sub() PrestashopTests.ConfermaMessaggi(Sub() f.ToolStripMenuItem1.PerformClick()))
        f.Close()
        Assert.Equal("INVTEST BULLONE", Valore("select descrizione from magazz where codice='INVTEST3'"))
        Assert.Equal(3.5D, CDec(Valore("select prezzo1 from magazz where codice='INVTEST3'")))
    End Sub
    ' Riepilogo per categoria: valore della giacenza a prezzo 1 per categoria, con il totale.
    <Fact>
    Public Sub RiepilogoPerCategoria()
        Conn.Execute("update magazz set categoria='INVT' where codice like 'INVTEST%'")
        Dim f As New FrmInventario
        f.Show()
        f.RiempimentoRapido.Checked = True
        f.RiepilogoPerCategoria.Checked = True
        f.Articolo.Text = "INVTEST"
        Dim righe As New List(Of String)
        ConMaschera(Of FrmElenco)(
            Sub() Clic(f.Button1),
            Sub(el)
                For Each r As DataGridViewRow In el.griglia.Rows
                    righe.Add(r.Cells("Categoria").Value & "=" & r.Cells("TotaleImporto").Value)
                Next
            End Sub)
        f.Close()
        ' Worked numbers: stock valued at price 1 gives 4×5 + 0×2 = 20,00 for category INVT.
        Assert.Contains("INVT=20,00", righe)
    End Sub
    ' Verifica prezzi con file CSV: in elenco solo l'articolo il cui prezzo 1 differisce dal file.
    <Fact>
    Public Sub VerificaPrezziConFileCsv()
        Dim csv = Path.Combine(Path.GetTempPath(), "invtest-prezzi.csv")
        ' INVTEST1 has the same price in the file (5); INVTEST2 has 2 against 2,5 in the file.
        File.WriteAllLines(csv, {"codice;prezzo", "INVTEST1;5", "INVTEST2;2,5"})
        Dim f As New FrmInventario
        f.Show()
        Dim righe As New List(Of String)
        ' ConFile answers the file dialog while the local ConMaschera waits for the list that the
        ' command opens.
        ConFile(f.OpenFileDialog1, csv, Sub() ConMaschera(Of FrmElenco)(
            Sub() f.ToolStripMenuItem8.PerformClick(),
            Sub(el)
                For Each r As DataGridViewRow In el.griglia.Rows
                    righe.Add(r.Cells("codice").Value & " " & r.Cells("prezzofile").Value)
                Next
            End Sub))
        f.Close()
        Assert.Equal(1, righe.Count)
        ' Only INVTEST2 differs, and it is shown with the price from the file.
        Assert.StartsWith("INVTEST2 2,5", righe(0))
    End Sub
    ' Riempimento rapido ad oggi: la giacenza di ogni articolo è esistenza per costo, il totale
    ' inventario è la loro somma senza la riga del totale e quello iva inclusa somma quantità per costo ivato.
    <Fact>
    Public Sub RiempimentoRapidoGiacenzeETotali()
        Dim f As New FrmInventario
        f.Show()
        f.RiempimentoRapido.Checked = True
        f.Articolo.Text = "INVTEST"
        Dim giacenze As New List(Of String)
        ConMaschera(Of FrmElenco)(
            Sub() Clic(f.Button1),
            Sub(el)
                For Each r As DataGridViewRow In el.griglia.Rows
                    giacenze.Add(r.Cells("Descrizione").Value & "=" & r.Cells("GiacenzaStringa").Value)
                Next
            End Sub)
        ' The totals are read from the inventory form after the list has been closed.
        Dim totale = CDec(f.totaleinventario.Text), totaleIvato = CDec(f.totaleinventaioivainclusa.Text)
        f.Close()
        ' Worked numbers: INVTEST1 has 4 pieces at cost 2,50, which gives 10,00.
        Assert.Contains("INVTEST VITE=10,00", giacenze)
        Assert.Equal(10D, totale) ' 4 x 2,50
        Assert.Equal(10D, totaleIvato) ' 4 x 2,50, senza codice iva
    End Sub
End Class
