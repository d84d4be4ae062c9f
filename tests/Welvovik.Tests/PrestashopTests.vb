Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Prestashop: il database del negozio è indicato da assets\prestashop.ini; qui le sue
''' tabelle ps_* stanno nel database di prova welvovik_test su 127.0.0.1.
''' </summary>
Public Class PrestashopTests

    ''' <summary>
    ''' The it-IT culture gives the decimal comma, so text such as "10,5" in the product tests is
    ''' read as 10.5. xUnit builds a new instance for each test, so this setup runs again before
    ''' every test.
    ''' </summary>
    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Dim dir = My.Application.Info.DirectoryPath
        ApriArchivioDiProva()
        CaricaParametri()
        ' Falls back to the program folder when the loaded parameters leave the archive path
        ' empty, so the image files written by the tests have a location.
        If PercorsoArchivio = "" Then PercorsoArchivio = dir
        Dim ini = {"server_mysql=127.0.0.1", "DatabaseName_mysql=welvovik_test", "userName_mysql=welvovik", "password_mysql=welvovik"}
        ' Creating the assets folder first keeps the ini writes from failing on a fresh output
        ' folder. It also restores the ini after the missing-ini test deletes it.
        Directory.CreateDirectory(Path.Combine(dir, "assets"))
        File.WriteAllLines(Path.Combine(dir, "assets", "prestashop.ini"), ini)
        File.WriteAllLines(dir & "\assets\prestashop.ini", ini)
        ' "create table if not exists" lets every test instance run this list without error. Rows
        ' are not removed here; each test deletes the rows it depends on.
        For Each comando In {
            "create table if not exists ps_attribute_group_lang (id_attribute_group int, id_lang int, name varchar(128))",
            "create table if not exists ps_attribute (id_attribute int auto_increment primary key, id_attribute_group int, color varchar(32), position int)",
            "create table if not exists ps_attribute_lang (id_attribute int, id_lang int, name varchar(128))",
            "create table if not exists ps_attribute_shop (id_attribute int, id_shop int)",
            "create table if not exists ps_category (id_category int auto_increment primary key, id_parent int, id_shop_default int, active int, level_depth int)",
            "create table if not exists ps_category_lang (id_category int, id_lang int, name varchar(128), link_rewrite varchar(128))",
            "create table if not exists ps_category_group (id_category int, id_group int)",
            "create table if not exists ps_category_shop (id_category int, id_shop int)",
            "create table if not exists ps_product (id_product int auto_increment primary key, id_category_default int, reference varchar(64), ean13 varchar(13), price decimal(20,6), quantity int, active int, date_add datetime)",
            "create table if not exists ps_product_lang (id_product int, id_shop int, id_lang int, name varchar(128), description text, link_rewrite varchar(128))",
            "create table if not exists ps_product_shop (id_product int, id_shop int, id_category_default int, price decimal(20,6), active int, date_add datetime)",
            "create table if not exists ps_category_product (id_category int, id_product int, position int)",
            "create table if not exists ps_stock_available (id_product int, id_product_attribute int, id_shop int, quantity int)",
            "create table if not exists ps_product_attribute (id_product_attribute int auto_increment primary key, id_product int, reference varchar(64), quantity int)",
            "create table if not exists ps_product_attribute_combination (id_attribute int, id_product_attribute int)",
            "create table if not exists ps_image (id_image int auto_increment primary key, id_product int, position int, cover int)"}
            Conn.Execute(comando)
        Next
    End Sub

    ' Chiude i messaggi con Sì/OK mentre azione gira.
    Friend Shared Messaggi As New List(Of String)

    ''' <summary>
    ''' Runs azione while a WinForms timer polls every 200 ms for a visible message box and answers
    ''' it. Because this timer ticks on the UI thread, it also fires inside the modal loop a message
    ''' box runs, so the blocked call can return.
    ''' </summary>
    Friend Shared Sub ConfermaMessaggi(azione As Action)
        Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               ' Takes the most recently opened visible form whose type name
                               ' contains "MessageBox". When none is open, the tick does nothing
                               ' and waits for the next one.
                               Dim m = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.GetType().Name.Contains("MessageBox"))
                               If m Is Nothing Then Exit Sub
                               ' Reads the box text through the non-public msgbox_text field. If
                               ' that field is not found, the null-conditional call yields Nothing
                               ' and Convert.ToString stores an empty string. Messaggi is shared
                               ' and is never cleared here, so it keeps the text from every
                               ' earlier call.
                               Messaggi.Add(Convert.ToString(m.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(m)))
                               ' Yes is preferred over closing, so confirmations take their
                               ' positive path. A box with neither Yes nor OK is simply closed.
                               Dim b = m.Controls.OfType(Of Button).FirstOrDefault(Function(x) x.DialogResult = DialogResult.Yes OrElse x.DialogResult = DialogResult.OK)
                               If b IsNot Nothing Then b.PerformClick() Else m.Close()
                           End Sub
        t.Start()
        Try
            azione()
        Finally
            ' The timer is disposed in Finally, so it stops even if azione throws and cannot
            ' answer boxes opened by later code.
            t.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Clears the store tables this test reads, then seeds one size group and category 3, whose
    ''' name matches the local category PST.
    ''' </summary>
    <Fact>
    Public Sub AggiornamentoIncrementaleCreaIlProdottoNelNegozio()
        For Each t In {"ps_product", "ps_product_lang", "ps_product_shop", "ps_category_product", "ps_stock_available", "ps_category", "ps_category_lang", "ps_attribute_group_lang"}
            Conn.Execute("delete from " & t)
        Next
        Conn.Execute("insert into ps_attribute_group_lang values (1,1,'Taglia')")
        ' Category 3 with parent 2 and depth 2 is the store category that the assertions below
        ' expect the new product to be linked to.
        Conn.Execute("insert into ps_category (id_category,id_parent,id_shop_default,active,level_depth) values (3,2,1,1,2)")
        Conn.Execute("insert into ps_category_lang values (3,1,'PSTEST CAT','pstest')")
        Conn.Execute("delete from categoria where codice='PST'")
        Conn.Execute("insert into categoria (codice,descrizione) values ('PST','PSTEST CAT')")
        Conn.Execute("delete from magazz where codice='PSTEST1'")
        ' idprodottoprestashop 0 marks the article as not yet in the store, and articoloecommerce
        ' 1 selects it. esistenza1 7 is the stock the store quantity must match.
        Conn.Execute("insert into magazz (codice,descrizione,codicebarre,esistenza1,prezzo1,categoria,documentofile,note,idprodottoprestashop,articoloecommerce) values ('PSTEST1','MAGLIA PSTEST','8001234567895',7,24.4,'PST','pstest.jpg','',0,1)")
        Directory.CreateDirectory(Path.Combine(PercorsoArchivio, "docum"))
        ' A one-byte dummy image under docum satisfies the documentofile reference pstest.jpg, so
        ' the export has a picture file to send.
        File.WriteAllText(Path.Combine(PercorsoArchivio, "docum", "pstest.jpg"), "x")
        File.WriteAllText(PercorsoArchivio & "\docum\pstest.jpg", "x")

        Dim f As New frmprestashoppanel
        f.Show()
        f.codicearticolo.Text = "PSTEST1"
        f.campoprezzo.Text = "prezzo1"
        f.chk_ivainclusa.Checked = True
        ' Button4 runs the incremental export with the code and price field set above. Any boxes
        ' it shows are confirmed and collected.
        ConfermaMessaggi(Sub() Clic(f.Button4))
        f.Close()

        Dim idps = CInt(PrimoCampoPrimoRecord("select idprodottoprestashop from magazz where codice='PSTEST1'"))
        ' The collected message texts are used as the failure message, so a failed export shows
        ' what the panel reported.
        Assert.True(idps <> 0, String.Join(" | ", Messaggi))
        Assert.Equal("PSTEST1", PrimoCampoPrimoRecord("select reference from ps_product where id_product=" & idps))
        Assert.Equal(3, CInt(PrimoCampoPrimoRecord("select id_category from ps_category_product where id_product=" & idps)))
        Assert.Equal(7, CInt(PrimoCampoPrimoRecord("select quantity from ps_stock_available where id_product=" & idps)))
    End Sub

    ''' <summary>
    ''' With ps_category_lang emptied, the local category PST has no store counterpart. The export
    ''' must list the article in FrmElenco with the anomaly "Categoria inesistente" and leave
    ''' idprodottoprestashop at 0.
    ''' </summary>
    <Fact>
    Public Sub CategoriaAssenteNelNegozioVaInElencoAnomalie()
        Conn.Execute("delete from ps_category_lang")
        Conn.Execute("delete from magazz where codice='PSTEST3'")
        Conn.Execute("insert into magazz (codice,descrizione,esistenza1,prezzo1,categoria,documentofile,note,idprodottoprestashop,articoloecommerce) values ('PSTEST3','SCIARPA PSTEST',2,9,'PST','pstest.jpg','',0,1)")
        Directory.CreateDirectory(Path.Combine(PercorsoArchivio, "docum"))
        File.WriteAllText(Path.Combine(PercorsoArchivio, "docum", "pstest.jpg"), "x")
        File.WriteAllText(PercorsoArchivio & "\docum\pstest.jpg", "x")
        Dim f As New frmprestashoppanel
        f.Show()
        f.codicearticolo.Text = "PSTEST3"
        f.campoprezzo.Text = "prezzo1"
        Dim anomalia As String = Nothing
        ' The listing form opens during the Button4 click. Its first grid row is read in the
        ' Anomalia column while the form is open.
        Aiuti.ConMaschera(Of FrmElenco)(Sub() ConfermaMessaggi(Sub() Clic(f.Button4)), Sub(el) anomalia = Convert.ToString(el.griglia("Anomalia", 0).Value))
        f.Close()
        Assert.Equal("Categoria inesistente", anomalia)
        Assert.Equal(0, CInt(PrimoCampoPrimoRecord("select idprodottoprestashop from magazz where codice='PSTEST3'")))
    End Sub

    ''' <summary>
    ''' Uses the product form directly. The connection reads the ini written in the constructor, so
    ''' connect must answer "OK" before config and the buttons are used.
    ''' </summary>
    <Fact>
    Public Sub SchedaAggiornaQuantitaEAzzeraProdotti()
        Dim s As New FRMprestashop
        Assert.Equal("OK", s.connect())
        s.config()
        s.codice_txt.Text = "PSTEST2"
        s.nomeprodotto.Text = "PROVA"
        ' "10,5" relies on the it-IT culture set in the constructor.
        s.prezzoweb.Text = "10,5"
        s.quantitaweb.Text = "3"
        s.btn_aggiungiprodotto_click(Nothing, EventArgs.Empty)
        ' The id of the product just added is read back from the form and used to find its stock
        ' row.
        Dim id = s.idprodotto.Text
        s.quantitaweb.Text = "9"
        s.btn_aggiornaquantita_Click(Nothing, EventArgs.Empty)
        ' id_product_attribute 0 selects the stock row of the product itself, not of a
        ' combination. 9 is the quantity typed after the first insert with 3.
        Assert.Equal(9, CInt(PrimoCampoPrimoRecord("select quantity from ps_stock_available where id_product_attribute=0 and id_product=" & id)))
        s.btn_azzeraprodotti_Click(Nothing, EventArgs.Empty)
        Assert.Equal(0, CInt(PrimoCampoPrimoRecord("select count(*) from ps_product")))
        s.Dispose()
    End Sub

    ''' <summary>
    ''' Removes the ini that the constructor wrote, so the connection has no settings and must
    ''' answer "KO".
    ''' </summary>
    <Fact>
    Public Sub SchedaSenzaFileIniRispondeKO()
        Dim dir = My.Application.Info.DirectoryPath
        File.Delete(Path.Combine(dir, "assets", "prestashop.ini"))
        File.Delete(dir & "\assets\prestashop.ini")
        Assert.Equal("KO", New FRMprestashop().connect())
    End Sub

    <Fact>
    Public Sub AnalisiTabelleDalMenuContaIRecordDelNegozio()
        Conn.Execute("delete from ps_image")
        ' Two image rows give the expected record count of 2 for ps_image in the analysis grid.
        Conn.Execute("insert into ps_image (id_product,position,cover) values (1,1,1),(1,2,0)")
        Dim menu As New frmmenu
        Dim conteggio As Object = Nothing
        Aiuti.ConMaschera(Of frmprestashopAnalisi)(
            Sub() menu.AnalisiToolStripMenuItem.PerformClick(),
            Sub(f)
                ConfermaMessaggi(Sub() f.Button1.PerformClick())
                ' Finds the grid row whose table_name is ps_image and reads its recordcount. First
                ' throws if the analysis did not list that table.
                conteggio = f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("table_name").Value) = "ps_image").Cells("recordcount").Value
            End Sub)
        menu.Dispose()
        Assert.Equal(2L, CLng(conteggio))
    End Sub

    <Fact>
    Public Sub PannelloDalMenuEsegueIlComandoSulNegozio()
        Conn.Execute("delete from ps_stock_available where id_product=77")
        ' Product 77 starts at quantity 1, so a final value of 5 can only come from the statement
        ' run through the panel.
        Conn.Execute("insert into ps_stock_available (id_product,id_product_attribute,id_shop,quantity) values (77,0,1,1)")
        Dim menu As New frmmenu
        Aiuti.ConMaschera(Of frmprestashoppanel)(
            Sub() menu.InviaSuPrestashopToolStripMenuItem.PerformClick(),
            Sub(f)
                f.TestoG1.Text = "update ps_stock_available set quantity=5 where id_product=77"
                ' Button6 runs the SQL text typed in TestoG1 against the store database.
                ConfermaMessaggi(Sub() f.Button6.PerformClick())
            End Sub)
        menu.Dispose()
        Assert.Equal(5, CInt(PrimoCampoPrimoRecord("select quantity from ps_stock_available where id_product=77")))
    End Sub
End Class
