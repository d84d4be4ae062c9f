' Edits the rows of the stringapuntotel table, each an id plus two text lines, riga1 and riga2.
' Loading fills the grid in riga1 order, and double-clicking a grid row puts its id into the Id
' control, whose TextChanged handler copies every field into the form control with the same name.
' Saving runs that name matching the other way, inserting when no row has the id, then clears the
' inputs and reloads the grid. Deleting removes the row from both table and grid, and column
' widths go through LeggilarghezzaColonne on load and ScriviLarghezzaColonne on every width
' change.
Imports ADODB
Imports System.Windows.Forms

Public Class frmStringhePerVendita
    ''' <summary>
    ''' Every query in the form is built from this name, so changing it retargets load, save, fetch
    ''' and delete together.
    ''' </summary>
    Dim MyTabella As String = "stringapuntotel"

    Private Sub FrmUtenti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub FrmUtenti_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        RiempiGriglia()
        LeggilarghezzaColonne(Griglia)
    End Sub
    ''' <summary>
    ''' Recurses into child containers, so nested text boxes are blanked too; check boxes and other
    ''' controls keep their values.
    ''' </summary>
    Public Sub puliscicampi(ByVal Container As System.Windows.Forms.Control)
        For Each c As Control In Container.Controls
            If TypeOf c Is TextBox Or TypeOf c Is TestoG Then
                c.Text = ""
            End If
            If c.HasChildren Then
                puliscicampi(c)
            End If
        Next
    End Sub
    Public Sub RiempiGriglia()
        Dim Rec As Recordset = New Recordset
        ' Hiding the grid while it fills avoids a repaint per added row, and RowCount = 0 drops
        ' the rows of any previous fill.
        Griglia.Visible = False
        Griglia.RowCount = 0
        '---------------------------------------------------------------------------
        Griglia.ColumnCount = 3
        Griglia.Columns.Item(0).HeaderText = ""
        Griglia.Columns.Item(1).HeaderText = "Riga 1"
        Griglia.Columns.Item(2).HeaderText = "Riga 2"
        ' Column 0 carries the record id, which double-click and delete read back even though the
        ' user never sees it.
        Griglia.Columns(0).Visible = False
        Griglia.Columns.Item(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Griglia.Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        LeggilarghezzaColonne(Griglia)

        Dim sqlStr As String = "select * from " & MyTabella & " order by riga1"
        Rec.Open(sqlStr, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim k As Int32 = -1
        Do Until Rec.EOF
            k = k + 1
            Griglia.Rows.Add()
            Griglia.Item(0, k).Value = Rec.Fields("id").Value
            Griglia.Item(1, k).Value = Rec.Fields("riga1").Value
            Griglia.Item(2, k).Value = Rec.Fields("riga2").Value
            Rec.MoveNext()
        Loop
        Rec.Close()
        Griglia.RowCount = k + 1
        Griglia.Visible = True
    End Sub
    Private Sub SalvaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_salva.Click
        Dim Rec As Recordset = New Recordset
        ' RTrim makes a value of only spaces count as empty, so both lines are required before
        ' anything is written.
        If RTrim(riga1.Text) = "" Then
            MsgBox("Scheda incompleta", vbCritical)
            riga1.Focus()
            Exit Sub
        End If
        If RTrim(Riga2.Text) = "" Then
            MsgBox("Scheda incompleta", vbCritical)
            Riga2.Focus()
            Exit Sub
        End If



        Dim sqlStr As String = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
        Rec.Open(sqlStr, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ' An empty recordset means no row has this id, so AddNew turns the save into an insert;
        ' otherwise the fetched row is edited in place.
        If Rec.BOF Then Rec.AddNew()

        With Rec
            ' Each field is matched case-insensitively by name against the form's top-level
            ' controls only; fields with no matching control keep their stored value, and ID is
            ' never written.
            For Each campo As Field In .Fields
                Dim NomeCampo As String = UCase(campo.Name)
                If NomeCampo = "ID" Then Continue For
                For Each controllo As Control In Me.Controls
                    Dim NomeControl As String = UCase(controllo.Name)
                    If NomeCampo = NomeControl Then
                        ' Text that is not a valid date is stored as null rather than rejected.
                        If campo.Type = DataTypeEnum.adDate Or campo.Type = DataTypeEnum.adDBTimeStamp Then
                            If IsDate(controllo.Text) Then
                                campo.Value = controllo.Text
                            Else
                                campo.Value = DBNull.Value
                            End If
                        ElseIf campo.Type = DataTypeEnum.adCurrency Or campo.Type = DataTypeEnum.adDouble Or campo.Type = DataTypeEnum.adSingle Or campo.Type = DataTypeEnum.adInteger Or campo.Type = DataTypeEnum.adSmallInt Then
                            campo.Value = CdblX(controllo.Text)
                        ElseIf campo.Type = DataTypeEnum.adBoolean Then
                            ' A boolean field assumes its same-named control is a CheckBox, since
                            ' its Checked state is what gets stored.
                            Dim ck As CheckBox = controllo
                            campo.Value = ck.Checked
                        Else
                            campo.Value = controllo.Text
                        End If
                        Exit For
                    End If
                Next
            Next
            .Update()
            .Close()
        End With
        ' Reloading after the update makes a new or renamed row appear at its riga1 position.
        puliscicampi(Me)
        RiempiGriglia()
        riga1.Focus()
    End Sub

    Private Sub Id_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Id.TextChanged
        Dim Rec As Recordset = New Recordset
        ' Val gives 0 for blank or non-numeric text, so clearing Id loads nothing and leaves the
        ' fields alone.
        If Val(Id.Text) = 0 Then Exit Sub
        Dim sqlStr As String = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
        Rec.Open(sqlStr, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' If no row has this id, the fields keep whatever they currently show.
        If Rec.BOF Then Rec.Close() : Exit Sub
        For Each campo As Field In Rec.Fields
            Dim NomeCampo As String = UCase(campo.Name)
            For Each controllo As Control In Me.Controls
                Dim NomeControl As String = UCase(controllo.Name)
                If NomeCampo = NomeControl Then
                    Dim txtbox As Control = controllo
                    If campo.Type = 1 Then
                        txtbox.Text = IIf(NullotoVuoto(campo.Value), 1, 0)
                    ElseIf campo.Type = DataTypeEnum.adBoolean Then
                        Dim ck As CheckBox = txtbox
                        ck.Checked = campo.Value
                    Else
                        ' Trailing spaces are stripped and null becomes text through NullotoVuoto
                        ' before display.
                        txtbox.Text = RTrim(NullotoVuoto(campo.Value))
                    End If
                    Exit For
                End If
            Next
        Next
        Rec.Close()
    End Sub

    Private Sub Griglia_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        ' Loading happens through Id_TextChanged, so double-clicking the row already shown changes
        ' no text and does not reload it.
        Id.Text = Griglia.Item(0, e.RowIndex).Value
        Riga2.Focus()
    End Sub

    Private Sub Griglia_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(Griglia)
    End Sub

    Private Sub categoria_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            ' F2 lists distinct categoria values from operazioni starting with the active
            ' control's text; quotes are doubled so the text stays inside the LIKE literal.
            ActControl = Me.ActiveControl
            Dim rec As Recordset = New Recordset
            Dim MyCampo As String = "categoria"
            rec.Open("select distinct " & MyCampo & " from operazioni where " & MyCampo & " like '" & Replace(ActControl.Text, "'", "''") & "%' order by " & MyCampo, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            FrmListaGen.Text = "Elenco voci"
            FrmListaGen.Lista.ColumnCount = 1
            ' The list is pre-sized to 10000 rows, grows one row at a time past that, and is
            ' trimmed to the real count once all records are read.
            FrmListaGen.Lista.RowCount = 10000
            FrmListaGen.Lista.Columns.Item(0).HeaderText = "Categoria"
            FrmListaGen.Lista.Columns.Item(0).Width = FrmListaGen.Lista.Width
            FrmListaGen.Lista.Columns.Item(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            Dim k As Int16
            k = -1
            Do Until rec.EOF
                k = k + 1
                If k >= FrmListaGen.Lista.RowCount Then FrmListaGen.Lista.RowCount = k + 1
                FrmListaGen.Lista.Item(0, k).Value = rec.Fields(MyCampo).Value
                rec.MoveNext()
            Loop

            ' The list form is shown only when at least one value matched.
            If k > -1 Then
                FrmListaGen.Lista.RowCount = k + 1
                FrmListaGen.Show()
            End If

        End If
    End Sub

    Private Sub btn_elimina_Click(sender As System.Object, e As System.EventArgs) Handles btn_elimina.Click
        ' With no record loaded there is nothing to delete.
        If CdblX(Id.Text) = 0 Then Exit Sub
        If MsgBox("Eliminare la riga corrente?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

        Conn.Execute("delete from " & MyTabella & " where id=" & CdblX(Id.Text))
        ' The grid row whose column 0 holds this id is removed directly instead of refilling the
        ' whole grid.
        RimuoviRigaGriglia(Griglia, 0, Id.Text)
        puliscicampi(Me)
    End Sub

    Private Sub Griglia_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellContentClick

    End Sub
End Class
