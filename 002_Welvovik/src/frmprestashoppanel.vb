Imports ADODB

Public Class frmprestashoppanel
    ''' <summary>
    ''' After a Yes answer, FRMprestashop must connect first; a "KO" result stops the handler before
    ''' anything is deleted. Then config runs and FRMprestashop's own btn_azzeraprodotti_Click
    ''' handler is called. Finally every local article's idprodottoprestashop is reset, so the next
    ''' Button4 run adds each article again instead of updating it.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim ris As Integer
        ris = MsgBox("Confermi l'azzeramento del catalogo prodotti su Prestashop?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        ' Only an explicit No stops here; any other answer continues to the reset.
        If ris = vbNo Then
            Exit Sub
        End If
        Dim f As New FRMprestashop
        Dim Stringa As String
        Stringa = f.connect
        If Stringa = "KO" Then
            Cursor = Cursors.Default
            MsgBox("Errore di connessione al database", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Return
        End If

        ' Every handler that uses FRMprestashop calls connect, checks for "KO" and then calls
        ' config, in that order, before calling any of its handlers.
        f.config()

        f.btn_azzeraprodotti_Click(sender, e)


        ' There is no WHERE clause, so every magazz row loses its link to a shop product, even
        ' rows the handler above may not have touched.
        Conn.Execute("update magazz set idprodottoprestashop=0")
        MsgBox("Operazione completata", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
    End Sub


    ''' <summary>
    ''' Quantity and product sync. It selects the local articles to publish and makes sure every
    ''' size name exists as a shop attribute. Then, for each article, it fills FRMprestashop's
    ''' fields and either adds the product, updates its quantity or opens the form for manual
    ''' handling. Articles with a missing image or an unknown category are skipped and listed in a
    ''' FrmElenco grid at the end.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        Dim Ris As Integer
        Ris = MsgBox("Confermi l'aggiornamento delle quantità dei prodotti su Prestashop?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Ris = vbNo Then
            Exit Sub

        End If
        Dim rec As New Recordset
        Dim rsCaratt As New Recordset
        Dim RsQta As New Recordset
        Dim rsCar As New Recordset
        Dim rsTmp As New Recordset
        Dim Nodo As TreeNode, Categoria As String


        Dim Elenco As New FrmElenco

        ' The column names given here are the keys used at 264-267 to fill anomaly rows, so they
        ' must match exactly.
        Elenco.Flag = "anagraficaarticolo"
        Elenco.griglia.Rows.Clear()
        Elenco.griglia.ColumnCount = 0
        Elenco.griglia.Columns.Add("id", "id")
        Elenco.griglia.Columns.Add("codice", "Codice")
        Elenco.griglia.Columns.Add("Descrizione", "Descrizione")
        Elenco.griglia.Columns.Add("Anomalia", "Anomalia")

        Dim indice As Integer
        Dim Stringa As String
        Dim strSQL As String

        ' Starting at -1, indice is raised before each anomaly row is added, so it always holds
        ' the index of the last row added; 277 shows the grid only when it is above -1.
        indice = -1
        Stringa = ""

        Cursor = Cursors.WaitCursor

        Dim Msg As Integer

        strSQL = "Select ° from magazz"

        ' Only articles with a non-empty documentofile are read. The left join keeps articles
        ' whose category code has no match; their null CATEGORIA_DESCRIZIONE becomes an empty
        ' string through ToString and then fails the category check.
        strSQL = "Select magazz.*,categoria.descrizione as CATEGORIA_DESCRIZIONE from magazz left join categoria on magazz.categoria=categoria.codice where documentofile<>'' "

        ' With the box unchecked, any article that has at least one magazztaglie row is left out
        ' entirely.
        If chktagliacolore.Checked = False Then
            strSQL = strSQL & " and magazz.id not in (Select idarticolo from magazztaglie)"
        End If

        If chksoloarticoliecommerce.Checked Then
            ' The column is appended with no comparison, so the database must accept
            ' magazz.articoloecommerce on its own as a true/false condition.
            strSQL = strSQL & " and magazz.articoloecommerce"
        End If


        If codicearticolo.Text <> "" Then
            ' With a code entered, the run is limited to the one article whose code matches
            ' exactly.
            strSQL = strSQL & " and magazz.codice='" & Rp(codicearticolo.Text) & "'"
        End If

        ' Articles with zero or negative esistenza1 are never sent, so their quantity in the shop
        ' is not changed by this handler.
        strSQL = strSQL & " and esistenza1>0"


        ' A static cursor makes RecordCount available before the loop; both the progress bar
        ' maximum and the 1000-row prompt depend on it.
        rec.Open(strSQL, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ' When the result is empty the bar keeps its previous maximum and the main loop at 160
        ' does not run.
        If rec.BOF = False Then
            ProgressBar1.Maximum = rec.RecordCount
            ProgressBar1.Value = 0

        End If
        ' For example, 1500 matching articles trigger the prompt. Cancel closes rec and leaves
        ' before any shop connection is opened.
        If rec.RecordCount > 1000 Then
            Msg = MsgBox(rec.RecordCount & " righe da visualizzare. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel)
            If Msg = MsgBoxResult.Cancel Then
                Cursor = Cursors.Default
                rec.Close()
                Exit Sub
            End If
        End If
        Cursor = Cursors.WaitCursor
        Dim F1 As New FRMprestashop

        Dim Stringa2 As String
        Stringa2 = F1.connect
        If Stringa2 = "KO" Then
            Cursor = Cursors.Default
            MsgBox("Errore di connessione al database", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Return
        End If
        F1.config()

        ' The Nodes of this collection, built from F1.listado_categorias, are the only reference
        ' used at 208 to decide whether an article's category exists.
        Dim treeview As New TreeVewNodeCollection(F1.listado_categorias)

        Dim iniFile() As String
        ' The ini file is read from the assets folder next to the executable; a missing file
        ' throws here, because nothing is caught.
        iniFile = System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\assets\prestashop.ini")

        Dim databasemysql As String
        Dim servermysql As String
        Dim usernamemysql As String
        Dim passwordmysql As String
        databasemysql = LeggiFileIni(iniFile, "DatabaseName_mysql")
        servermysql = LeggiFileIni(iniFile, "server_mysql")
        usernamemysql = LeggiFileIni(iniFile, "userName_mysql")
        passwordmysql = LeggiFileIni(iniFile, "password_mysql")

        Dim ConnMysql As New ConnectionClass
        'apro il db mysql di prestashop
        StringaConnessioneMySql = ""
        ' StringaConnessioneMySql is not declared in this handler, so the assembled string, with
        ' the port fixed at 3306, stays set after it returns.
        StringaConnessioneMySql = StringaConnessioneMySql & "driver={MySQL ODBC 5.1 Driver};"
        StringaConnessioneMySql = StringaConnessioneMySql & "server=" & servermysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "user=" & usernamemysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "database=" & databasemysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "port=3306;"
        StringaConnessioneMySql = StringaConnessioneMySql & "password=" & passwordmysql
        ConnMysql.Open(StringaConnessioneMySql)


        ' Size pass. It runs before the product loop so every size name exists as an attribute
        ' first. It scans the sizes of all articles, not only the ones selected above. A size
        ' shared by several articles is inserted once, because later lookups find the row added by
        ' the first.
        rsTmp.Open("Select * from magazztaglie where taglia<>''", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do While rsTmp.EOF = False
            rsCaratt.Open("Select * from ps_attribute_lang where name='" & Rp(rsTmp.Fields("taglia").Value) & "'", ConnMysql, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If rsCaratt.BOF = True Then
                'lo aggiungo sia a ps_attribute, lang e shop
                ConnMysql.Execute("insert into ps_attribute (id_attribute_group,color,position) values (1,'',0)")
                Dim Id As Long
                Id = PrimoCampoPrimoRecord("select id_attribute from ps_attribute order by id_attribute desc", ConnMysql)
                ' Language 1 and shop 1 are fixed, so the name and the shop link are written only
                ' for those ids.
                ConnMysql.Execute("insert into ps_attribute_lang (id_attribute,id_lang,name) values (" & Id & ",1,'" & Rp(rsTmp.Fields("taglia").Value) & "')")
                ConnMysql.Execute("insert into ps_attribute_shop (id_Attribute,id_shop) values (" & Id & ",1)")

            End If
            rsCaratt.Close()
            rsTmp.MoveNext()

        Loop

        rsTmp.Close()
        Dim anomalia As String = ""

        ' F1 is reused for every article; its text boxes serve as input to the F1 handler called
        ' at 250 or 255.
        Do While rec.EOF = False

            ' anomalia collects the reasons to skip this article; it must be empty for the article
            ' to be sent.
            anomalia = ""

            ProgressBar1.Value += 1

            ' An idprodottoprestashop of 0 means the article was never added to the shop.
            F1.idprodotto.Text = rec.Fields("idprodottoprestashop").Value.ToString
            F1.nomeprodotto.Text = rec.Fields("Descrizione").Value.ToString
            F1.ean_txt.Text = rec.Fields("codicebarre").Value.ToString
            F1.descrizioneweb.Text = rec.Fields("Descrizione").Value.ToString
            F1.quantitaweb.Text = rec.Fields("esistenza1").Value.ToString
            Dim Aliquota As Single
            ' Example: if CercaCodiceIva returns 22, Aliquota = 22/100 + 1 = 1.22.
            Aliquota = CercaCodiceIva(Nulloto0(rec.Fields("CODICEIVA").Value)) / 100 + 1
            ' campoprezzo.Text names the price column, so it must match a magazz column or Fields
            ' throws. When unchecked, VAT is removed: a price of 12.20 with Aliquota 1.22 is sent
            ' as 10.
            If chk_ivainclusa.Checked = True Then
                F1.prezzoweb.Text = rec.Fields(campoprezzo.Text).Value
            Else
                F1.prezzoweb.Text = rec.Fields(campoprezzo.Text).Value / Aliquota
            End If


            F1.codice_txt.Text = rec.Fields("codice").Value
            F1.note_txt.Text = ""
            ' The description is built from the first magazzhtml row for the article, if there is
            ' one, followed by the article's note.
            rsTmp.Open("sELECT * FROM magazzhtml WHERE IDARTICOLO=" & rec.Fields("ID").Value, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If rsTmp.BOF = False Then
                F1.note_txt.Text = rsTmp.Fields("html").Value
            End If
            rsTmp.Close()
            F1.note_txt.Text &= rec.Fields("note").Value


            ' An empty field and a missing file give the same message. Its trailing " - " lets the
            ' category message follow it.
            If rec.Fields("documentofile").Value <> "" Then
                If System.IO.File.Exists(PercorsoArchivio & "\docum\" & rec.Fields("documentofile").Value) = True Then
                    F1.timagen_principal.Text = PercorsoArchivio & "\docum\" & rec.Fields("documentofile").Value
                Else
                    anomalia = "Immagine non presente - "
                End If
            Else
                anomalia = "Immagine non presente - "
            End If


            'VERIFICO SE CATEGORIA ESISTE NEA PANED DI PRESTASHOP


            Categoria = rec.Fields("CATEGORIA_DESCRIZIONE").Value.ToString
            F1.categoria_txt.Text = Categoria
            ' The category matches when its text equals a node's text, ignoring case: "scarpe"
            ' matches "SCARPE". The loop does not stop at the first match, and an empty category
            ' matches only a node with empty text.
            Dim Flag As Boolean
            Flag = False
            For Each Nodo In treeview.Nodes
                If Nodo.Text.ToLower = Categoria.ToLower Then
                    Flag = True
                End If

            Next
            'flag=true la categoria esiste sul codag
            'flag=false la categoria NON esiste sul codag

            'TAGLIE E QUANTITA

            F1.opciones.Rows.Clear()
            ' The grid rows were cleared just above so sizes from the previous article do not
            ' carry over. Only sizes with a positive quantity are loaded.
            rsTmp.Open("Select * from magazztaglie where idarticolo=" & rec.Fields("id").Value & " and quantita>0", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rsTmp.BOF Then

                F1.c_attr_group_p.SelectedIndex = 0
                Do Until rsTmp.EOF

                    ' Columns are created only while the grid has none, so the names taken from
                    ' the two group combo boxes on the first use stay for the whole run.
                    If F1.opciones.Columns.Count = 0 Then
                        F1.opciones.Columns.Add(F1.c_attr_group_p.Text.ToLower, F1.c_attr_group_p.Text)
                        F1.opciones.Columns.Add(F1.c_attr_group_s.Text.ToLower, F1.c_attr_group_s.Text)
                        F1.opciones.Columns.Add("stock", "Stock")
                    End If
                    ' Each row holds the size, an empty second attribute and the stock for that
                    ' size.
                    F1.opciones.Rows.Add(rsTmp.Fields("taglia").Value, "", rsTmp.Fields("quantita").Value)
                    rsTmp.MoveNext()

                Loop
            End If

            rsTmp.Close()

            ' This text is appended, so an article failing both checks reads "Immagine non
            ' presente - Categoria inesistente".
            If Flag = False Then
                'ERRORE CATEGORIA INESISTENTE
                anomalia &= "Categoria inesistente"
            End If




            If anomalia = "" Then
                'SE IL PRODOTTO è GIA NEL SITO LO AGGIORNO
                If rec.Fields("idprodottoprestashop").Value = 0 Then
                    ' For a new article, the product is added and whatever F1.idprodotto.Text
                    ' holds after the add handler returns is saved as the link. The next run then
                    ' takes the update branch instead of adding the article again.
                    F1.btn_aggiungiprodotto_click(sender, e)
                    Conn.Execute("update magazz set idprodottoprestashop=" & F1.idprodotto.Text & " where id=" & rec.Fields("id").Value)
                Else

                    ' With chk_open checked, F1 opens modally for each linked article, and the
                    ' loop waits until it is closed.
                    If Not chk_open.Checked Then
                        F1.btn_aggiornaquantita_Click(sender, e)
                    Else
                        F1.ShowDialog()
                    End If

                End If
            Else
                ' Skipped articles are listed by id, code, description and reason; nothing is sent
                ' to the shop for them.
                indice += 1
                Elenco.griglia.Rows.Add()
                Elenco.griglia("id", indice).Value = rec.Fields("id").Value
                Elenco.griglia("codice", indice).Value = rec.Fields("codice").Value
                Elenco.griglia("Descrizione", indice).Value = rec.Fields("descrizione").Value
                Elenco.griglia("Anomalia", indice).Value = anomalia

            End If


            rec.MoveNext()
        Loop
        rec.Close()
        ConnMysql.Close()
        Cursor = Cursors.Default
        ' The anomaly list appears only if at least one article was skipped, and it is disposed
        ' once closed.
        If indice > -1 Then
            Elenco.ShowDialog()
            Elenco.Dispose()
        End If
        MsgBox("OPERAZIONE COMPLETATA", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)

    End Sub

    Private Sub frmprestashoppanel_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' The price column chosen in campoprezzo is saved on close and restored at 290 on load, so
        ' the choice persists between sessions.
        ScriviValoredefault("campoprezzo", campoprezzo.Text, 0)
    End Sub

    Private Sub frmprestashoppanel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        campoprezzo.Text = LeggiValoredefault("campoprezzo", 0)
    End Sub

    ''' <summary>
    ''' Changes column defaults on several shop tables. CursorLocation is set before Open because it
    ''' has to be in place when the connection opens.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Dim iniFile() As String
        iniFile = System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\assets\prestashop.ini")

        Dim databasemysql As String
        Dim servermysql As String, ConnectionMysql As String
        Dim usernamemysql As String
        Dim passwordmysql As String
        databasemysql = LeggiFileIni(iniFile, "DatabaseName_mysql")
        servermysql = LeggiFileIni(iniFile, "server_mysql")
        usernamemysql = LeggiFileIni(iniFile, "userName_mysql")
        passwordmysql = LeggiFileIni(iniFile, "password_mysql")

        Dim ConnMysql As New ConnectionClass
        'apro il db mysql di prestashop
        StringaConnessioneMySql = ""
        StringaConnessioneMySql = StringaConnessioneMySql & "driver={MySQL ODBC 5.1 Driver};"
        StringaConnessioneMySql = StringaConnessioneMySql & "server=" & servermysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "user=" & usernamemysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "database=" & databasemysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "port=3306;"
        StringaConnessioneMySql = StringaConnessioneMySql & "password=" & passwordmysql
        ConnMysql.CursorLocation = CursorLocationEnum.adUseClient
        ConnMysql.Open(StringaConnessioneMySql)
        ' Error trapping starts only after Open, so a connection failure still raises. From here,
        ' a failing ALTER is skipped and the next one still runs.
        On Error Resume Next

        ConnMysql.Execute("alter table ps_product change column id_tax_rules_group id_tax_rules_group int(11) default 1")
        ConnMysql.Execute("alter table ps_product change column date_upd date_upd datetime default null")

        ConnMysql.Execute("alter table ps_product_shop change column date_upd date_upd datetime default null")

        ConnMysql.Execute("alter table ps_Stock_available change column id_shop_group id_shop_group int(11) default 0")

        ConnMysql.Execute("ALTER TABLE `ps_category` CHANGE COLUMN `date_add` `date_add` DATETIME NULL DEFAULT NULL ,CHANGE COLUMN `date_upd` `date_upd` DATETIME NULL DEFAULT NULL ;")
        ConnMysql.Execute("ALTER TABLE `ps_category` CHANGE COLUMN `link_rewrite` `link_rewrite` varchar(128) DEFAULT '' ")

        ' Normal error raising is restored; the completion message then shows whether or not any
        ' ALTER failed.
        On Error GoTo 0
        MsgBox("Operazione completata", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
    End Sub

    ''' <summary>
    ''' Opens and closes the shop connection only, as a connectivity test. A failure raises from
    ''' Open; success shows the message.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim iniFile() As String
        iniFile = System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\assets\prestashop.ini")

        Dim databasemysql As String
        Dim servermysql As String
        Dim usernamemysql As String
        Dim passwordmysql As String
        databasemysql = LeggiFileIni(iniFile, "DatabaseName_mysql")
        servermysql = LeggiFileIni(iniFile, "server_mysql")
        usernamemysql = LeggiFileIni(iniFile, "userName_mysql")
        passwordmysql = LeggiFileIni(iniFile, "password_mysql")

        Dim ConnMysql As New ConnectionClass
        'apro il db mysql di prestashop
        StringaConnessioneMySql = ""
        StringaConnessioneMySql = StringaConnessioneMySql & "driver={MySQL ODBC 5.1 Driver};"
        StringaConnessioneMySql = StringaConnessioneMySql & "server=" & servermysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "user=" & usernamemysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "database=" & databasemysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "port=3306;"
        StringaConnessioneMySql = StringaConnessioneMySql & "password=" & passwordmysql
        ConnMysql.CursorLocation = CursorLocationEnum.adUseClient
        ConnMysql.Open(StringaConnessioneMySql)
        ConnMysql.Close()

        MsgBox("Operazione completata", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
    End Sub

    ''' <summary>
    ''' Opens FRMprestashop modally, after the same connect and config sequence, and disposes it
    ''' when it is closed.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim F As New FRMprestashop
        Dim Stringa As String
        Stringa = F.connect
        If Stringa = "KO" Then
            Cursor = Cursors.Default
            MsgBox("Errore di connessione al database", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Return
        End If

        F.config()

        F.ShowDialog()
        F.Dispose()

    End Sub

    ''' <summary>
    ''' The MySQL open and close come first, so an unreachable server raises before anything runs.
    ''' Then the text of TestoG1 is executed as a single statement on the connection returned by
    ''' ConnettiAPrestashop.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        Dim iniFile() As String
        iniFile = System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\assets\prestashop.ini")

        Dim databasemysql As String
        Dim servermysql As String
        Dim usernamemysql As String
        Dim passwordmysql As String
        databasemysql = LeggiFileIni(iniFile, "DatabaseName_mysql")
        servermysql = LeggiFileIni(iniFile, "server_mysql")
        usernamemysql = LeggiFileIni(iniFile, "userName_mysql")
        passwordmysql = LeggiFileIni(iniFile, "password_mysql")

        Dim ConnMysql As New ConnectionClass
        'apro il db mysql di prestashop
        StringaConnessioneMySql = ""
        StringaConnessioneMySql = StringaConnessioneMySql & "driver={MySQL ODBC 5.1 Driver};"
        StringaConnessioneMySql = StringaConnessioneMySql & "server=" & servermysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "user=" & usernamemysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "database=" & databasemysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "port=3306;"
        StringaConnessioneMySql = StringaConnessioneMySql & "password=" & passwordmysql
        ConnMysql.Open(StringaConnessioneMySql)
        ConnMysql.Close()
        Dim ConnPs As Connection = ConnettiAPrestashop()
        ConnPs.Execute(TestoG1.Text)
        ConnPs.Close()
        MsgBox("Fatto", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
    End Sub

    ''' <summary>
    ''' Adds to the shop any local category used by at least one article that has no
    ''' ps_category_lang row with the same name. The name lookup ignores id_lang, so a match in any
    ''' language counts as present.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        'aggiorna categorie

        Dim iniFile() As String
        iniFile = System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\assets\prestashop.ini")

        Dim databasemysql As String
        Dim servermysql As String
        Dim usernamemysql As String
        Dim passwordmysql As String
        databasemysql = LeggiFileIni(iniFile, "DatabaseName_mysql")
        servermysql = LeggiFileIni(iniFile, "server_mysql")
        usernamemysql = LeggiFileIni(iniFile, "userName_mysql")
        passwordmysql = LeggiFileIni(iniFile, "password_mysql")

        Dim ConnMysql As New ConnectionClass
        'apro il db mysql di prestashop
        StringaConnessioneMySql = ""
        StringaConnessioneMySql = StringaConnessioneMySql & "driver={MySQL ODBC 5.1 Driver};"
        StringaConnessioneMySql = StringaConnessioneMySql & "server=" & servermysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "user=" & usernamemysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "database=" & databasemysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "port=3306;"
        StringaConnessioneMySql = StringaConnessioneMySql & "password=" & passwordmysql
        ConnMysql.Open(StringaConnessioneMySql)

        Dim rsTmp As New Recordset
        Dim rs As New Recordset
        Dim rs1 As New Recordset
        rsTmp.Open("Select * from categoria where codice in (Select categoria from magazz)", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Do While rsTmp.EOF = False
            rs.Open("Select * from ps_category_lang where name='" & Rp(rsTmp.Fields("descrizione").Value) & "'", ConnMysql, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If rs.BOF = True Then
                'ho trovato una categoria non presente in prestashop
                Dim Id As Long 'Id della categoria da inserire
                ' Each new category is active, with parent 2, level depth 2 and default shop 1.
                ' Its id is read back as the highest id_category, so no other insert may land
                ' between these statements.
                ConnMysql.Execute("insert into ps_category (id_parent,id_shop_default,active,level_depth) values (2,1,1,2)")
                Id = PrimoCampoPrimoRecord("select id_category from ps_category order by id_category desc", ConnMysql)
                ' link_rewrite is the name with spaces replaced by underscores: "Scarpe Donna"
                ' becomes "Scarpe_Donna".
                ConnMysql.Execute("insert into ps_category_lang (id_category,id_lang,name,link_rewrite) values (" & Id & ",1,'" & Rp(rsTmp.Fields("descrizIone").Value) & "','" & Rp(rsTmp.Fields("descrizIone").Value.ToString.Replace(" ", "_")) & "')")
                ' The category is linked to groups 1, 2 and 3.
                For I = 1 To 3
                    ConnMysql.Execute("insert into ps_category_group (id_category,id_group) values (" & Id & "," & I & ")")
                Next
                ConnMysql.Execute("insert into ps_category_shop (id_category,id_shop) values (" & Id & ",1)")
            End If
            rs.Close()


            rsTmp.MoveNext()
        Loop
        rsTmp.Close()
        ConnMysql.Close()

        MsgBox("fatto")
    End Sub

    ''' <summary>
    ''' Runs FRMprestashop's Elimknacategorie_Click handler after the usual connect and config, then
    ''' disposes the form.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        Dim f As New FRMprestashop
        Dim Stringa As String
        Stringa = f.connect
        If Stringa = "KO" Then
            Cursor = Cursors.Default
            MsgBox("Errore di connessione al database", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Return
        End If
        f.config()
        f.Elimknacategorie_Click(sender, e)
        f.Dispose()
        MsgBox("Fatto", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)

    End Sub

    ''' <summary>
    ''' Rebuilds the group 4 specific prices. All ps_specific_price rows are deleted first, so shop
    ''' products whose reference matches no local code end up with no specific price.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        Dim Ris As Integer
        Ris = MsgBox("Confermi l'assegnazione del prezzo specifico al gruppo 4?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Ris = vbNo Then
            Exit Sub
        End If

        Dim iniFile() As String
        iniFile = System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\assets\prestashop.ini")

        Dim databasemysql As String
        Dim servermysql As String
        Dim usernamemysql As String
        Dim passwordmysql As String
        databasemysql = LeggiFileIni(iniFile, "DatabaseName_mysql")
        servermysql = LeggiFileIni(iniFile, "server_mysql")
        usernamemysql = LeggiFileIni(iniFile, "userName_mysql")
        passwordmysql = LeggiFileIni(iniFile, "password_mysql")

        Dim ConnMysql As New ConnectionClass
        'apro il db mysql di prestashop
        StringaConnessioneMySql = ""
        StringaConnessioneMySql = StringaConnessioneMySql & "driver={MySQL ODBC 5.1 Driver};"
        StringaConnessioneMySql = StringaConnessioneMySql & "server=" & servermysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "user=" & usernamemysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "database=" & databasemysql & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "port=3306;"
        StringaConnessioneMySql = StringaConnessioneMySql & "password=" & passwordmysql
        ConnMysql.Open(StringaConnessioneMySql)
        ConnMysql.Execute("delete from  ps_specific_price")
        Dim rs1 As New Recordset
        Dim rs2 As New Recordset
        Dim rsTmp As New Recordset
        rs1.Open("Select * from ps_product", ConnMysql, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Do While rs1.EOF = False
            ' The shop reference is matched against the local codice. If several local rows share
            ' a code, only the first one is used.
            rs2.Open("Select * from magazz where codice='" & Rp(rs1.Fields("reference").Value) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If rs2.BOF = False Then
                'aggiorno il prezzo su prestashop
                Dim ConnPs As Connection = ConnettiAPrestashop()
                ConnPs.Execute("update ps_product set price=" & RValuta(rs2.Fields("prezzolistino").Value) & " where id_product=" & rs1.Fields("id_product").Value)
                ConnPs.Execute("update ps_product_shop set price=" & RValuta(rs2.Fields("prezzolistino").Value) & " where id_product=" & rs1.Fields("id_product").Value)
                ConnPs.Execute("update ps_stock set price=" & RValuta(rs2.Fields("prezzolistino").Value) & " where id_product=" & rs1.Fields("id_product").Value)
                ConnPs.Execute("update ps_stock_mvt set price=" & RValuta(rs2.Fields("prezzolistino").Value) & " where id_product=" & rs1.Fields("id_product").Value)
                ' Unlike Button4, quantities are written whatever their value, including zero or
                ' negative stock.
                ConnPs.Execute("update ps_product set quantity=" & RValuta(rs2.Fields("esistenza1").Value) & " where id_product=" & rs1.Fields("id_product").Value)
                ConnPs.Execute("update ps_stock_available set quantity=" & RValuta(rs2.Fields("esistenza1").Value) & " where id_product=" & rs1.Fields("id_product").Value)
                ConnPs.Close()
                ' The group 4 price is prezzo1 net of VAT: 122 with a 22 rate gives 122 / 1.22 =
                ' 100. The row has from_quantity 1, reduction 0 of type 'amount', and 0 in
                ' from/to.
                ConnMysql.Execute("insert into ps_specific_price (id_specific_price_rule,id_cart,id_product,id_shop,id_shop_group,id_currency,id_country,id_group,id_customer,id_product_attribute,price,from_quantity,reduction,reduction_tax,reduction_type,`from`,`to`) values (0,0," & rs1.Fields("id_product").Value & ",1,0,0,0,4,0,0," & RValuta(rs2.Fields("prezzo1").Value / (1 + CercaCodiceIva(rs2.Fields("codiceiva").Value) / 100)) & ",1,0,1,'amount',0,0)")

            End If
            rs2.Close()

            rs1.MoveNext()
        Loop
        rs1.Close()
        ConnMysql.Close()

        MsgBox("fatto")

    End Sub
End Class
