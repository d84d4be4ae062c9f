Imports ADODB

Public Class frmUtenti
    ''' <summary>
    ''' Name of the table that every query on this form reads, writes and deletes against, so it is
    ''' built into the SQL text and not passed as a parameter.
    ''' </summary>
    Dim MyTabella As String = "NomiUtenti"
    Private Sub FrmUtenti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Fills the user grid and restores its column widths, then loads the permission list. The
    ''' position of each item is its index in the "chiave" string: Save writes character k from item
    ''' k, and Id_TextChanged reads character k back into item k. Adding items at the end keeps
    ''' stored strings valid, while inserting or reordering would shift every later permission onto
    ''' a different character.
    ''' </summary>
    Private Sub FrmUtenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call RiempiGriglia()
        LeggilarghezzaColonne(Me.Griglia)

        Dim elenco_parametri As New List(Of String)

        elenco_parametri.Add("Inserimento anagrafica articolo")
        elenco_parametri.Add("Modifica anagrafica articolo")
        elenco_parametri.Add("Visualizza anagrafica articolo")
        elenco_parametri.Add("Scarico articolo")
        elenco_parametri.Add("Fatturazione")
        elenco_parametri.Add("Carico")
        elenco_parametri.Add("Inserimento in ordine")
        elenco_parametri.Add("Modifica ordine")
        elenco_parametri.Add("Visualizza partitario")
        elenco_parametri.Add("Modifica partitario")
        elenco_parametri.Add("Visualizza storico movimenti")
        elenco_parametri.Add("Modifica storico movimenti")
        ' Takes a position in the key string like any other item, so the items after it keep their
        ' indexes.
        elenco_parametri.Add("...")
        elenco_parametri.Add("Contabilità")
        elenco_parametri.Add("Nascondi costo")
        elenco_parametri.Add("Inventario")
        elenco_parametri.Add("Nascondi menù in vendita")
        elenco_parametri.Add("Modifica esistenza")
        elenco_parametri.Add("Ins/Mod anagrafica cliente/fornitore")
        elenco_parametri.Add("Controllo su prezzo di vendita")
        elenco_parametri.Add("Archivio documenti")
        elenco_parametri.Add("Gestione parametri")
        elenco_parametri.Add("Esclusione chiusura App")
        elenco_parametri.Add("Nessuna domanda dopo emissione documento")

        ' Clearing first means a second Load does not leave duplicate items.
        CheckedListBox1.Items.Clear()
        CheckedListBox1.Items.AddRange(elenco_parametri.ToArray)
    End Sub

    ''' <summary>
    ''' Walks the whole control tree recursively and empties only TextBox and TestoG controls. Other
    ''' controls keep their state, so callers reset the check list and Ruolo themselves.
    ''' </summary>
    Public Sub puliscicampi(ByVal Container As Control)
        Dim Item As Control
        For Each Item In Container.Controls
            If TypeOf Item Is System.Windows.Forms.TextBox Or TypeOf Item Is TestoG Then
                Item.Text = ""
            End If
            If Item.HasChildren Then puliscicampi(Item)
        Next
    End Sub
    ''' <summary>
    ''' Hides the grid while filling it, pre-sizes it to 10000 rows, grows it one row at a time past
    ''' that, and finally trims it to the number of records read. Column 0 holds the hidden id that
    ''' the double-click and delete handlers rely on, and column 2 holds the decoded password, which
    ''' is also hidden.
    ''' </summary>
    Public Sub RiempiGriglia()
        Dim rs As New Recordset
        Dim Sql As String
        Dim i As Integer
        Griglia.Visible = False
        Griglia.RowCount = 10000
        Griglia.ColumnCount = 6
        Griglia.Columns(0).HeaderText = ""
        Griglia.Columns(1).HeaderText = "Nome utente"
        Griglia.Columns(2).HeaderText = "Password"
        Griglia.Columns(3).HeaderText = "Tipo"
        Griglia.Columns(4).HeaderText = "Cod. operatore"
        Griglia.Columns(5).HeaderText = "Email"
        Griglia.Columns(0).Visible = False
        Griglia.Columns(2).Visible = False
        Griglia.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Griglia.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Griglia.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Sql = "select * from " & MyTabella & " order by id"
        rs.Open(Sql, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' Starting at -1 puts the first record on row 0 and makes i + 1 the record count. With 3
        ' records, i ends at 2 and the grid keeps 3 rows; with an empty table, i stays -1 and
        ' RowCount becomes 0.
        i = -1
        Do Until rs.EOF
            i = i + 1
            If i >= Griglia.RowCount Then Griglia.RowCount = i + 1
            Griglia.Item(0, i).Value = rs.Fields("id").Value
            Griglia.Item(1, i).Value = rs.Fields("nomeutente").Value
            ' Save and password load make the same mylibreria.RC4 call with the same key, so this
            ' column depends on that call reversing its own output.
            Griglia.Item(2, i).Value = mylibreria.RC4(rs.Fields("password").Value.ToString(), "Welvovik")
            Griglia.Item(3, i).Value = rs.Fields("Tipo").Value
            ' The two operator codes are shown together in one cell, separated by a space.
            Griglia.Item(4, i).Value = rs.Fields("codiceoperatore").Value & " " & rs.Fields("codiceoperatore2").Value
            Griglia.Item(5, i).Value = rs.Fields("email").Value
            rs.MoveNext()
        Loop
        rs.Close()
        Griglia.RowCount = i + 1
        Griglia.Visible = True
    End Sub
    ''' <summary>
    ''' Requires a user name. It then gets the row id from mylibreria.RecordVuotoMysql, writes the
    ''' form fields through ScriviCampiDaFormMySql, and only then updates the permission key and
    ''' encoded password on that id. Afterwards it clears the form and reloads the grid.
    ''' </summary>
    Private Sub SalvaToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_salva.Click
        Dim rs As New ADODB.Recordset
        If RTrim(Nomeutente.Text) = "" Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            Nomeutente.Focus()
            Exit Sub
        End If
        If RTrim(PasswordWeb.Text) = "" Then
            ' An empty web password is replaced with the same fixed value that the web-password
            ' reset button writes.
            PasswordWeb.Text = "+oKu69qWPQ9omWGyoov8djy0LVENp8hBMmeUk6druWk=:Jf4qnSSjN+dW5O6jMkdhlg=="
        End If
        Dim Mynewid As Long = CdblX(Id.Text)
        Mynewid = mylibreria.RecordVuotoMysql(MyTabella, Conn, "id", CdblX(Id.Text))
        ScriviCampiDaFormMySql(MyTabella, Conn, Me, "id", Mynewid)
        Dim MyString As String = ""
        ' Builds one character per list item, "1" for checked and "0" otherwise. With the 24 items
        ' from Load and only the first and third checked, the key is "101" followed by 21 zeros.
        Dim i As Integer = CheckedListBox1.Items.Count
        For k = 1 To i
            MyString = MyString & IIf(CheckedListBox1.GetItemChecked(k - 1) = True, "1", "0")
        Next
        Dim MySql As String = ""
        ' Each assignment starts with a comma so more can be appended the same way; Substring(1)
        ' drops the first comma when the statement is built.
        MySql = MySql & ",chiave='" & mylibreria.Rp(MyString) & "'"
        MySql = MySql & ",password ='" & mylibreria.Rp(mylibreria.RC4(Password.Text, "Welvovik")) & "'"
        Conn.Execute("update " & MyTabella & " set " & MySql.Substring(1) & " where id=" & Mynewid)
        ' puliscicampi does not touch the check list, so every item is unchecked here explicitly.
        Dim ii As Integer = CheckedListBox1.Items.Count
        For y = 1 To ii
            CheckedListBox1.SetItemChecked(y - 1, False)
        Next
        puliscicampi(Me)
        Ruolo.Text = ""
        RiempiGriglia()
        Nomeutente.Focus()
    End Sub

    ''' <summary>
    ''' Loads the selected user whenever Id changes. Any text that Val reads as 0, including the
    ''' empty text left by puliscicampi, ends the handler without a query. Each column is matched
    ''' case-insensitively by name against controls placed directly on the form, not nested ones. A
    ''' boolean column expects its matching control to be a CheckBox.
    ''' </summary>
    Private Sub Id_TextChanged(sender As Object, e As EventArgs) Handles Id.TextChanged
        Dim ctl As Control
        Dim objctl As Control
        Dim rs As New ADODB.Recordset
        Dim fld As ADODB.Field
        Dim nomefld, nomectl, sql As String
        If Val(Id.Text) = 0 Then Exit Sub
        sql = "select * from " & MyTabella & " where id=" & CDblX(Id.Text)
        rs.Open(sql, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' When no row has that id, the form fields stay as they were.
        If Not rs.BOF Then
            For Each fld In rs.Fields
                nomefld = UCase(fld.Name)
                For Each ctl In Me.Controls
                    nomectl = UCase(ctl.Name)
                    If nomefld = nomectl Then
                        objctl = ctl
                        If fld.Type = 1 Then
                            objctl.Text = IIf(NullotoVuoto(fld.Value), 1, 0)
                        ElseIf fld.Type = ADODB.DataTypeEnum.adBoolean Then
                            Dim data As CheckBox = objctl
                            data.Checked = fld.Value
                        Else
                            objctl.Text = RTrim(NullotoVuoto(fld.Value))
                        End If
                        Exit For
                    End If
                Next
            Next
            ' The checks are cleared first, so a key shorter than the list leaves the remaining
            ' permissions unchecked. A null key converts to an empty string and leaves every item
            ' unchecked.
            Dim ii As Integer = CheckedListBox1.Items.Count
            For y = 1 To ii
                CheckedListBox1.SetItemChecked(y - 1, False)
            Next
            For yy = 1 To rs.Fields("chiave").Value.ToString.Length
                CheckedListBox1.SetItemChecked(yy - 1, Mid(rs.Fields("chiave").Value.ToString, yy, 1) = "1")
            Next
            ' Shows the stored password after passing it through the same RC4 call used when
            ' saving.
            Password.Text = mylibreria.RC4(rs.Fields("password").Value.ToString(), "Welvovik")
        End If
        rs.Close()
    End Sub

    ''' <summary>
    ''' Ignores header clicks. Setting Id.Text raises Id_TextChanged, which loads the user into the
    ''' form before focus moves to the password field.
    ''' </summary>
    Private Sub Griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Id.Text = Griglia.Item(0, e.RowIndex).Value
        Password.Focus()
    End Sub

    ''' <summary>
    ''' Saves the grid widths on every width change, so LeggilarghezzaColonne can restore them on
    ''' the next Load.
    ''' </summary>
    Private Sub Griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(Griglia)
    End Sub
    ''' <summary>
    ''' On F2, lists the distinct "categoria" values from operazioni that start with the active
    ''' control's text. FrmListaGen is shown only when at least one value matched; otherwise nothing
    ''' opens.
    ''' </summary>
    Private Sub categoria_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            ActControl = Me.ActiveControl
            Dim campo As String = "categoria"
            Dim rs As New Recordset
            rs.Open("select distinct " & campo & " from operazioni where " & campo & " like '" & mylibreria.Rp(ActControl.Text) & "%' order by " & campo, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            FrmListaGen.Text = "Elenco voci"
            FrmListaGen.Lista.ColumnCount = 1
            FrmListaGen.Lista.RowCount = 10000
            FrmListaGen.Lista.Columns(0).HeaderText = "Categoria"
            FrmListaGen.Lista.Columns(0).Width = FrmListaGen.Lista.Width
            FrmListaGen.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dim i As Short = -1
            Do Until rs.EOF
                i = i + 1
                If i >= FrmListaGen.Lista.RowCount Then FrmListaGen.Lista.RowCount = i + 1
                FrmListaGen.Lista.Item(0, i).Value = rs.Fields(campo).Value
                rs.MoveNext()
            Loop
            rs.Close()
            If i > -1 Then
                FrmListaGen.Lista.RowCount = i + 1
                FrmListaGen.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes only after confirmation and only for a non-zero id. It then removes the grid row
    ''' whose column 0 equals the id instead of reloading the grid.
    ''' </summary>
    Private Sub btn_elimina_Click(sender As Object, e As EventArgs) Handles btn_elimina.Click
        If CdblX(Id.Text) = 0 Then Exit Sub
        If MsgBox("Eliminare la riga corrente?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            Conn.Execute("delete from " & MyTabella & " where id=" & CDblX(Id.Text))
            RimuoviRigaGriglia(Griglia, 0, Id.Text)
            puliscicampi(Me)
        End If
    End Sub

    ''' <summary>
    ''' Stores the encoding of an empty string, made by the same call Save applies to Password, so
    ''' the user's password reads back as empty.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If CdblX(Id.Text) = 0 Then Exit Sub
        If MsgBox("Confermi il reset password?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
            Exit Sub
        End If
        Conn.Execute("update " & MyTabella & " set password='" & mylibreria.Rp(mylibreria.RC4("", "Welvovik")) & "' where id=" & CDblX(Id.Text))
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    Private Sub Griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellContentClick
    End Sub

    ''' <summary>
    ''' Sets only the passwordweb column to the fixed value that Save uses for an empty web
    ''' password; every other field of the row is left unchanged.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If CdblX(Id.Text) = 0 Then
            MsgBox("Seleziona un utente", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If MsgBox("Confermi il reset password web?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            PasswordWeb.Text = "+oKu69qWPQ9omWGyoov8djy0LVENp8hBMmeUk6druWk=:Jf4qnSSjN+dW5O6jMkdhlg=="
            Conn.Execute("update nomiutenti set passwordweb='" & PasswordWeb.Text & "' where id=" & CDblX(Id.Text))
            MsgBox("Password resettata", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Every change to the agent code is passed to IdClienteModifica, together with the nomeagente
    ''' control.
    ''' </summary>
    Private Sub CodAgente_TextChanged(sender As Object, e As EventArgs) Handles CodAgente.TextChanged
        IdClienteModifica(sender, nomeagente)
    End Sub

    Private Sub CheckedListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CheckedListBox1.SelectedIndexChanged

    End Sub

    Private Sub CheckedListBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles CheckedListBox1.MouseDown

    End Sub
End Class
