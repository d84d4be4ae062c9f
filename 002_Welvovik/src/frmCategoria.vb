' Maintains the categoria table through one form: a grid lists every category, and edit fields
' hold the record being worked on. Double-clicking a grid row puts that row's id into Id, and Id's
' TextChanged handler loads the record into controls with matching names. Saving checks the
' fields, rejects a code already used by another row, writes the form back to the table and
' reloads the grid. Id.Text is the shared key for the current record, used by loading, saving and
' deleting. Typing a code looks up and shows its master category's description.
Imports ADODB

Public Class frmCategoria
    ''' <summary>
    ''' Used by most queries here, but the duplicate check and the master lookup name categoria
    ''' directly.
    ''' </summary>
    Dim MyTabella As String = "categoria"
    Private Sub FrmUtenti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub FrmUtenti_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' RiempiGriglia already reads the column widths, so they are read a second time here.
        RiempiGriglia()
        LeggilarghezzaColonne(Me.Griglia)

    End Sub
    ''' <summary>
    ''' Recurses into every container, so boxes nested in panels or tabs are cleared too. Controls
    ''' of other types, such as check boxes, keep their values.
    ''' </summary>
    Sub puliscicampi(Container As Control)
        For Each ctrl As Control In Container.Controls
            If TypeOf (ctrl) Is TextBox Or TypeOf (ctrl) Is TestoG Then
                ctrl.Text = ""
            End If
            If ctrl.HasChildren Then
                puliscicampi(ctrl)
            End If
        Next

    End Sub
    Public Sub RiempiGriglia()
        Dim Rs As New Recordset
        Dim MySql As String
        Dim j As Integer

        ' Hiding the grid while it is refilled avoids redrawing it once per added row.
        Griglia.Visible = False
        Griglia.RowCount = 0
        Griglia.ColumnCount = 4

        Griglia.Columns(0).HeaderText = ""
        Griglia.Columns(1).HeaderText = "Codice"
        Griglia.Columns(2).HeaderText = "Descrizione"
        Griglia.Columns(3).HeaderText = "Master"
        ' Column 0 holds the hidden record id, which the double-click and delete handlers read.
        Griglia.Columns(0).Visible = False

        Griglia.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Griglia.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        LeggilarghezzaColonne(Griglia)

        MySql = "select * from " & MyTabella & " order by codice"
        Rs.Open(MySql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' j is the index of the last row added, so the first Rows.Add fills row 0.
        j = -1

        Do While Not Rs.EOF
            Griglia.Rows.Add()
            j = j + 1
            Griglia.Item(0, j).Value = Rs.Fields("id").Value
            Griglia.Item(1, j).Value = Rs.Fields("codice").Value
            Griglia.Item(2, j).Value = Rs.Fields("descrizione").Value
            Griglia.Item(3, j).Value = Rs.Fields("master").Value
            Rs.MoveNext()
        Loop

        Rs.Close()
        ' An empty table leaves j at -1 and gives zero rows. Three records leave j at 2 and give
        ' RowCount 3.
        Griglia.RowCount = j + 1

        Griglia.Visible = True

    End Sub

    Private Sub SalvaToolStripButton_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        Dim Rs As New Recordset
        ' RTrim turns a field of only spaces into an empty string, so it counts as missing.
        If RTrim(codice.Text) = "" Then
            MsgBox("Scheda incompleta", vbCritical)
            codice.Focus()
            Exit Sub
        End If

        If RTrim(Descrizione.Text) = "" Then
            MsgBox("Scheda incompleta", vbCritical)
            Descrizione.Focus()
            Exit Sub
        End If

        ' The row whose id is in Id is left out of the check, so re-saving a record with its own
        ' code does not count as a clash.
        Rs.Open("Select * from categoria where id<>" & CdblX(Id.Text) & " and  codice='" & Rp(codice.Text) & "'",
                    Conn, 3, 3)
        ' BOF is false only when the query returned at least one row.
        If Not Rs.BOF Then
            MsgBox("Codice già utilizzato", vbExclamation)
            Rs.Close()
            codice.Focus()
            Exit Sub
        End If
        Rs.Close()
        ScriviCampiDaFormMySql(MyTabella, Conn, Me, "id", CLng(CdblX(Id.Text)))
        ' Clearing and refilling after the write makes the grid show the saved values and leaves
        ' the form ready for a new entry.
        puliscicampi(Me)
        RiempiGriglia()
        codice.Focus()
    End Sub

    Private Sub Id_TextChanged(sender As Object, e As EventArgs) Handles Id.TextChanged
        Dim Item As Control
        Dim Item1 As Control
        Dim Rs As New Recordset
        Dim Sql As String
        ' Val of an empty or non-numeric text is 0, so clearing Id runs no query.
        If Val(Id.Text) = 0 Then Exit Sub

        Sql = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
        Rs.Open(Sql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim Riga As ADODB.Field
        Dim nome As String
        Dim nome2 As String
        If Not Rs.BOF Then
            For Each Riga In Rs.Fields
                'ogni campo del RECORDSET
                nome = UCase(Riga.Name)
                ' Only top-level controls of the form are searched, not ones inside containers.
                ' Names are compared in upper case, so case does not matter.
                For Each Item In Me.Controls
                    'ogni controllo
                    nome2 = UCase(Item.Name)
                    If nome = nome2 Then
                        'se il campo si chiama come il controllo
                        Item1 = Item
                        ' The field's ADO type picks how the value reaches the control. Boolean
                        ' fields need the matching control to be a CheckBox, because it is cast to
                        ' one.
                        If Riga.Type = 1 Then
                            Item1.Text = IIf(NullotoVuoto(Riga.Value), 1, 0)
                        ElseIf Riga.Type = DataTypeEnum.adBoolean Then
                            Dim ck As CheckBox
                            ck = Item1
                            ck.Checked = CBool(Riga.Value)
                        Else
                            Item1.Text = RTrim(NullotoVuoto(Riga.Value))
                        End If
                        ' Only the first control with a matching name receives the field.
                        Exit For
                    End If
                Next Item
            Next Riga
        End If
        Rs.Close()
    End Sub


    Private Sub Griglia_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        ' A RowIndex below zero means the column header was double-clicked.
        If e.RowIndex < 0 Then Exit Sub
        ' Setting Id raises Id_TextChanged, which loads the chosen record into the form.
        Id.Text = Griglia.Item(0, e.RowIndex).Value
        Descrizione.Focus()
    End Sub


    Private Sub Griglia_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ' The widths are stored again on every column resize.
        ScriviLarghezzaColonne(Griglia)
    End Sub

    Private Sub categoria_KeyDown(sender As Object, e As KeyEventArgs)
        Dim Rs As New Recordset
        Dim Px As Short
        If e.KeyCode = Keys.F2 Then
            ActControl = Me.ActiveControl
            Dim Campo As String = "categoria"
            ' Lists the distinct categoria values in operazioni that begin with the active
            ' control's text.
            Rs.Open("select distinct " & Campo & " from operazioni where " & Campo & " like '" & Rp(ActControl.Text) &
                    "%' order by " & Campo, Conn, 3, 3)
            FrmListaGen.Text = "Elenco voci"
            FrmListaGen.Lista.ColumnCount = 1
            ' The list starts at 10000 rows, grows when there are more matches, and is then cut
            ' back to the number found.
            FrmListaGen.Lista.RowCount = 10000
            FrmListaGen.Lista.Columns(0).HeaderText = "Categoria"
            FrmListaGen.Lista.Columns(0).Width = FrmListaGen.Lista.Width

            FrmListaGen.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Px = -1
            Do While Not Rs.EOF
                Px = Px + 1
                If Px >= FrmListaGen.Lista.RowCount Then FrmListaGen.Lista.RowCount = Px + 1
                FrmListaGen.Lista.Item(0, Px).Value = Rs.Fields(Campo).Value
                Rs.MoveNext()
            Loop

            ' The list is shown only when at least one value matched.
            If Px > -1 Then
                FrmListaGen.Lista.RowCount = (Px) + 1
                FrmListaGen.Show()
            End If
        End If
    End Sub

    Private Sub btn_elimina_Click(sender As Object, e As EventArgs) Handles btn_elimina.Click
        ' Nothing happens unless a record is loaded.
        If CdblX(Id.Text) = 0 Then Exit Sub
        If MsgBox("Eliminare la riga corrente?", vbQuestion + vbYesNo) = vbYes Then
            Conn.Execute("delete from " & MyTabella & " where id=" & CdblX(Id.Text))
            ' Only the grid row whose column 0 equals Id is removed, so the grid is not reloaded.
            RimuoviRigaGriglia(Griglia, 0, Id.Text)
            puliscicampi(Me)
        End If
    End Sub

    Private Sub Griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) _
        Handles Griglia.CellContentClick
    End Sub

    Private Sub master_KeyDown(sender As Object, e As KeyEventArgs) Handles master.KeyDown
        'Seleziona una categoria master
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, MyTabella, "", True, "", "")
        End If

    End Sub

    Private Sub master_TextChanged(sender As Object, e As EventArgs) Handles master.TextChanged

    End Sub

    Private Sub codice_TextChanged(sender As Object, e As EventArgs) Handles codice.TextChanged
        Dim Rs As New Recordset
        desccategoriamaster.Text = ""
        If codice.Text.Length < 3 Then Exit Sub
        ' The master code is the first three characters plus "00". For example, codice 01203 looks
        ' up 01200. A code shorter than three characters leaves the description blank, because it
        ' was cleared first.
        Rs.Open("Select * from categoria where codice='" & Rp(codice.Text.Substring(0, 3) & "00") & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not Rs.BOF Then desccategoriamaster.Text = Rs.Fields("descrizione").Value
        Rs.Close()
    End Sub

    Private Sub Btn_stampa_Click(sender As Object, e As EventArgs) Handles Btn_stampa.Click
        Dim Fr As New FrmElenco
        ' The current grid contents are copied to FrmElenco, which is shown modally and disposed
        ' once it closes.
        DuplicaGriglia(Griglia, Fr.griglia)
        Fr.ShowDialog()
        Fr.Dispose()
    End Sub
End Class
