Imports ADODB

' Scheda prodotto Prestashop: legge e scrive il database MySQL del negozio indicato in assets\prestashop.ini.
Public Class FRMprestashop
    ''' <summary>
    ''' Set only by connect. config, Esegui and the click handlers all use it without opening it, so
    ''' connect must have returned "OK" before any of them runs.
    ''' </summary>
    Private ConnMysql As ConnectionClass

    ''' <summary>
    ''' Reads server, user, database and password from assets\prestashop.ini in the application
    ''' folder through LeggiFileIni, then opens the connection on port 3306. Any failure, such as a
    ''' missing file or an unreachable server, becomes "KO", and the exception is dropped.
    ''' </summary>
    Public Function connect() As String
        Try
            Dim iniFile() As String = System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\assets\prestashop.ini")
            ConnMysql = New ConnectionClass
            ConnMysql.CursorLocation = CursorLocationEnum.adUseClient
            ConnMysql.Open("driver={MySQL ODBC 5.1 Driver};server=" & LeggiFileIni(iniFile, "server_mysql") & ";user=" & LeggiFileIni(iniFile, "userName_mysql") & ";database=" & LeggiFileIni(iniFile, "DatabaseName_mysql") & ";port=3306;password=" & LeggiFileIni(iniFile, "password_mysql"))
            Return "OK"
        Catch ex As Exception
            Return "KO"
        End Try
    End Function

    ''' <summary>
    ''' One recordset is reused for both queries, so it must be closed before being opened again.
    ''' Only language 1 is read. Categories with id 2 or less are left out of the tree.
    ''' </summary>
    Public Sub config()
        Dim rs As New Recordset
        c_attr_group_p.Items.Clear()
        c_attr_group_s.Items.Clear()
        rs.Open("select name from ps_attribute_group_lang where id_lang=1 order by id_attribute_group", ConnMysql, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        Do While rs.EOF = False
            c_attr_group_p.Items.Add(rs.Fields("name").Value)
            c_attr_group_s.Items.Add(rs.Fields("name").Value)
            rs.MoveNext()
        Loop
        rs.Close()
        listado_categorias.Nodes.Clear()
        rs.Open("select ps_category.id_category,name from ps_category inner join ps_category_lang on ps_category.id_category=ps_category_lang.id_category where id_lang=1 and ps_category.id_category>2 order by ps_category.id_category", ConnMysql, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
        Do While rs.EOF = False
            ' The node key is the category id as text. IdCategoria turns Nodo.Name back into a
            ' Long.
            listado_categorias.Nodes.Add(rs.Fields("id_category").Value.ToString, rs.Fields("name").Value)
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>
    ''' Compares categoria_txt with each node text, ignoring case, and returns the key of the first
    ''' match. With no match it returns 2, an id the tree never holds because config loads only ids
    ''' above 2.
    ''' </summary>
    Private Function IdCategoria() As Long
        For Each Nodo As TreeNode In listado_categorias.Nodes
            If Nodo.Text.ToLower = categoria_txt.Text.ToLower Then Return CLng(Nodo.Name)
        Next
        Return 2
    End Function

    ''' <summary>
    ''' Each value fills the next "?" in order, so the number and order of valori must match the
    ''' placeholders. The recordset from Execute is read only by the attribute lookup.
    ''' </summary>
    Private Function Esegui(sql As String, ParamArray valori() As Object) As Recordset
        Dim cmd As New Command
        cmd.ActiveConnection = ConnMysql
        cmd.CommandText = sql
        For Each v In valori
            cmd.Parameters.Append(cmd.CreateParameter(Value:=v))
        Next
        Return cmd.Execute()
    End Function

    Public Sub btn_aggiungiprodotto_click(sender As Object, e As EventArgs)
        ' Val reads a dot as the decimal separator and stops at the first character it cannot
        ' read, so commas are changed first. For example, "12,50" gives 12.5, and "abc" gives 0.
        Dim prezzo As Double = Val(prezzoweb.Text.Replace(",", "."))
        Dim quantita As Long = Val(quantitaweb.Text)
        Dim categoria As Long = IdCategoria()
        Esegui("insert into ps_product (id_category_default,reference,ean13,price,quantity,active,date_add) values (?,?,?,?,?,1,now())", categoria, codice_txt.Text, ean_txt.Text, prezzo, quantita)
        ' The new product id is taken as the highest id_product. Every insert below uses it.
        Dim Id As Long = PrimoCampoPrimoRecord("select id_product from ps_product order by id_product desc", ConnMysql)
        ' link_rewrite is the name lower-cased with spaces turned into hyphens. For example, "Blue
        ' Shirt" becomes "blue-shirt". Other characters are kept as they are.
        Esegui("insert into ps_product_lang (id_product,id_shop,id_lang,name,description,link_rewrite) values (?,1,1,?,?,?)", Id, nomeprodotto.Text, note_txt.Text, nomeprodotto.Text.ToLower.Replace(" ", "-"))
        Esegui("insert into ps_product_shop (id_product,id_shop,id_category_default,price,active,date_add) values (?,1,?,?,1,now())", Id, categoria, prezzo)
        Esegui("insert into ps_category_product (id_category,id_product,position) values (?,?,0)", categoria, Id)
        ' The stock row for the product as a whole uses attribute 0. Each combination below gets
        ' its own row under its own id.
        Esegui("insert into ps_stock_available (id_product,id_product_attribute,id_shop,quantity) values (?,0,1,?)", Id, quantita)
        ' Each filled grid row becomes one combination. Column 0 holds the attribute name and
        ' "stock" holds the quantity. The new-row placeholder is skipped.
        For Each Riga As DataGridViewRow In opciones.Rows
            If Not Riga.IsNewRow Then
                Esegui("insert into ps_product_attribute (id_product,reference,quantity) values (?,?,?)", Id, codice_txt.Text, Val(Riga.Cells("stock").Value))
                Dim IdPa As Long = PrimoCampoPrimoRecord("select id_product_attribute from ps_product_attribute order by id_product_attribute desc", ConnMysql)
                Dim rsAttr As Recordset = Esegui("select id_attribute from ps_attribute_lang where name=?", Riga.Cells(0).Value)
                ' When the name matches no attribute, the link is not written, but the combination
                ' and its stock row are still inserted.
                If rsAttr.EOF = False Then Esegui("insert into ps_product_attribute_combination (id_attribute,id_product_attribute) values (?,?)", rsAttr.Fields("id_attribute").Value, IdPa)
                Esegui("insert into ps_stock_available (id_product,id_product_attribute,id_shop,quantity) values (?,?,1,?)", Id, IdPa, Val(Riga.Cells("stock").Value))
            End If
        Next
        ' Only an image record marked as cover is inserted. No file is copied here.
        If timagen_principal.Text <> "" Then Esegui("insert into ps_image (id_product,position,cover) values (?,1,1)", Id)
        ' Writing the id back means a later save through btn_salva updates this product instead of
        ' adding another.
        idprodotto.Text = Id
    End Sub

    ''' <summary>
    ''' Updates price and quantity on the product, shop and attribute-0 stock rows. Stock rows of
    ''' combinations are left as they are.
    ''' </summary>
    Public Sub btn_aggiornaquantita_Click(sender As Object, e As EventArgs)
        Dim prezzo As Double = Val(prezzoweb.Text.Replace(",", "."))
        Esegui("update ps_product set price=?,quantity=? where id_product=?", prezzo, Val(quantitaweb.Text), Val(idprodotto.Text))
        Esegui("update ps_product_shop set price=? where id_product=?", prezzo, Val(idprodotto.Text))
        Esegui("update ps_stock_available set quantity=? where id_product=? and id_product_attribute=0", Val(quantitaweb.Text), Val(idprodotto.Text))
    End Sub

    ''' <summary>
    ''' Deletes every row of each product table, so all products in the database are removed, not
    ''' only those created from this form.
    ''' </summary>
    Public Sub btn_azzeraprodotti_Click(sender As Object, e As EventArgs)
        For Each Tabella In {"ps_product", "ps_product_lang", "ps_product_shop", "ps_category_product", "ps_stock_available", "ps_product_attribute", "ps_product_attribute_combination", "ps_image"}
            ConnMysql.Execute("delete from " & Tabella)
        Next
    End Sub

    ''' <summary>
    ''' Removes categories above id 2 from all four category tables, then reloads the combos and
    ''' tree through config.
    ''' </summary>
    Public Sub Elimknacategorie_Click(sender As Object, e As EventArgs)
        For Each Tabella In {"ps_category", "ps_category_lang", "ps_category_group", "ps_category_shop"}
            ConnMysql.Execute("delete from " & Tabella & " where id_category>2")
        Next
        config()
    End Sub

    Private Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        ' An id of 0, empty or not numeric, means insert, and anything else means update of that
        ' id. The form closes in both cases.
        If Val(idprodotto.Text) = 0 Then btn_aggiungiprodotto_click(sender, e) Else btn_aggiornaquantita_Click(sender, e)
        Close()
    End Sub
End Class
