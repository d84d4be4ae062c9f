''' <summary>
''' Keeps a single table of records, each with an id and a description, and edits them through the
''' form. The grid lists every row of the table named by MyTabella, sorted by description, with the
''' id in a hidden column. A double-click copies that id into Id. Its TextChanged handler then
''' copies each field into the control with the same name, matched without regard to case. Saving
''' maps the controls back into the fields the same way, inserting a row when none has that id, and
''' then clears the form and reloads the grid. The matching scans only Me.Controls, so it reaches
''' top-level controls, while clearing also recurses into containers.
''' </summary>
Public Class frmchiamateautomezzi
    ''' <summary>
    ''' Every query on the form builds its table name from this value.
    ''' </summary>
    Dim MyTabella As String = "automezzi"

    Private Sub FrmUtenti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The grid is filled first because its columns exist only after RiempiGriglia sets
    ''' ColumnCount, and only then can stored widths be applied to them.
    ''' </summary>
    Private Sub FrmUtenti_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call RiempiGriglia()
        Call LeggilarghezzaColonne(Griglia)
    End Sub

    ''' <summary>
    ''' Recurses through every control that has children, so text boxes inside containers are
    ''' cleared too. Checkboxes and other controls keep their state. Clearing Id fires
    ''' Id_TextChanged, which returns at once because Val of empty text is 0.
    ''' </summary>
    Sub puliscicampi(ByVal Container As Control)
        Dim x As Control
        For Each x In Container.Controls
            If TypeOf x Is TextBox Or TypeOf x Is TestoG Then
                x.Text = ""
            End If
            If x.HasChildren Then
                puliscicampi(x)
            End If
        Next
    End Sub

    Sub RiempiGriglia()
        Dim rs As New ADODB.Recordset


        Dim i As Integer

        With Griglia
            ' The grid is hidden while it is filled.
            .Visible = False
            ' Rows are allocated in advance, grown when more records arrive, and trimmed
            ' afterwards.
            .RowCount = 10000
            .ColumnCount = 2
            .Columns(0).HeaderText = ""
            .Columns(1).HeaderText = "Descrizione"
            .Columns(0).Visible = False

            Dim sql As String = "select * from " & MyTabella & " order by Descrizione"
            rs.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            ' i holds the index of the last row written, so the row count is i + 1: 3 records end
            ' with i = 2 and RowCount 3, and no records leave i = -1 and RowCount 0.
            i = -1
            Do While Not rs.EOF
                i = i + 1
                ' Past the 10000 preallocated rows, the grid grows one row per record.
                If i >= .RowCount Then .RowCount = i + 1
                Griglia(0, i).Value = rs.Fields("id").Value
                Griglia(1, i).Value = rs.Fields("descrizione").Value
                rs.MoveNext()
            Loop
            rs.Close()
            .RowCount = i + 1
            .Visible = True
        End With


    End Sub

    Private Sub SalvaToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SalvaToolStripButton.Click

        Dim TRs As New ADODB.Recordset
        If RTrim(Descrizione.Text) = "" Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            Descrizione.Focus()
            Exit Sub
        End If

        Dim sql As String = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
        TRs.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Try
        ' An empty result puts the recordset at BOF, so a new row is added; otherwise the returned
        ' row is edited in place.
        If TRs.BOF Then
            TRs.AddNew()
        End If
        With TRs
            Dim myc As Control
            Dim myf As ADODB.Field
            Dim F1 As String
            Dim F2 As String
            For Each myf In .Fields
                F1 = UCase(myf.Name)
                ' The key field is never written from the form.
                If F1 = "ID" Then Continue For
                For Each myc In Me.Controls
                    F2 = UCase(myc.Name)
                    If F1 = F2 Then
                        ' Date fields get the text only when it parses as a date and get null
                        ' otherwise. Numeric types go through CdblX. A Boolean field requires its
                        ' matching control to be a CheckBox, because CType throws on any other
                        ' control.
                        If myf.Type = ADODB.DataTypeEnum.adDate Then
                            If IsDate(myc.Text) Then
                                myf.Value = myc.Text
                            Else
                                myf.Value = DBNull.Value
                            End If
                        ElseIf myf.Type = ADODB.DataTypeEnum.adCurrency Or myf.Type = ADODB.DataTypeEnum.adDouble Or myf.Type = ADODB.DataTypeEnum.adSingle Or myf.Type = ADODB.DataTypeEnum.adInteger Or myf.Type = ADODB.DataTypeEnum.adSmallInt Then
                            myf.Value = CdblX(myc.Text)
                        ElseIf myf.Type = ADODB.DataTypeEnum.adBoolean Then
                            Dim ch As CheckBox = CType(myc, CheckBox)
                            myf.Value = ch.Checked
                        Else
                            myf.Value = myc.Text
                        End If
                        Exit For
                    End If
                Next
            Next
            .Update()
        End With
        Finally
            ' If an exception skips Update, the pending add or edit is cancelled so Close runs
            ' with no edit open. The exception still propagates, so the clearing and reloading
            ' below do not happen.
            If TRs.EditMode <> ADODB.EditModeEnum.adEditNone Then TRs.CancelUpdate()
            TRs.Close()
        End Try
        ' After a successful update the form is emptied and the grid reloaded, so a new or renamed
        ' record appears in its sorted place.
        puliscicampi(Me)
        Call RiempiGriglia()

        Descrizione.Focus()

    End Sub

    Private Sub Id_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Id.TextChanged
        Dim TRs As New ADODB.Recordset
        Dim sql As String
        ' Empty or non-numeric text gives Val 0, so no query runs.
        If Val(Id.Text) = 0 Then Exit Sub
        sql = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
        TRs.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
        If Not TRs.BOF Then


            Dim myc As Control
            Dim myf As ADODB.Field
            Dim F1 As String
            Dim F2 As String
            For Each myf In TRs.Fields

                F1 = UCase(myf.Name)
                For Each myc In Me.Controls
                    F2 = UCase(myc.Name)
                    If F1 = F2 Then

                        ' For a field whose type code is 1, the text becomes 1 or 0 according to
                        ' the Boolean conversion IIf applies to the value.
                        If myf.Type = 1 Then
                            myc.Text = IIf(NullotoVuoto(myf.Value), 1, 0)
                        Else
                            If myf.Type = ADODB.DataTypeEnum.adBoolean Then
                                Dim ch As CheckBox = CType(myc, CheckBox)
                                ' A null field leaves the checkbox unchecked.
                                ch.Checked = Not IsDBNull(myf.Value) AndAlso CBool(myf.Value)
                            Else
                                myc.Text = RTrim(NullotoVuoto(myf.Value))

                            End If
                        End If

                        Exit For

                    End If
                Next
            Next

        End If
        TRs.Close()

    End Sub

    Private Sub Griglia_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        ' A double-click on the column header gives a row index of -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        ' Setting Id fires Id_TextChanged, which loads the whole record into the form.
        Id.Text = Griglia(0, e.RowIndex).Value
        Descrizione.Focus()
    End Sub

    Private Sub Griglia_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ' Every resize stores the widths again, so the next load restores them.
        Call ScriviLarghezzaColonne(Griglia)
    End Sub

    Private Sub categoria_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)


        If e.KeyCode = Keys.F2 Then

            ActControl = Me.ActiveControl
            Dim rs As New ADODB.Recordset
            Dim campo As String = "categoria"
            Dim tabella As String = MyTabella
            ' Lists the distinct categories from operazioni that start with the focused control's
            ' text. Any single quote in that text is doubled so it stays inside the SQL literal.
            Dim sql As String = "select distinct " & campo & " from operazioni " & "where " & campo & " like '" & Replace(ActControl.Text, "'", "''") & "%' order by " & campo
            rs.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)


            With FrmListaGen
                .Text = "Elenco voci"
                .Lista.ColumnCount = 1
                .Lista.RowCount = 10000
                .Lista.Columns(0).HeaderText = "Categoria"

                .Lista.Columns(0).Width = .Lista.Width
                .Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


                Dim i As Int16 = -1


                Do While Not rs.EOF
                    i = i + 1
                    If i >= .Lista.RowCount Then .Lista.RowCount = i + 1
                    .Lista(0, i).Value = rs.Fields(campo).Value
                    rs.MoveNext()
                Loop


                ' The list form is shown only when at least one category matched, trimmed to the
                ' matched count.
                If i > -1 Then


                    FrmListaGen.Lista.RowCount = i + 1
                    FrmListaGen.Show()

                End If

            End With

        End If

    End Sub


    Private Sub categoria_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TagliaToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TagliaToolStripButton.Click
    End Sub


    Private Sub NuovoToolStripButton_Click(sender As Object, e As EventArgs) Handles NuovoToolStripButton.Click
        ' Id is cleared along with the other text fields, so the form no longer shows the
        ' previously loaded record.
        puliscicampi(Me)
    End Sub
End Class
