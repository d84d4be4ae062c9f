Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Output jobs through the program's own code: a label PDF (EtichettaPDF) read back from the file;
''' articles exported to Excel and imported back; an e-mail sent to an SMTP server on 127.0.0.1.
''' </summary>
Public Class OutputTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each Fact, so every test starts with the test
    ''' archive open and the parameters freshly loaded.
    ''' </summary>
    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
    End Sub

    <Fact>
    Public Sub EtichettaPdfScritta()
        ' The random name keeps runs apart. The file is only deleted after the assertions pass, so
        ' a failed run leaves its file behind.
        Dim percorso = Path.Combine(Path.GetTempPath(), "etichetta-" & Guid.NewGuid().ToString("N") & ".pdf")
        Dim parametri As New EtichettaPDF.ParametriScheda With {
            .Campi = New List(Of EtichettaPDF.ParametroStampa) From {
                New EtichettaPDF.ParametroStampa With {.NomeCampo = "Cliente", .PosX = 40, .PosY = 60, .FontSize = 12, .Bold = True}},
            .PosizioneBarcodeX = 40, .PosizioneBarcodeY = 200,
            .Lista = New EtichettaPDF.ParametriLista With {.PosizioneYIniziale = 300, .PosizioneXNumero = 60, .PosizioneXTesto = 80, .FontSize = 10, .SpaziaturaRighe = 15}}
        ' "Numero" is not one of the Campi, yet its value is asserted below, so the check also
        ' covers values that reach the page by a route other than the field list.
        Dim valori As New Dictionary(Of String, String) From {{"Cliente", "Rossi Mario"}, {"Numero", "A123"}}
        Dim righe As New List(Of EtichettaPDF.RigaLista) From {New EtichettaPDF.RigaLista With {.Quantita = 3, .Descrizione = "Olio extravergine"}}

        Call New EtichettaPDF().CreaPDF(percorso, parametri, valori, righe)

        ' The assertions read the text back from the written file, so they check what the PDF
        ' really contains.
        Dim testo = TestoPdf(percorso)
        Assert.Contains("Rossi Mario", testo)
        Assert.Contains("A123", testo)
        Assert.Contains("Olio extravergine", testo)
        File.Delete(percorso)
    End Sub

    <Fact>
    Public Sub ArticoliEsportatiInExcelEReimportati()
        ' With AllowUserToAddRows off, the grid holds only the two added rows and no blank new
        ' row.
        Dim griglia As New DataGridView With {.AllowUserToAddRows = False}
        For Each c In {"CODICE", "CODICEBARRE", "DESCRIZIONE", "PREZZO1"}
            griglia.Columns.Add(c.ToLower, c)
        Next
        griglia.Rows.Add("XLPROVA1", "8001234567890", "OLIO EXTRAVERGINE 1L", 9.5D)
        griglia.Rows.Add("XLPROVA2", "8001234567891", "ACETO BALSAMICO", 4.2D)
        Dim nome = Path.Combine(Path.GetTempPath(), "articoli-" & Guid.NewGuid().ToString("N") & ".xlsx")
        ' The file is written by the program's own export, so the import below reads the layout
        ' that the export produces.
        Call New ClassiVarie().EsportaExcel(griglia, nome)

        Dim creato As Boolean
        ' ConMessaggi is given DialogResult.Yes, the answer that lets the import go on past its
        ' questions.
        ConMessaggi(Sub() creato = CreaAnagraficaDaFileExcel(nome, New ProgressBar), DialogResult.Yes)

        Assert.True(creato)
        Assert.Equal("OLIO EXTRAVERGINE 1L", Valore("select descrizione from magazz where codice='XLPROVA1'").ToString)
        ' Prices are compared as doubles to three decimal places, so 4.2 passes even if the stored
        ' value picks up binary rounding.
        Assert.Equal(4.2, CDbl(Valore("select prezzo1 from magazz where codice='XLPROVA2'")), 3)
        ' The barcode is checked through articolibarre joined on the article id. The import has to
        ' put it in that table, linked to the article it created.
        Assert.Equal("XLPROVA1", Valore("select m.codice from articolibarre b join magazz m on m.id=b.idarticolo where b.codicebarre='8001234567890'").ToString)
        File.Delete(nome)
    End Sub

    <Fact>
    Public Sub ImportArticoliExcelSenzaColonnaCodiceNonCreaNulla()
        Dim griglia As New DataGridView With {.AllowUserToAddRows = False}
        griglia.Columns.Add("descrizione", "DESCRIZIONE")
        griglia.Columns.Add("codice", "CODICE")
        ' CODICE is present but is the second column. The import must return False and leave
        ' XLPROVA9 out of magazz.
        griglia.Rows.Add("SENZA CODICE PRIMA", "XLPROVA9")
        Dim nome = Path.Combine(Path.GetTempPath(), "articoli-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Call New ClassiVarie().EsportaExcel(griglia, nome)

        Assert.False(CreaAnagraficaDaFileExcel(nome, New ProgressBar))
        Assert.Null(Valore("select id from magazz where codice='XLPROVA9'"))
        File.Delete(nome)
    End Sub

    ' An article whose cost alone changes, the price column coming first, is in the list of
    ' changed articles shown after the import.
    <Fact>
    Public Sub ImportArticoliExcelElencaIlSoloCostoCambiato()
        ' Deleting first makes the insert work on every rerun and fixes the starting cost at 3.
        Conn.Execute("delete from magazz where codice='XLPROVA5'")
        Conn.Execute("insert into magazz (codice,descrizione,prezzo1,costo) values ('XLPROVA5','OLIO DI SEMI',9.5,3)")
        Dim griglia As New DataGridView With {.AllowUserToAddRows = False}
        For Each c In {"CODICE", "DESCRIZIONE", "PREZZO1", "COSTO"}
            griglia.Columns.Add(c.ToLower, c)
        Next
        ' Only the cost changes, from 3 to 4. Description and price are the same as in the
        ' database.
        griglia.Rows.Add("XLPROVA5", "OLIO DI SEMI", 9.5D, 4D)
        Dim nome = Path.Combine(Path.GetTempPath(), "articoli-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Call New ClassiVarie().EsportaExcel(griglia, nome)

        Dim elencati As New List(Of String)
        ' The import runs inside ConMaschera(Of FrmElenco), so the list form it opens is read
        ' before closing. The codes are taken from its "Codice" column, skipping the grid's new
        ' row.
        ConMessaggi(Sub() ConMaschera(Of FrmElenco)(Sub() CreaAnagraficaDaFileExcel(nome, New ProgressBar),
            Sub(el) elencati.AddRange(el.griglia.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("Codice").Value)))), DialogResult.Yes)

        Assert.Equal({"XLPROVA5"}, elencati.ToArray)
        Assert.Equal(4D, CDec(Valore("select costo from magazz where codice='XLPROVA5'")))
        File.Delete(nome)
    End Sub

    <Fact>
    Public Sub EmailInviataConIParametriSmtpDelProgramma()
        ' Port 0 lets the system pick a free port, which is read back from LocalEndpoint.
        Dim ascolto As New TcpListener(IPAddress.Loopback, 0)
        ascolto.Start()
        Dim porta = CType(ascolto.LocalEndpoint, IPEndPoint).Port
        ' The receiver starts before the program sends, so the listener is already accepting when
        ' the client connects.
        Dim ricevuto = Threading.Tasks.Task.Run(Function() RiceviMessaggio(ascolto))
        Dim credenziali As New Welvovik0.MailCredenziali With {.Mittente = "negozio@prova.it", .Password = "segreta", .SmtpClient = "127.0.0.1", .Port = porta, .EnableSsl = False}
        ' The credentials go into parametrigenerali as JSON. CaricaParametri then reloads them so
        ' the sending code uses this local server.
        Conn.Execute("update parametrigenerali set MailCredenziali='" & mylibreria.Rp(Newtonsoft.Json.JsonConvert.SerializeObject(credenziali)) & "'")
        CaricaParametri()

        Dim scheda As New Form
        ' The body's <<cliente>> placeholder is filled from the form's control named "Cliente".
        ' The expected text shows the lookup ignores case.
        scheda.Controls.Add(New TextBox With {.Name = "Cliente", .Text = "Rossi Mario"})
        ' The second recipient has no @. The asserts require that only the valid address gets a
        ' RCPT TO and that the invalid one appears nowhere in the session.
        mylibreria.InvioEmailFileMessaggio("cliente@prova.it;senza-chiocciola", "Sollecito di pagamento", "Gentile <<cliente>>, le scriviamo", scheda, Senddirect:=True)

        ' Wait fails the test after ten seconds instead of hanging if no message arrives.
        Assert.True(ricevuto.Wait(10000))
        ascolto.Stop()
        Assert.Contains("MAIL FROM:<negozio@prova.it>", ricevuto.Result)
        Assert.Contains("RCPT TO:<cliente@prova.it>", ricevuto.Result)
        Assert.DoesNotContain("senza-chiocciola", ricevuto.Result)
        Assert.Contains("Subject: Sollecito di pagamento", ricevuto.Result)
        Assert.Contains("Gentile Rossi Mario, le scriviamo", ricevuto.Result)
    End Sub

End Class
