Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Servizio: copie di sicurezza, adegua archivi, elimina null, macro su archivi,
''' azzeramenti, invio email e presenze personale, dai comandi di frmmenu sul database di prova.
''' </summary>
Public Class ServizioTests

    Public Sub New()
        ' The Italian culture is set per test because the expected numbers and texts use it.
        ' Messaggi and Risposte are Shared, so they are cleared here to keep one test's leftovers
        ' from affecting the next.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        Messaggi.Clear()
        Risposte.Clear()
    End Sub

    ''' <summary>
    ''' Message box texts seen by ConRisposte, in order. Several tests assert on their count and
    ''' content.
    ''' </summary>
    Private Shared Messaggi As New List(Of String)
    ' Risposte ai messaggi in ordine (Sì quando la coda è vuota); Nothing alla password chiude con Annulla.
    Private Shared Risposte As New Queue(Of DialogResult)
    ''' <summary>
    ''' Password typed into the administrator login. The empty default is used as typed, and Nothing
    ''' makes ConRisposte press Cancel.
    ''' </summary>
    Private Shared Password As String = ""

    ' Risponde alla password di amministratore (frmlogin1) e ai messaggi mentre azione gira.
    Private Shared Sub ConRisposte(azione As Action)
        ' Each 200 ms tick handles at most one form. A visible message box goes first, the last
        ' one in OpenForms; otherwise the administrator login is answered.
        Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim login = Application.OpenForms.OfType(Of frmlogin1).FirstOrDefault(Function(x) x.Visible)
                               Dim m = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.GetType().Name.Contains("MessageBox"))
                               If m IsNot Nothing Then
                                   ' The text is read from the private msgbox_text field. If the
                                   ' field is not found the ?. gives Nothing, and Convert.ToString
                                   ' turns that into an empty string.
                                   Messaggi.Add(Convert.ToString(m.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(m)))
                                   Dim voluto = If(Risposte.Count > 0, Risposte.Dequeue(), DialogResult.Yes)
                                   ' For a No answer only a No button qualifies, otherwise Yes,
                                   ' Sì, Si or OK. The & mnemonic marker is removed and case is
                                   ' ignored before comparing.
                                   Dim testi = If(voluto = DialogResult.No, {"No"}, {"Yes", "Sì", "Si", "OK"})
                                   Dim b = m.Controls.OfType(Of Button).FirstOrDefault(Function(x) testi.Contains(x.Text.Replace("&", ""), StringComparer.OrdinalIgnoreCase))
                                   ' A box without a matching button is simply closed.
                                   If b IsNot Nothing Then b.PerformClick() Else m.Close()
                               ElseIf login IsNot Nothing Then
                                   If Password Is Nothing Then login.btn_annulla.PerformClick() : Exit Sub
                                   login.password.Text = Password
                                   login.btn_conferma.PerformClick()
                               End If
                           End Sub
        t.Start()
        Try
            azione()
        Finally
            t.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CopiaDiSicurezzaDallaBarraScriveIlDumpInCopiamag()
        If Directory.Exists(PercorsoCopimag) Then Directory.Delete(PercorsoCopimag, True)
        Dim menu As New frmmenu
        ConRisposte(Sub() menu.ToolStripButton10.PerformClick())
        menu.Dispose()
        Dim copie = Directory.GetFiles(PercorsoCopimag, "*.sql")
        Assert.Single(copie)
        Dim testo = File.ReadAllText(copie(0))
        Assert.Contains("CREATE TABLE `magazz`", testo)
        Assert.Contains("CREATE TABLE `storico`", testo)
        Assert.StartsWith("Copia di sicurezza eseguita", Messaggi.Single())
    End Sub

    <Fact>
    Public Sub CopiaSenzaStoricoLasciaFuoriLoStorico()
        If Directory.Exists(PercorsoCopimag) Then Directory.Delete(PercorsoCopimag, True)
        Dim menu As New frmmenu
        ConRisposte(Sub() menu.CopiaDiSicurezzaUltimi365GgToolStripMenuItem.PerformClick())
        menu.Dispose()
        Dim testo = File.ReadAllText(Directory.GetFiles(PercorsoCopimag, "*.sql").Single())
        Assert.Contains("CREATE TABLE `magazz`", testo)
        Assert.DoesNotContain("CREATE TABLE `storico`", testo)
    End Sub

    <Fact>
    Public Sub AdeguaArchiviRicreaIlNumeroCompletoDelleFatture()
        Conn.Execute("alter table fatturedati drop column nfattura_completo")
        Conn.Execute("insert into fatturedati (numdoc,lettera) values (5,'A')")
        Dim id = Valore("select max(idnumber) from fatturedati")
        Dim menu As New frmmenu
        ConRisposte(Sub() menu.ParametriToolStripMenuItem.PerformClick())
        menu.Dispose()
        Assert.Equal("05/A", Valore("select nfattura_completo from fatturedati where idnumber=" & id))
    End Sub

    <Fact>
    Public Sub EliminaNullPortaIValoriAiPredefiniti()
        Conn.Execute("delete from magazz where codice='SERVNULL'")
        Conn.Execute("insert into magazz (codice,descrizione) values ('SERVNULL','PROVA NULL')")
        Conn.Execute("update magazz set prezzo1=null,esistenza1=null where codice='SERVNULL'")
        Dim menu As New frmmenu
        ConRisposte(Sub() menu.ToolStripMenuItem5.PerformClick())
        menu.Dispose()
        Assert.Equal(0D, CDec(Valore("select prezzo1 from magazz where codice='SERVNULL'")))
        Assert.Equal(0D, CDec(Valore("select esistenza1 from magazz where codice='SERVNULL'")))
    End Sub

    <Fact>
    Public Sub PulisciDescrizioniTogliICaratteriSpeciali()
        Conn.Execute("delete from magazz where codice='SERVDESC'")
        Conn.Execute("insert into magazz (codice,descrizione) values ('SERVDESC','CAFFÈ TAZZA')")
        Risposte.Enqueue(DialogResult.No) ' no ai nomi delle immagini, sì alle descrizioni
        Dim menu As New frmmenu
        ConRisposte(Sub() menu.PulisciDescrizioniDaAcaratteriSpecialiToolStripMenuItem.PerformClick())
        menu.Dispose()
        Assert.Equal("CAFF TAZZA", Valore("select descrizione from magazz where codice='SERVDESC'"))
    End Sub

    <Fact>
    Public Sub AzzeraPrezzoInteroConPasswordDiAmministratore()
        Conn.Execute("delete from magazz where codice='SERVPI'")
        Conn.Execute("insert into magazz (codice,descrizione,prezzointero) values ('SERVPI','PREZZO INTERO',9.5)")
        Dim menu As New frmmenu
        ConRisposte(Sub() menu.ToolStripMenuItem71.PerformClick())
        menu.Dispose()
        Assert.Equal(0D, CDec(Valore("select prezzointero from magazz where codice='SERVPI'")))
    End Sub

    <Fact>
    Public Sub PortaAZeroLeEsistenzeNegative()
        Conn.Execute("delete from magazz where codice in ('SERVNEG','SERVPOS')")
        Conn.Execute("insert into magazz (codice,descrizione,esistenza1) values ('SERVNEG','NEGATIVO',-3),('SERVPOS','POSITIVO',4)")
        Dim menu As New frmmenu
        ConRisposte(Sub() menu.ToolStripMenuItem42.PerformClick())
        menu.Dispose()
        Assert.Equal(0.0, CDbl(Valore("select esistenza1 from magazz where codice='SERVNEG'")))
        Assert.Equal(4.0, CDbl(Valore("select esistenza1 from magazz where codice='SERVPOS'")))
    End Sub

    <Fact>
    Public Sub AzzeraStoricoSvuotaLoStorico()
        Conn.Execute("insert into storico (codice,quantita) values ('SERVST',1)")
        Dim menu As New frmmenu
        ConRisposte(Sub() menu.AzzeraStoricoToolStripMenuItem.PerformClick())
        menu.Dispose()
        Assert.Equal(0L, CLng(Valore("select count(*) from storico")))
    End Sub

    <Fact>
    Public Sub SenzaPasswordDiAmministratoreLArchivioRestaComEra()
        Conn.Execute("insert into storico (codice,quantita) values ('SERVST',1)")
        Password = Nothing
        Try
            Dim menu As New frmmenu
            ConRisposte(Sub() menu.AzzeraStoricoToolStripMenuItem.PerformClick())
            menu.Dispose()
        Finally
            Password = ""
        End Try
        Assert.True(CLng(Valore("select count(*) from storico where codice='SERVST'")) > 0)
        Assert.Empty(Messaggi)
    End Sub

    <Fact>
    Public Sub PresenzePersonaleRegistraLeOreDelGiorno()
        Conn.Execute("delete from presenze")
        Conn.Execute("insert into presenzetipo (descrizione) values ('Ordinarie')")
        Dim tipo = CStr(Valore("select max(id) from presenzetipo"))
        Dim menu As New frmmenu
        Aiuti.ConMaschera(Of frmpreenzedipendenti)(
            Sub() menu.PresenzePersonaleToolStripMenuItem.PerformClick(),
            Sub(f)
                f.anno.Text = "2026"
                f.Mese.Text = "3"
                f.idanagrafica.Text = "1"
                f.datario.Rows(4).Cells(tipo).Value = "8"
                ' Assigning Value does not raise the end-edit event, so the handler is invoked by
                ' reflection. Without this call nothing is written to presenze.
                f.GetType().GetMethod("datario_CellEndEdit", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.datario, New DataGridViewCellEventArgs(f.datario.Columns(tipo).Index, 4)})
            End Sub)
        menu.Dispose()
        Assert.Equal(8.0, CDbl(Valore("select ore from presenze where idanagrafica=1 and data='2026-03-05' and idpresenzetipo=" & tipo)))
    End Sub

    <Fact>
    Public Sub EseguiSelectSuUnFileCheNonEAccessMostraLErrore()
        Dim mdb = Path.Combine(Path.GetTempPath(), "servizio-non-access.mdb")
        File.WriteAllText(mdb, "non è un archivio")
        Dim menu As New frmmenu
        Dim righe As Integer = -1
        Aiuti.ConMaschera(Of frmQueryDatabase)(
            Sub() menu.EseguiSelectToolStripMenuItem.PerformClick(),
            Sub(f)
                f.nomedatabase.Text = mdb
                f.query.Text = "select * from clienti"
                ' ConRisposte wraps only the click, inside the action that opens FrmElenco, so the
                ' error box is answered while the query runs.
                Aiuti.ConMaschera(Of FrmElenco)(Sub() ConRisposte(Sub() f.btn_esegui.PerformClick()), Sub(el) righe = el.griglia.RowCount)
            End Sub)
        menu.Dispose()
        Assert.Equal(0, righe)
        Assert.NotEmpty(Messaggi.Single())
    End Sub

    <Fact>
    Public Sub ImportListiniDaExcelCreaGliArticoliConMarcaERicarica()
        Conn.Execute("delete from magazz where codice='LST01'")
        Dim foglio = Path.Combine(Path.GetTempPath(), "listino-servizio.xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook()
            Dim ws = wb.AddWorksheet("Listino")
            ws.Cell(1, 1).Value = "Codice"
            ws.Cell(2, 1).Value = "LST01"
            ws.Cell(2, 2).Value = "8001234567895"
            ws.Cell(2, 3).Value = "vite m6"
            ws.Cell(2, 4).Value = 10
            ws.Cell(2, 5).Value = "PZ"
            wb.SaveAs(foglio)
        End Using
        Dim menu As New frmmenu
        Aiuti.ConMaschera(Of frmlistiniimport)(
            Sub() menu.ToolStripMenuItem28.PerformClick(),
            Sub(f)
                f.nomefiletxt.Text = foglio
                f.marca.Text = "ACME"
                f.ricarica1.Text = "0"
                ConRisposte(Sub() f.Button2.PerformClick())
            End Sub)
        menu.Dispose()
        Assert.Equal("VITE M6", Valore("select descrizione from magazz where codice='LST01'"))
        Assert.Equal("ACME", Valore("select marca from magazz where codice='LST01'"))
        Assert.Equal(10D, CDec(Valore("select costo from magazz where codice='LST01'")))
        Dim iva = CDec(Valore("select codiceivadefault from parametrigenerali order by id limit 1"))
        Assert.Equal(Math.Round(10D * (1 + iva / 100), 2), Math.Round(CDec(Valore("select prezzo1 from magazz where codice='LST01'")), 2))
    End Sub

    <Fact>
    Public Sub AccodingCopiaICampiDaUnaTabellaAllAltra()
        Conn.Execute("delete from produttori")
        Conn.Execute("insert into categoria (codice,descrizione) values ('ACC','ACCODING PROVA')")
        Directory.CreateDirectory(Path.Combine(My.Application.Info.DirectoryPath, "assets"))
        Dim menu As New frmmenu
        Aiuti.ConMaschera(Of frmImportAccoding)(
            Sub() menu.ToolStripMenuItem74.PerformClick(),
            Sub(f)
                f.Dallatabella.SelectedItem = "categoria"
                f.Allatabella.SelectedItem = "produttori"
                ' The source field is looked up case-insensitively among the names listed by the
                ' form.
                f.ListBoxdalla.SelectedItem = f.ListBoxdalla.Items.Cast(Of String).First(Function(x) x.ToLower = "codice")
                f.ListBoxalla.SelectedItem = "nome"
                f.Button1.PerformClick()
                f.ListBoxdalla.SelectedItem = f.ListBoxdalla.Items.Cast(Of String).First(Function(x) x.ToLower = "descrizione")
                f.ListBoxalla.SelectedItem = "cognome"
                f.Button1.PerformClick()
                ConRisposte(Sub() f.Button2.PerformClick())
            End Sub)
        menu.Dispose()
        Assert.Equal("ACCODING PROVA", Valore("select cognome from produttori where nome='ACC'"))
    End Sub

    ' Accoding con "svuota" e una copia che non riesce (un codice ripetuto nel campo id): la
    ' tabella di destinazione resta com'era.
    <Fact>
    Public Sub AccodingNonRiuscitoLasciaLaDestinazione()
        Conn.Execute("delete from produttori")
        Conn.Execute("insert into produttori (nome) values ('RESTA')")
        ' Two categories share code 77, and it is mapped to the idnum field of produttori, so the
        ' copy fails on the second row.
        Conn.Execute("insert into categoria (codice,descrizione) values ('77','DOPPIO'),('77','DOPPIO')")
        Directory.CreateDirectory(Path.Combine(My.Application.Info.DirectoryPath, "assets"))
        Dim menu As New frmmenu
        Aiuti.ConMaschera(Of frmImportAccoding)(
            Sub() menu.ToolStripMenuItem74.PerformClick(),
            Sub(f)
                f.Dallatabella.SelectedItem = "categoria"
                f.Allatabella.SelectedItem = "produttori"
                f.ListBoxdalla.SelectedItem = f.ListBoxdalla.Items.Cast(Of String).First(Function(x) x.ToLower = "codice")
                f.ListBoxalla.SelectedItem = "idnum"
                f.Button1.PerformClick()
                f.chksvuota.Checked = True
                Try
                    ' The failure may surface as an exception from the click, and it is swallowed
                    ' so the test can check the destination table.
                    f.Button2.PerformClick()
                Catch ex As Exception ' chiave doppia
                End Try
            End Sub)
        menu.Dispose()
        ' group_concat lists every remaining nome, so anything other than RESTA fails. The & ""
        ' gives an empty string if the table were empty and group_concat returned null.
        Assert.Equal("RESTA", CStr(Valore("select group_concat(nome) from produttori") & ""))
    End Sub

    <Fact>
    Public Sub FunzioniPdfCreaIlPdfDalTesto()
        Dim pdf = Path.Combine(Path.GetTempPath(), "servizio-appunti.pdf")
        File.Delete(pdf)
        Dim menu As New frmmenu
        Aiuti.ConMaschera(Of frmCreaPDFDaClipBoard)(
            Sub() menu.ToolStripMenuItem90.PerformClick(),
            Sub(f)
                f.nomefile.Text = pdf
                f.testo.Text = "Testo dagli appunti"
                ConRisposte(Sub() f.btn_creapdf.PerformClick())
            End Sub)
        menu.Dispose()
        Assert.Equal("%PDF", File.ReadAllText(pdf).Substring(0, 4))
        Assert.Equal("Creato il file " & pdf, Messaggi.Single())
    End Sub

    <Fact>
    Public Sub AttivazioneSoftwareConCodiceErratoRestaInProva()
        Dim chiave = ParametriObj.keycodeB
        Dim menu As New frmmenu
        Aiuti.ConMaschera(Of FrmProtez1)(
            Sub() menu.ToolStripMenuItem30.PerformClick(),
            Sub(f)
                f.codiceattivazione.Text = "12345"
                ConRisposte(Sub() f.btn_attiva.PerformClick())
            End Sub)
        menu.Dispose()
        Assert.Equal("Codice di attivazione errato", Messaggi.Single())
        Assert.Equal(chiave, ParametriObj.keycodeB)
    End Sub

    <Fact>
    Public Sub ImportDaAltroSchemaSegnaGliArticoliGiaPresenti()
        Dim dir = My.Application.Info.DirectoryPath
        Dim origine = {"driver={MySQL ODBC 5.1 Driver}", "server=127.0.0.1", "database=welvovik_test", "user=welvovik", "password=welvovik"}
        File.WriteAllLines(Path.Combine(dir, "2parametrimysql2.txt"), origine)
        File.WriteAllLines(dir & "\2parametrimysql2.txt", origine)
        Conn.Execute("update magazz set importdaaltratabella=1")
        Conn.Execute("delete from magazz where codice='IMPSRC'")
        Conn.Execute("insert into magazz (codice,descrizione,importdaaltratabella,nonvisibile) values ('IMPSRC','DA ALTRO SCHEMA',0,0)")
        Dim menu As New frmmenu
        ConRisposte(Sub() menu.ToolStripMenuItem68.PerformClick())
        menu.Dispose()
        Assert.Equal(1, CInt(Valore("select importdaaltratabella from magazz where codice='IMPSRC'")))
        Assert.Contains("Articoli inseriti nuovi: 0", Messaggi.Last())
    End Sub

    <Fact>
    Public Sub AggiornaEsistenza2DaAltroDatabase()
        Dim dir = My.Application.Info.DirectoryPath
        Dim origine = {"driver={MySQL ODBC 5.1 Driver}", "server=127.0.0.1", "database=welvovik_test", "user=welvovik", "password=welvovik"}
        File.WriteAllLines(Path.Combine(dir, "2parametrimysql2.txt"), origine)
        File.WriteAllLines(dir & "\2parametrimysql2.txt", origine)
        Conn.Execute("delete from magazz where codice='ES2'")
        Conn.Execute("insert into magazz (codice,descrizione,esistenza1,esistenza2) values ('ES2','ESISTENZA DUE',7,0)")
        Dim menu As New frmmenu
        ConRisposte(Sub() menu.AggiornaEsistenza2DaAltroDatabaseToolStripMenuItem.PerformClick())
        menu.Dispose()
        Assert.Equal(7.0, CDbl(Valore("select esistenza2 from magazz where codice='ES2'")))
    End Sub

    <Fact>
    Public Sub ListaSchemaMostraLoSchemaInUso()
        Dim schemi As New List(Of String)
        Dim menu As New frmmenu
        Aiuti.ConMaschera(Of FrmElenco)(
            Sub() menu.ListaSchemaToolStripMenuItem.PerformClick(),
            Sub(el) schemi.AddRange(el.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value))))
        menu.Dispose()
        Assert.Contains(NomeSchemaMySql, schemi)
    End Sub

    <Fact>
    Public Sub RicercaAnomalieBarcodeElencaICodiciDoppi()
        Conn.Execute("delete from magazz where codice in ('BAR1','BAR2','BAR3')")
        Conn.Execute("insert into magazz (codice,descrizione,codicebarre) values ('BAR1','PRIMO','8000000000017'),('BAR2','SECONDO','8000000000017'),('BAR3','TERZO','8000000000024')")
        Dim codici As New List(Of String)
        Dim menu As New frmmenu
        Aiuti.ConMaschera(Of FrmElenco)(
            Sub() menu.ToolStripMenuItem75.PerformClick(),
            Sub(el) codici.AddRange(el.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("codice").Value))))
        menu.Dispose()
        Assert.Equal({"BAR1", "BAR2"}, codici.Where(Function(c) c.StartsWith("BAR")).ToArray())
    End Sub

    ' Esegue azione, che apre il dialogo file (Mono): scelta prende i nomi elencati nel dialogo e
    ' restituisce quello da aprire ("" annulla); i messaggi mostrati intanto hanno risposta e sono
    ' restituiti.
    Private Shared Function ConFile(dialogo As FileDialog, scelta As Func(Of List(Of String), String), azione As Action, Optional risposta As DialogResult = DialogResult.OK) As List(Of String)
        ' Besides the button and the name box, the private mwfFileView list is read so that scelta
        ' sees the file names the dialog displays.
        Dim campo = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialogo)
        Dim bottone = CType(campo("openSaveButton"), Button)
        Dim nome = CType(campo("fileNameComboBox"), ComboBox)
        Dim elenco = CType(campo("mwfFileView"), ListView)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 300}
        Dim visto As Integer = 0
        AddHandler timer.Tick, Sub()
                                   If bottone.FindForm() Is Nothing OrElse Not bottone.FindForm().Visible Then Exit Sub
                                   visto += 1
                                   ' The first two ticks after the dialog appears are skipped,
                                   ' about 600 ms, so the list is read after it has been filtered.
                                   If visto < 3 Then Exit Sub ' l'elenco si filtra dopo che il dialogo si mostra
                                   ' The timer stops before choosing, so each call answers the
                                   ' dialog only once.
                                   timer.Stop()
                                   nome.Text = scelta(elenco.Items.Cast(Of ListViewItem).Select(Function(x) x.Text).ToList)
                                   ' An empty choice presses Cancel; any other name is typed and
                                   ' confirmed.
                                   If nome.Text = "" Then CType(campo("cancelButton"), Button).PerformClick() Else bottone.PerformClick()
                               End Sub
        timer.Start()
        Try
            ' The action runs inside ConMessaggi with the given answer, and its return value is
            ' returned to the caller.
            Return ConMessaggi(azione, risposta)
        Finally
            timer.Dispose()
        End Try
    End Function

    <Fact>
    Public Sub ImportListiniElencaIFileXlsx()
        Dim cartella = Path.Combine(Path.GetTempPath(), "guasti4-listini")
        Directory.CreateDirectory(cartella)
        Using wb As New ClosedXML.Excel.XLWorkbook()
            wb.AddWorksheet("Listino").Cell(1, 1).Value = "Codice"
            wb.SaveAs(Path.Combine(cartella, "listino.xlsx"))
        End Using
        Dim elencati As New List(Of String)
        Dim scelto = ""
        Dim menu As New frmmenu
        ConMaschera(Of frmlistiniimport)(Sub() menu.ToolStripMenuItem28.PerformClick(),
            Sub(f)
                f.OpenFileDialog1.InitialDirectory = cartella
                ConFile(f.OpenFileDialog1, Function(x)
                                               elencati = x
                                               Return If(x.FirstOrDefault(Function(n) n.StartsWith("listino")), "")
                                           End Function, Sub() f.Button1.PerformClick())
                scelto = f.nomefiletxt.Text
            End Sub)
        menu.Dispose()
        Assert.Contains(elencati, Function(n) n.StartsWith("listino"))
        Assert.Equal(Path.Combine(cartella, "listino.xlsx"), scelto)
    End Sub

    <Fact>
    Public Sub ImportListiniTestoDopoLAnteprimaCreaGliArticoli()
        Conn.Execute("delete from magazz where codice='LST02'")
        Dim cartella = Path.Combine(Path.GetTempPath(), "guasti5-listini")
        Directory.CreateDirectory(cartella)
        ' The first line is a header; the second holds the article fields separated by tabs.
        File.WriteAllLines(Path.Combine(cartella, "listino.csv"), {"codice", String.Join(vbTab, "LST02", "800", "vite tab", "10", "12", "15", "PZ", "22", "0", "CAT", "ACME", "FAM")})
        ' The form's private Click handlers are invoked by reflection with the form as sender.
        Dim clic = Sub(f As frmlistiniimport, n As String) GetType(frmlistiniimport).GetMethod(n, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
        Dim menu As New frmmenu
        ConMaschera(Of frmlistiniimport)(Sub() menu.ToolStripMenuItem28.PerformClick(),
            Sub(f)
                f.OpenFileDialog1.InitialDirectory = cartella
                ' anteprima del file di testo, poi Import dello stesso file
                ConFile(f.OpenFileDialog1, Function(x) "listino.csv", Sub() clic(f, "Button4_Click"))
                ' The import reuses the file chosen for the preview, and its messages are answered
                ' by ConRisposte.
                ConRisposte(Sub() clic(f, "Button5_Click"))
            End Sub)
        menu.Dispose()
        Assert.Equal("VITE TAB", Valore("select descrizione from magazz where codice='LST02'"))
    End Sub
End Class
