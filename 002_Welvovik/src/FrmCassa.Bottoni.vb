' Drives the touch panel of a cash register form: category buttons, article buttons filled from
' the magazz table, and top buttons whose Tag selects an action. RiempiBottoniArticoli and
' ClickSuBottoneCategoria both blank every article button and then refill them from magazz.
' RiempiBottoniArticoli places articles by their stored slot and the active category, while
' ClickSuBottoneCategoria places them in description order. Clicking a filled article button adds
' it to the sale through MemorizzaRiga, and right-clicking an empty one binds it to the last
' article rung up. The top buttons switch sub-register, type search shortcuts, close or move the
' sale, or copy it to the vendite list.
Partial Public Class FrmCassa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the article buttons for CategoriaAttiva. Panel1 must hold Categoria_0 to
    ''' Categoria_3, and FlowBottoni must hold a button named Bottonearticolo_n for each slot number
    ''' n the query returns, up to mymassimo.
    ''' </summary>
    Private Sub RiempiBottoniArticoli()
        Dim Perlotto As New ADODB.Recordset
        Dim sql As String
        Dim Bot As Button
        For i As Byte = 0 To 3
            Panel1.Controls("Categoria_" & i.ToString).BackColor = Color.FromArgb(128, 128, 255)
        Next
        ' The letter picks the button index: Asc("A") is 65, so "A" highlights Categoria_0 and "C"
        ' highlights Categoria_2.
        Panel1.Controls("Categoria_" & (Asc(CategoriaAttiva) - 65.ToString)).BackColor = Color.LightBlue
        ' Every button is blanked first, so slots with no article in this category stay empty and
        ' dark.
        For Each oggetto As Button In FlowBottoni.Controls
            Bot = New Button
            Bot = oggetto
            Bot.Text = ""
            Bot.Tag = ""
            Bot.BackColor = Color.DarkSlateBlue
            Bot.ForeColor = Color.White
        Next
        sql = "Select * from magazz where grigliacassa>0 "
        ' Single quotes are doubled to keep the SQL literal valid.
        sql += " and (grigliacassacategoria='" & Replace(CategoriaAttiva, "'", "''") & "'"
        ' Articles with no category set also appear under category A.
        If CategoriaAttiva = "A" Then
            sql += " or grigliacassacategoria=''"
        End If
        sql += ")"
        ' Ordering by slot means that when two articles share a slot, the later one read
        ' overwrites the button.
        sql += " order by grigliacassa"

        Perlotto.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not Perlotto.EOF
            ' Slots above mymassimo are skipped. The slot number itself picks the button, so
            ' grigliacassa 7 fills Bottonearticolo_7.
            If Perlotto("grigliacassa").Value <= mymassimo Then
                Bot = New Button
                Bot = FlowBottoni.Controls.Item("Bottonearticolo_" & Perlotto("grigliacassa").Value)
                ' A custom button caption takes priority over the article description.
                If Trim(Perlotto("Grigliacassatesto").Value) <> "" Then
                    Bot.Text = Perlotto("Grigliacassatesto").Value
                Else
                    Bot.Text = Perlotto("Descrizione").Value
                End If
                ' The click and right-click handlers read the ID back from Tag.
                Bot.Tag = Perlotto("ID").Value
                ' Any error while reading or applying the colour is ignored, and the button keeps
                ' the dark default set above.
                Try
                    ' A non-zero stored colour is read as a packed ARGB integer and gets dark
                    ' text. Zero means the default dark button with white text.
                    If Perlotto("grigliacassacolore").Value <> 0 Then
                        Bot.BackColor = Color.FromArgb(Perlotto("grigliacassacolore").Value)
                        Bot.ForeColor = Color.DarkSlateBlue
                    Else
                        Bot.BackColor = Color.DarkSlateBlue
                        Bot.ForeColor = Color.White
                    End If
                Catch ex As Exception

                End Try
            End If
            Perlotto.MoveNext()
        Loop
        Perlotto.Close()
    End Sub

    ''' <summary>
    ''' Handles the top buttons. Each button's Tag, not its caption, picks the branch.
    ''' </summary>
    Private Sub ClickSuBottoniAlti(sender As Object, e As EventArgs)
        Dim bot As Button
        bot = sender
        Select Case bot.Tag
            Case "F5"
                ' F5 and F8 are replayed as keystrokes so the form's own key handling runs them.
                SendKeys.Send("{f5}")
            Case "F8"
                SendKeys.Send("{f8}")
            ' F1 to F3 switch the active sub-register PlSottoCassa, then redraw its highlight and
            ' reload its sales grid.
            Case "F1"
                PlSottoCassa = 1
                EvidenziaSottoCassa()
                RiempiGrigliaVendite()
            Case "F2"
                PlSottoCassa = 2
                EvidenziaSottoCassa()
                RiempiGrigliaVendite()
            Case "F3"
                PlSottoCassa = 3
                EvidenziaSottoCassa()
                RiempiGrigliaVendite()
            ' These keys are typed into the search box as if from the keyboard. The % is wrapped
            ' in braces because SendKeys treats a bare % as the Alt modifier.
            Case "%"
                RicercaText.Focus()
                SendKeys.Send("{%}")
            Case "/"
                RicercaText.Focus()
                SendKeys.Send("/")
            Case "S"
                RicercaText.Focus()
                SendKeys.Send("S")
            Case "C"
                ' Contanti: the amount typed is the cash given; the change shows in Resto.
                contanti.Text = Format(CdblX(RicercaText.Text), SFormato)
                RicercaText.Text = ""
                RicercaText.Focus()
            Case "M"
                ' Modifica riga: the current line, as a double click on it.
                If Griglia.CurrentRow IsNot Nothing Then Griglia_CellDoubleClick(Griglia, New DataGridViewCellEventArgs(1, Griglia.CurrentRow.Index))
            ' Closes the sale. F9 leaves every flag off, F12 sets NoScontrino, and F11 sets both
            ' NoScontrino and StampaLista. Scarico runs after these flags and TastoPremuto are
            ' set.
            Case "F9", "F11", "F12"
                TastoPremuto = bot.Tag
                NoScarico = False
                NoScontrino = False
                StampaLista = False
                If TastoPremuto = "F12" Then
                    NoScontrino = True
                End If
                If TastoPremuto = "F11" Then
                    NoScontrino = True
                    StampaLista = True
                End If
                Scarico()
                contanti.Text = ""
                RiempiGrigliaVendite()
                RicercaText.Focus()
            Case "F10"
                ' Acts only when the grid is empty. The sub-register's cassa rows are deleted,
                ' then rows held under sub-register 10 are moved into it and reloaded.
                If Griglia.RowCount = 0 Then
                    Conn.Execute("delete  from cassa where cassan=" & Cassan & " and sottocassan=" & PlSottoCassa)
                    Conn.Execute("update cassa set sottocassan=" & PlSottoCassa & " where cassan=" & Cassan & " and sottocassan=" & 10)
                    RiempiGrigliaVendite()
                    ' Scarico then runs with NoScarico, NoScontrino and StampaLista all set.
                    NoScarico = True
                    NoScontrino = True
                    StampaLista = True
                    Scarico()
                    contanti.Text = ""
                    RiempiGrigliaVendite()
                    RicercaText.Focus()
                End If
            Case "I"
                Dim PerVendite, Perart As New ADODB.Recordset
                ' Reads this register's existing vendite rows of type 1. The same recordset then
                ' receives the new rows.
                PerVendite.Open("select * from vendite where tipooperazione=" & 1 & " and cassan=" & Cassan & " and  sottocassan=" & Sottocassan & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' If the list already has rows, the user must confirm appending. Cancel returns
                ' before the final EvidenziaSottoCassa.
                If Not PerVendite.BOF Then
                    If MsgBox("Lista vendite con articoli. Aggiungo?", vbOKCancel + vbQuestion) = vbCancel Then
                        PerVendite.Close()
                        Exit Sub
                    End If
                End If
                Dim Fr As New frmArticoloscarico
                ' Grid columns used: 1 quantity, 2 description, 6 unit price, 7 article ID.
                For i As Integer = 0 To Griglia.RowCount - 1
                    ' The Subtotale row ends the copy. The discount on the row below it goes to
                    ' the dialog as a positive number, so -5.00 becomes 5.
                    If Griglia.Item(2, i).Value = "Subtotale" Then
                        Fr.ScontoL.Text = Math.Abs(CdblX(Griglia.Item(3, i + 1).Value))
                        Exit For
                    End If
                    ' The article is read again only for its code, unit and VAT code. If the ID is
                    ' not found, those fields stay unset and the default VAT code from Parametri
                    ' is used.
                    Perart.Open("select * from magazz where id=" & CdblX(Griglia.Item(7, i).Value), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    PerVendite.AddNew()
                    PerVendite("idarticolo").Value = CdblX(Griglia.Item(7, i).Value)
                    If Not Perart.BOF Then
                        PerVendite("Codice").Value = Perart("Codice").Value
                    End If
                    PerVendite("CassaN").Value = Cassan
                    PerVendite("SottoCassaN").Value = Sottocassan
                    PerVendite("TipoOperazione").Value = 1
                    PerVendite("descrizione").Value = Griglia.Item(2, i).Value
                    ' A blank quantity cell is saved as 1.
                    PerVendite("quantità").Value = IIf(Griglia.Item(1, i).Value.ToString <> "", Griglia.Item(1, i).Value, 1)
                    If Not Perart.BOF Then
                        PerVendite("um").Value = Perart("um1").Value
                    End If
                    ' Line discounts are zeroed; the sale's discount reaches the dialog through
                    ' ScontoL.
                    PerVendite("Sconto1").Value = 0
                    PerVendite("Sconto2").Value = 0
                    PerVendite("Sconto3").Value = 0
                    PerVendite("Sconto4").Value = 0
                    PerVendite("ScontoValore").Value = 0
                    If Not Perart.BOF Then
                        PerVendite("Aliquota").Value = Perart("codiceiva").Value
                    Else
                        PerVendite("Aliquota").Value = Parametri("codiceivadefault").Value
                    End If
                    PerVendite("prezzo_unitario").Value = CdblX(Griglia.Item(6, i).Value)
                    PerVendite.Update()
                    Perart.Close()
                Next
                PerVendite.Close()
                Dim Mytotale = CdblV(GranTotale.Text)
                ' FlagProvenienza marks the dialog's rows as coming from a sale.
                FlagProvenienza = "VENDITA"
                Fr.ShowDialog()
                Fr.Dispose()
                contanti.Text = ""
                RiempiGrigliaVendite()
                RicercaText.Focus()
        End Select
        ' Runs after every branch except a cancelled I.
        EvidenziaSottoCassa()
    End Sub

    ''' <summary>
    ''' Refills the article buttons with every article of the clicked category, in description
    ''' order, ignoring the stored slots.
    ''' </summary>
    Private Sub ClickSuBottoneCategoria(sender As Object, e As EventArgs)
        Dim rsp As New ADODB.Recordset
        Dim sql As String
        Dim Bot As Button
        Dim idx As Byte = 0
        ' Blanked buttons turn white but keep their previous text colour.
        For Each oggetto As Button In FlowBottoni.Controls
            Bot = New Button
            Bot = oggetto
            Bot.Text = ""
            Bot.Tag = ""
            Bot.BackColor = Color.White
        Next
        sql = "Select * from magazz where categoria='" & sender.tag.ToString.Replace("'", "''") & "'"
        sql += " order by descrizione"

        rsp.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not rsp.EOF
            ' Buttons are filled in sequence from 1, so three articles use Bottonearticolo_1 to _3
            ' and the rest stay blank. Reading stops after mymassimo.
            idx += 1
            If idx > mymassimo Then Exit Do
            Bot = New Button
            Bot = FlowBottoni.Controls.Item("Bottonearticolo_" & idx)
            Bot.Text = rsp("Descrizione").Value
            Bot.Tag = rsp("ID").Value
            Bot.BackColor = Color.DarkSlateBlue
            Bot.ForeColor = Color.White
            rsp.MoveNext()
        Loop
        rsp.Close()
    End Sub

    ''' <summary>
    ''' Adds the clicked article to the sale, but only if its ID is still found in magazz.
    ''' </summary>
    Private Sub ClickSuBottonearticolo(sender As Object, e As EventArgs)
        Dim Perlotto As New ADODB.Recordset
        Dim Bot As Button
        Dim Vid As Integer
        Bot = sender
        ' Tag holds the article ID set by the fill routines.
        Vid = CdblX(Bot.Tag)
        Perlotto.Open("select * from magazz where id=" & Vid, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not Perlotto.BOF Then
            MemorizzaRiga(Perlotto("id").Value)
        End If
        Perlotto.Close()
        RicercaText.Focus()
    End Sub

    ''' <summary>
    ''' A right-click opens the button's article for editing. On an empty button it first binds an
    ''' article to it.
    ''' </summary>
    Private Sub MouseDownSuBottonearticolo(sender As Object, e As MouseEventArgs)
        Dim Bot As Button
        Dim Vid As Integer
        Dim Perlotto, Perbottoni As New ADODB.Recordset
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Bot = sender
            Vid = CdblX(Bot.Tag)
            ' An empty button gets the current sub-register's cassa row with the highest ID. If
            ' there are no rows, nothing happens.
            If Vid = 0 Then
                Perbottoni.Open("select * from cassa where cassan=" & Cassan & " and sottocassan=" & PlSottoCassa & " order by id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If Perbottoni.BOF Then
                    Perbottoni.Close()
                    Exit Sub
                End If
                Perbottoni.MoveLast()
                ' The slot number comes from the button name. Right-clicking empty
                ' Bottonearticolo_7 under category B, with last article 42, sets article 42 to
                ' slot 7 of category B.
                Conn.Execute("update magazz set grigliacassacategoria='" & Replace(CategoriaAttiva, "'", "''") & "',grigliacassa=" & sender.name.ToString.Split("_")(1) & " where id=" & Perbottoni("idarticolo").Value)
                Vid = Perbottoni("idarticolo").Value
                Perbottoni.Close()
            End If
            Dim Fr As New FrmArticolo
            Fr.id.Text = Vid
            Fr.ShowDialog()
            Fr.Dispose()
            ' Rebuilds from stored slots so a new binding, caption or colour shows.
            RiempiBottoniArticoli()
        End If
    End Sub

End Class
