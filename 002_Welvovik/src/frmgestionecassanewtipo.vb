''' <summary>
''' Lists the rows of table gestionecassanewtipo in Griglia, sorted by descrizione, and edits one
''' row at a time through form controls whose names match its column names, ignoring case.
''' Double-clicking a grid row puts its id into Id.Text, and the TextChanged handler then copies
''' that record's fields into the matching controls. Saving copies those controls back into the same
''' record, or into a new one when the id is not found, then clears the fields and reloads the grid.
''' Deleting removes the row whose id is in Id.Text. Column widths are read on load and stored
''' whenever one changes.
''' </summary>
Public Class frmgestionecassanewtipo

    ''' <summary>
    ''' Every query in the form is built from this table name: fill, load, save and delete.
    ''' </summary>
    Dim MyTabella As String = "gestionecassanewtipo"
    Private Sub FrmUtenti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub FrmUtenti_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' RiempiGriglia runs first because it sets the grid to four columns, so the stored widths
        ' are applied to columns that exist.
        RiempiGriglia()
        LeggilarghezzaColonne(Griglia)
    End Sub

    Public Sub puliscicampi(ByVal Container As Windows.Forms.Control)
        ' Recurses into every child container, so a TextBox or TestoG at any depth is emptied,
        ' while other controls such as check boxes keep their values.
        For Each c As Windows.Forms.Control In Container.Controls
            If TypeOf (c) Is Windows.Forms.TextBox Or TypeOf (c) Is TestoG Then
                With c
                    .Text = ""
                End With
            End If

            If c.HasChildren Then puliscicampi(c)

        Next
    End Sub

    Public Sub RiempiGriglia()

        Dim rs As New ADODB.Recordset
        Dim SQL As String
        Dim Conta As Integer
        Griglia.Visible = False
        With Griglia
            ' 10000 rows are made in advance and grown when more records arrive; RowCount is cut
            ' down to the real count afterwards.
            .RowCount = 10000
            ' Column 0 holds the hidden id that a double-click reads back; column 3 gets no header
            ' and no data.
            .ColumnCount = 4
            .Columns(0).HeaderText = ""
            .Columns(1).HeaderText = "descrizione"
            .Columns(2).HeaderText = "Segno"

            .Columns(0).Visible = False
        End With

        SQL = "select * from " & Me.MyTabella & " order by descrizione"
        rs.Open(SQL, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' Conta starts at -1, so after n records it is n-1 and the final RowCount is n. For
        ' example, 3 records leave Conta at 2 and RowCount at 3, and an empty table gives RowCount
        ' 0.
        Conta = -1
        Do While Not rs.EOF
            Conta = Conta + 1
            ' Past the 10000 prepared rows the grid grows one row per record: the 10001st record
            ' makes Conta 10000 and RowCount 10001.
            If Conta >= Griglia.RowCount Then Griglia.RowCount = Conta + 1
            Griglia.Item(0, Conta).Value = rs.Fields("id").Value
            Griglia.Item(1, Conta).Value = rs.Fields("descrizione").Value
            Griglia.Item(2, Conta).Value = rs.Fields("segno").Value
            rs.MoveNext()

        Loop
        rs.Close()
        Griglia.RowCount = Conta + 1
        Griglia.Visible = True
    End Sub

    Private Sub SalvaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles SalvaToolStripButton.Click
        Dim rs As New ADODB.Recordset
        Dim fld As ADODB.Field
        Dim obj As Windows.Forms.Control
        Dim NomeCampo As String
        Dim Nomecontrollo As String
        Dim SQL As String
        Dim Myrs As ADODB.Recordset
        ' RTrim turns an all-blank description into "", so it is refused the same way as an empty
        ' one.
        If RTrim(Me.descrizione.Text) = "" Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            Me.descrizione.Focus()
            Exit Sub
        End If
        SQL = "select * from " & Me.MyTabella & " where id=" & CdblX(Me.Id.Text)
        rs.Open(SQL, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' Right after opening, BOF means no row has this id, so a new record is added; otherwise
        ' the found row is edited in place. Update below writes whichever one it is.
        If rs.BOF Then rs.AddNew()
        Myrs = rs
        With Myrs
            For Each fld In .Fields
                NomeCampo = UCase(fld.Name)
                ' The id is never copied from the form into the record.
                If NomeCampo = "ID" Then Continue For
                ' Only direct children of the form are searched, unlike puliscicampi. The first
                ' control whose upper-cased name equals the field name is used.
                For Each obj In Me.Controls
                    Nomecontrollo = UCase(obj.Name)

                    If NomeCampo = Nomecontrollo Then
                        If fld.Type = ADODB.DataTypeEnum.adDate Then
                            If IsDate(obj.Text) Then
                                fld.Value = obj.Text
                            Else
                                ' A date text that IsDate rejects, including empty text, is stored
                                ' as a database null.
                                fld.Value = DBNull.Value
                            End If
                        ElseIf fld.Type = ADODB.DataTypeEnum.adCurrency Or fld.Type = ADODB.DataTypeEnum.adDouble Or fld.Type = ADODB.DataTypeEnum.adSingle Or fld.Type = ADODB.DataTypeEnum.adInteger Or fld.Type = ADODB.DataTypeEnum.adSmallInt Then
                            fld.Value = CdblX(obj.Text)
                        ElseIf fld.Type = ADODB.DataTypeEnum.adBoolean Then
                            Dim ck As CheckBox
                            ' A boolean column must be matched by a CheckBox, because the cast
                            ' fails for any other control.
                            ck = obj
                            fld.Value = ck.Checked
                        Else
                            fld.Value = obj.Text
                        End If
                        Exit For
                    End If
                Next
            Next
            .Update()
        End With
        rs.Close()
        Myrs = Nothing
        ' Clearing the fields and refilling the grid shows the saved description in its sorted
        ' place.
        puliscicampi(Me)
        RiempiGriglia()
        descrizione.Focus()
    End Sub

    ' Nuovo: campi vuoti per un nuovo tipo di incasso.
    Private Sub NuovoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuovoToolStripButton.Click
        puliscicampi(Me)
        descrizione.Focus()
    End Sub

    Private Sub Id_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Id.TextChanged
        Dim rs As New ADODB.Recordset
        Dim fld As ADODB.Field
        Dim obj As Windows.Forms.Control
        Dim NomeCampo As String
        Dim Nomecontrollo As String
        Dim MyObj As Windows.Forms.Control
        Dim SQL As String
        ' Val gives 0 for empty or non-numeric text, so clearing the fields with puliscicampi
        ' fires this handler without running a lookup.
        If Val(Me.Id.Text) = 0 Then Exit Sub
        SQL = "select * from " & Me.MyTabella & " where id=" & CdblX(Me.Id.Text)
        rs.Open(SQL, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            For Each fld In rs.Fields
                NomeCampo = UCase(fld.Name)
                For Each obj In Me.Controls
                    Nomecontrollo = UCase(obj.Name)
                    If NomeCampo = Nomecontrollo Then
                        MyObj = obj
                        If fld.Type = 1 Then
                            MyObj.Text = IIf(NullotoVuoto(fld.Value), 1, 0)
                        ElseIf fld.Type = ADODB.DataTypeEnum.adBoolean Then
                            Dim ck As CheckBox
                            ck = MyObj
                            ck.Checked = fld.Value
                        Else
                            ' RTrim removes trailing padding from the stored text before it is
                            ' shown.
                            MyObj.Text = RTrim(NullotoVuoto(fld.Value))
                        End If
                        Exit For
                    End If
                Next
            Next
        End If
        rs.Close()

    End Sub

    Private Sub Griglia_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        ' A double-click on the header row has RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        ' Setting Id.Text raises Id_TextChanged, which loads the clicked record into the fields.
        Id.Text = Griglia.Item(0, e.RowIndex).Value
        descrizione.Focus()
    End Sub


    Private Sub Griglia_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ' Every width change is written at once, so the next load restores it.
        ScriviLarghezzaColonne(Griglia)
    End Sub

    Private Sub categoria_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            ActControl = Me.ActiveControl
            Dim rs As New ADODB.Recordset
            Dim NomeCampo As String
            NomeCampo = "categoria"
            Dim Tabella As String
            Tabella = Me.MyTabella

            ' Lists the distinct categoria values in operazioni that start with the typed text.
            ' Single quotes are doubled so the text stays inside the LIKE literal.
            rs.Open("select distinct " & NomeCampo & " from operazioni where " & NomeCampo _
                                          & " like '" & Replace(ActControl.Text, "'", "''") & "%' order by " & NomeCampo, Conn, 3, 3)

            FrmListaGen.Text = "Elenco voci"

            With FrmListaGen.Lista
                .ColumnCount = 1
                .RowCount = 10000
                .Columns(0).HeaderText = "Categoria"
                .Columns(0).Width = FrmListaGen.Lista.Width
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End With
            Dim Conta As Short
            Conta = -1
            Do While Not rs.EOF
                Conta = Conta + 1
                If Conta >= FrmListaGen.Lista.RowCount Then FrmListaGen.Lista.RowCount = Conta + 1
                FrmListaGen.Lista.Item(0, Conta).Value = rs.Fields(NomeCampo).Value
                rs.MoveNext()
            Loop
            ' The list form opens only when at least one value matched.
            If Conta > -1 Then
                FrmListaGen.Lista.RowCount = Conta + 1
                FrmListaGen.Show()
            End If
        End If
    End Sub

    Private Sub categoria_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TagliaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TagliaToolStripButton.Click
        If MsgBox("Eliminare la riga corrente?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
        ' The fields are not cleared after a delete, so a later save with the same id finds no row
        ' and adds a new record.
        Call Conn.Execute("Delete from " & Me.MyTabella & " where id=" & CdblX(Me.Id.Text))
        RiempiGriglia()
    End Sub


End Class
