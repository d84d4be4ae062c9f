' Keeps the "tecnici" table through a form with a grid of names and a set of edit controls.
' Filling the grid stores each row's id in a hidden first column. Double-clicking a row copies
' that id into Id, whose change event loads the record into the form controls whose names match
' the field names. Saving reverses that mapping, inserting a new row when the id matches nothing,
' then clears the fields and refills the grid. Every query goes through the shared connection
' Conn.
Imports ADODB
Public Class frmchiamatetecnici
    ''' <summary>
    ''' Table name used by every query on this form.
    ''' </summary>
    Dim MyTabella As String = "tecnici"
    Private Sub FrmUtenti_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub FrmUtenti_Load(sender As Object, e As EventArgs) Handles Me.Load
        RiempiGriglia()

        LeggilarghezzaColonne(Griglia)
    End Sub

    ''' <summary>
    ''' Recurses into any control with children, so boxes inside panels or group boxes are cleared
    ''' too.
    ''' </summary>
    Public Sub puliscicampi(Container As Control)
        For Each ctrl As Control In Container.Controls
            If TypeOf ctrl Is TextBox Or TypeOf ctrl Is TestoG Then
                ctrl.Text = ""
            End If
            If ctrl.HasChildren Then puliscicampi(ctrl)
        Next
    End Sub

    Public Sub RiempiGriglia()
        Dim Rec As New ADODB.Recordset ' Creazione Object
        ' The grid stays hidden while it is being filled.
        Griglia.Visible = False
        ' Rows are preallocated so cells can be written by index while reading, grown when more
        ' records arrive; the count is cut to the real number of records after the loop.
        Griglia.RowCount = 10000
        Griglia.ColumnCount = 2
        Griglia.Columns(0).HeaderText = ""
        Griglia.Columns(1).HeaderText = "Nominativo"
        ' Column 0 holds the record id, which the double-click handler reads to choose a record.
        Griglia.Columns(0).Visible = False

        Dim sql As String = "select * from " & MyTabella & " order by Nominativo"
        Rec.Open(sql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim counter As Integer = -1
        Do Until Rec.EOF
            counter = counter + 1
            If counter >= Griglia.RowCount Then Griglia.RowCount = counter + 1
            Griglia.Item(0, counter).Value = Rec.Fields("id").Value
            Griglia.Item(1, counter).Value = Rec.Fields("Nominativo").Value

            Rec.MoveNext()
        Loop
        Rec.Close()
        ' With no records the counter stays at -1, so the grid ends with 0 rows; with 3 records it
        ' ends at 2, giving 3 rows.
        Griglia.RowCount = counter + 1
        Griglia.Visible = True


    End Sub


    Private Sub SalvaToolStripButton_Click(sender As Object, e As EventArgs) Handles SalvaToolStripButton.Click
        ' --- Salvataggio 
        Dim fld As ADODB.Field
        Dim c As Control
        Dim A, b As String

        ' A blank or all-space name stops the save before the database is touched.
        If RTrim(Nominativo.Text) = "" Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            Nominativo.Focus()
            Exit Sub
        End If
        Dim Rec As New ADODB.Recordset ' Creazione Object

        Dim sql As String = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
        Rec.Open(sql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Try
        ' BOF right after opening means no row has this id, so a new record is added; otherwise
        ' the found row is edited in place.
        If Rec.BOF Then
            Rec.AddNew()
        End If

        With Rec
            ' Fields are matched to the form's direct controls by case-insensitive name; fields
            ' with no matching control keep their value.
            For Each fld In .Fields
                A = UCase(fld.Name)
                ' The id is never written from the form.
                If A = "ID" Then Continue For
                For Each c In Controls
                    b = UCase(c.Name)
                    If A = b Then

                        If fld.Type = DataTypeEnum.adDate Then
                            ' Text that is not a valid date is stored as null rather than failing
                            ' the update.
                            If IsDate(c.Text) Then fld.Value = c.Text Else fld.Value = DBNull.Value


                        ElseIf fld.Type = DataTypeEnum.adCurrency Or
                         fld.Type = DataTypeEnum.adDouble Or
                         fld.Type = DataTypeEnum.adSingle Or
                         fld.Type = DataTypeEnum.adInteger Or
                         fld.Type = DataTypeEnum.adSmallInt Then
                            fld.Value = CdblX(c.Text)

                        ElseIf fld.Type = DataTypeEnum.adBoolean Then
                            ' A boolean field expects its matching control to be a CheckBox.
                            Dim t As CheckBox = c
                            fld.Value = t.Checked
                        Else
                            fld.Value = c.Text
                        End If

                        ' Only the first control with the matching name is used.
                        Exit For
                    End If
                Next

            Next
            .Update()
        End With
        Finally
            ' If the update failed, the pending edit is discarded so the recordset can still be
            ' closed.
            If Rec.EditMode <> EditModeEnum.adEditNone Then Rec.CancelUpdate()
            Rec.Close()
        End Try
        puliscicampi(Me)

        ' Refilling re-sorts the list by name, so a new or renamed entry appears in its place.
        RiempiGriglia()

        Nominativo.Focus()
    End Sub

    Private Sub Id_TextChanged(sender As Object, e As EventArgs) Handles Id.TextChanged
        ' Clearing Id, as puliscicampi does, also raises this event; a zero or empty id exits here
        ' without querying.
        If Val(Id.Text) = 0 Then Exit Sub
        Dim Rec As New ADODB.Recordset
        Dim sql As String = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
        Rec.Open(sql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        If Rec.BOF = False Then
            Dim fld As Field
            For Each fld In Rec.Fields
                Dim A As String = UCase(fld.Name)
                Dim b As String
                Dim c As Control
                For Each c In Controls
                    b = UCase(c.Name)
                    If A = b Then
                        Dim txt As Control = c
                        If fld.Type = 1 Then
                            txt.Text = IIf(NullotoVuoto(fld.Value), 1, 0)
                        ElseIf fld.Type = DataTypeEnum.adBoolean Then
                            Dim t As CheckBox = txt
                            t.Checked = fld.Value
                        Else
                            ' Trailing spaces are trimmed before the value is shown.
                            txt.Text = RTrim(NullotoVuoto(fld.Value))
                        End If

                        Exit For
                    End If
                Next
            Next
        End If
        Rec.Close()
    End Sub

    Private Sub Griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        ' A negative row index means the header was double-clicked.
        If e.RowIndex < 0 Then Exit Sub

        ' Setting Id raises Id_TextChanged, which loads that record into the controls.
        Id.Text = Griglia.Item(0, e.RowIndex).Value

        Nominativo.Focus()
    End Sub

    Private Sub Griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ' Widths are saved on every change, and the form's load handler reads them back.
        ScriviLarghezzaColonne(Griglia)
    End Sub

    Private Sub categoria_KeyDown(sender As Object, e As KeyEventArgs)

        ' F2 opens a list of distinct categoria values from the operazioni table that begin with
        ' the text already typed.
        If e.KeyCode = Keys.F2 Then
            ActControl = Me.ActiveControl
            Dim rsc As New ADODB.Recordset
            Dim campo As String = "categoria"
            Dim tabella As String = MyTabella
            ' Single quotes in the typed text are doubled so they stay inside the SQL string
            ' literal.
            rsc.Open("select distinct " & campo & " from operazioni where " & campo & " like '" & Replace(ActControl.Text, "'", "''") & "%' order by " & campo, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            FrmListaGen.Text = "Elenco voci"
            FrmListaGen.Lista.ColumnCount = 1
            FrmListaGen.Lista.RowCount = 10000

            FrmListaGen.Lista.Columns(0).HeaderText = "Categoria"
            FrmListaGen.Lista.Columns(0).Width = FrmListaGen.Lista.Width
            FrmListaGen.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dim Counter As Int16 = -1
            Do Until rsc.EOF
                Counter += 1
                If Counter >= FrmListaGen.Lista.RowCount Then FrmListaGen.Lista.RowCount = Counter + 1
                FrmListaGen.Lista.Item(0, Counter).Value = rsc.Fields(campo).Value
                rsc.MoveNext()
            Loop
            ' The list form is shown only when at least one value matched.
            If Counter > -1 Then
                FrmListaGen.Lista.RowCount = Counter + 1
                FrmListaGen.Show()
            End If
        End If

    End Sub




    Private Sub categoria_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub TagliaToolStripButton_Click(sender As Object, e As EventArgs) Handles TagliaToolStripButton.Click

    End Sub
    Private Sub NuovoToolStripButton_Click(sender As Object, e As EventArgs) Handles NuovoToolStripButton.Click
        ' Empties the text fields so a new entry can be typed.
        puliscicampi(Me)
    End Sub
End Class
