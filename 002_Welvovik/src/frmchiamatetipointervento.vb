' Maintains the rows of the table named in MyTabella through a grid and a set of input controls.
' On load, the grid is filled with every row ordered by descrizione, and the id is kept in a
' hidden first column. Double-clicking a row copies its id into the Id control. Id's change event
' then reads that row and copies each field into the control with the same name. Saving runs the
' reverse mapping, adding a row when Id matches none, then clears the fields and refills the grid,
' all through the shared Conn connection.
Option Explicit On

Imports System.Data.OleDb
Public Class frmchiamatetipointervento
    ''' <summary>
    ''' Table used by every query in the form; fields and controls are paired by equal names,
    ''' ignoring case, so a column with no same-named control is left untouched.
    ''' </summary>
    Private MyTabella As String = "tipointerventi"
    Private Sub FrmUtenti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Exit Sub
        End If
    End Sub

    Private Sub FrmUtenti_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RiempiGriglia()
        ' Called after RiempiGriglia has set ColumnCount to 2, so the columns exist when their
        ' stored widths are read.
        LeggilarghezzaColonne(Griglia)
    End Sub
    ''' <summary>
    ''' Empties every TextBox and TestoG, recursing through HasChildren into nested containers;
    ''' check boxes and other controls keep their state.
    ''' </summary>
    Sub puliscicampi(ByVal Container As Control)
        ' Per tutti i controlli contenuti nella forma
        For Each ctl As Control In Container.Controls
            ' Controllo se è del tipo richiesto
            If TypeOf ctl Is TextBox Or TypeOf ctl Is TestoG Then
                ' Modifico il valore della proprietà Text
                ctl.Text = ""
            End If
            If ctl.HasChildren Then
                puliscicampi(ctl)
            End If
        Next
    End Sub
    Sub RiempiGriglia()
        Dim myasql As String
        Dim R As New ADODB.Recordset
        Dim I As Integer

        ' Hiding the grid while cells are written avoids a repaint for each one.
        Griglia.Visible = False
        ' Rows are written into these 10000 pre-created rows, and the grid grows when the table
        ' holds more records.
        Griglia.RowCount = 10000
        Griglia.ColumnCount = 2

        Griglia.Columns(0).HeaderText = ""
        Griglia.Columns(1).HeaderText = "Descrizione"
        Griglia.Columns(0).Visible = False

        myasql = "select * from " & MyTabella & " order by descrizione"
        R.Open(myasql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        I = -1
        Do While Not R.EOF
            I = I + 1
            If I >= Griglia.RowCount Then Griglia.RowCount = I + 1
            Griglia.Item(0, I).Value = R.Fields("id").Value
            Griglia.Item(1, I).Value = R.Fields("descrizione").Value
            R.MoveNext()
        Loop
        R.Close()
        Griglia.RowCount = I + 1

        Griglia.Visible = True
    End Sub

    Private Sub SalvaToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SalvaToolStripButton.Click
        Dim R As New ADODB.Recordset
        Dim MyCampo As ADODB.Field
        Dim C As Control
        Dim NomeCampoVideo As String
        Dim NomeCampoTabella As String
        Dim myasql As String
        ' Descrizione is the only required field; a blank or space-only value stops the save
        ' before any query runs.
        If RTrim(Descrizione.Text) = "" Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            Descrizione.Focus()
            Exit Sub
        End If

        myasql = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
        R.Open(myasql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' BOF on a freshly opened recordset means no row has this id, so a new row is appended;
        ' otherwise the matched row is edited in place.
        If R.BOF Then R.AddNew()

        With R
            For Each MyCampo In .Fields
                NomeCampoTabella = UCase(MyCampo.Name)

                ' The id field is never written from the form, so an existing row's key cannot be
                ' changed here.
                If NomeCampoTabella = "ID" Then Continue For
                ' Only the form's top-level controls are searched, unlike puliscicampi which
                ' recurses, so a control placed inside a container is not saved.
                For Each C In Me.Controls
                    NomeCampoVideo = UCase(C.Name)
                    If NomeCampoTabella = NomeCampoVideo Then
                        ' Text that is not a valid date is stored as null rather than rejected.
                        If MyCampo.Type = ADODB.DataTypeEnum.adDate Then
                            If IsDate(C.Text) Then
                                MyCampo.Value = C.Text
                            Else
                                MyCampo.Value = System.DBNull.Value
                            End If

                        ElseIf MyCampo.Type = ADODB.DataTypeEnum.adCurrency Or
                        MyCampo.Type = ADODB.DataTypeEnum.adDouble Or
                        MyCampo.Type = ADODB.DataTypeEnum.adSingle Or
                        MyCampo.Type = ADODB.DataTypeEnum.adInteger Or
                        MyCampo.Type = ADODB.DataTypeEnum.adSmallInt Then
                            ' Every numeric type, integers included, is filled through CdblX from
                            ' the control's text.
                            MyCampo.Value = CdblX(C.Text)

                        ElseIf MyCampo.Type = ADODB.DataTypeEnum.adBoolean Then
                            ' A boolean field needs its same-named control to be a CheckBox; CType
                            ' throws for any other control type.
                            Dim ck As CheckBox = CType(C, CheckBox)
                            MyCampo.Value = ck.Checked
                        Else
                            MyCampo.Value = C.Text
                        End If
                        Exit For
                    End If
                Next
            Next
            ' Update writes the new or changed row; the form is then cleared and the grid reloaded
            ' so the saved description appears in sorted order.
            .Update()
        End With

        puliscicampi(Me)
        RiempiGriglia()
        Descrizione.Focus()

    End Sub
    Private Sub Id_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Id.TextChanged
        Dim myasql As String
        Dim R As New ADODB.Recordset
        Dim MyCampo As ADODB.Field
        Dim C As Control
        Dim NomeCampoVideo As String
        Dim NomeCampoTabella As String


        ' Val takes the leading number of the text, so an Id reading as 0 skips the lookup.
        If Val(Id.Text) = 0 Then Exit Sub

        myasql = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)

        R.Open(myasql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' When no row matches, the controls keep whatever they showed before.
        If R.BOF Then R.Close() : Exit Sub
        For Each MyCampo In R.Fields
            NomeCampoTabella = UCase(MyCampo.Name)

            ' Matching works as in saving, on top-level controls only, but here the id field is
            ' included and writes its value back into Id.
            For Each C In Me.Controls
                NomeCampoVideo = UCase(C.Name)
                If NomeCampoTabella = NomeCampoVideo Then
                    If MyCampo.Type = 1 Then
                        C.Text = CStr(IIf(NullotoVuoto(MyCampo.Value), 1, 0))

                    ElseIf MyCampo.Type = ADODB.DataTypeEnum.adBoolean Then
                        Dim ck As CheckBox = CType(C, CheckBox)
                        ck.Checked = CBool(MyCampo.Value)
                    Else
                        ' Values pass through NullotoVuoto and have trailing spaces trimmed before
                        ' display.
                        C.Text = RTrim(NullotoVuoto(MyCampo.Value))
                    End If
                    Exit For
                End If
            Next
        Next
        R.Close()
    End Sub

    Private Sub Griglia_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        ' Header double-clicks report RowIndex -1 and are ignored.
        If e.RowIndex < 0 Then Exit Sub
        ' Setting Id from the hidden column raises Id_TextChanged, which loads that row into the
        ' controls.
        Id.Text = CStr(Griglia.Item(0, e.RowIndex).Value)
        Descrizione.Focus()
    End Sub
    Private Sub Griglia_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ' Each width change is passed to ScriviLarghezzaColonne, the counterpart of the read done
        ' at load.
        ScriviLarghezzaColonne(Griglia)
    End Sub

    Private Sub categoria_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' F2 lists the distinct categoria values in operazioni that start with the active
        ' control's text; single quotes are doubled so the text stays inside the like literal.
        If e.KeyCode = Keys.F2 Then
            ActControl = Me.ActiveControl
            Dim rs As New ADODB.Recordset
            Dim Campo As String = "categoria"
            Dim Tabella As String = MyTabella
            rs.Open("select distinct " & Campo & " from operazioni where " & Campo & " like '" & Replace(ActControl.Text, "'", "''") & "%' order by " & Campo, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            FrmListaGen.Text = "Elenco voci"
            FrmListaGen.Lista.ColumnCount = 1
            FrmListaGen.Lista.RowCount = 10000
            FrmListaGen.Lista.Columns(0).HeaderText = "Categoria"
            FrmListaGen.Lista.Columns(0).Width = FrmListaGen.Lista.Width

            FrmListaGen.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            Dim i As Short = -1
            Do While Not rs.EOF
                i += 1
                If i >= FrmListaGen.Lista.RowCount Then FrmListaGen.Lista.RowCount = i + 1
                FrmListaGen.Lista.Item(0, i).Value = rs.Fields(Campo).Value

                rs.MoveNext()
            Loop
            ' The list form is shown only when at least one value matched.
            If i > -1 Then
                FrmListaGen.Lista.RowCount = i + 1
                FrmListaGen.Show()
            End If
        End If
    End Sub

    Private Sub categoria_TextChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub TagliaToolStripButton_Click(sender As Object, e As EventArgs) Handles TagliaToolStripButton.Click

    End Sub
    Private Sub NuovoToolStripButton_Click(sender As Object, e As EventArgs) Handles NuovoToolStripButton.Click
        ' Empties the text fields for a new entry; check boxes keep their state.
        puliscicampi(Me)
    End Sub
End Class
