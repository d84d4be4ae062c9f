' Lists the rows of the presenzetipo table in a grid and edits one row at a time through form
' controls whose names match the table's column names. Double-clicking a grid row copies its id
' into the Id control, and Id's TextChanged handler then loads that record into the matching
' controls. Saving writes the controls back to the record with that id, or adds a new record when
' none exists, then clears the controls and reloads the grid. Column widths are read after loading
' and written back whenever a column is resized.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Data.OleDb
Public Class Frmpresenzetipo

    Dim MyTabella As String = "presenzetipo"

    Private Sub FrmUtenti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub FrmUtenti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RiempiGriglia()
        ' Widths are applied after RiempiGriglia has set up the two columns, so there are columns
        ' to size.
        LeggilarghezzaColonne(Me.Griglia)
    End Sub
    ''' <summary>
    ''' Recurses into every control that has children, so TextBox and TestoG controls nested inside
    ''' containers are cleared too.
    ''' </summary>
    Public Sub puliscicampi(ByVal Container As Windows.Forms.Control)
        For Each ctl As Windows.Forms.Control In Container.Controls
            If TypeOf ctl Is TextBox Or TypeOf ctl Is TestoG Then
                ctl.Text = ""
            End If
            If ctl.HasChildren Then puliscicampi(ctl)
        Next
    End Sub
    Public Sub RiempiGriglia()
        Dim rec As New ADODB.Recordset
        Dim Sql As String
        Dim i As Integer

        ' Setting RowCount to 0 drops the previous rows before the table is read again.
        Griglia.RowCount = 0
        Griglia.ColumnCount = 2

        Griglia.Columns(0).HeaderText = ""
        Griglia.Columns(1).HeaderText = "Descrizione"

        ' The hidden column keeps each row's id for the double-click handler.
        Griglia.Columns(0).Visible = False

        Griglia.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        Sql = "select * from " & MyTabella & " order by id"
        rec.Open(Sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' Starts at -1 so the first added row gets index 0. After the loop, i + 1 is the row
        ' count, which is 0 for an empty table.
        i = -1

        Do Until rec.EOF
            i = i + 1
            Griglia.Rows.Add()
            Griglia.Item(0, i).Value = rec("id").Value
            Griglia.Item(1, i).Value = rec("descrizione").Value
            rec.MoveNext()
        Loop

        rec.Close()
        Griglia.RowCount = i + 1
    End Sub
    Private Sub SalvaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalvaToolStripButton.Click
        Dim rec As New ADODB.Recordset
        Dim Fld As ADODB.Field
        Dim Ctl As Windows.Forms.Control
        Dim StrCampi As String
        Dim StrControls As String
        Dim Sql As String
        Sql = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
        rec.Open(Sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' An empty result has BOF set, meaning no record has this id, so a new record is started
        ' instead.
        If rec.BOF Then
            rec.AddNew()
        End If

        With rec
            For Each Fld In .Fields
                StrCampi = UCase(Fld.Name)
                ' The key is never copied from the form.
                If StrCampi = "ID" Then Continue For
                ' Only the form's direct controls are searched here. Names are compared
                ' case-insensitively through UCase.
                For Each Ctl In Me.Controls
                    StrControls = UCase(Ctl.Name)
                    If StrCampi = StrControls Then

                        If Fld.Type = ADODB.DataTypeEnum.adDate Then
                            ' Text that is not a valid date is stored as DBNull rather than
                            ' raising an error.
                            If IsDate(Ctl.Text) Then
                                Fld.Value = Ctl.Text
                            Else
                                Fld.Value = System.DBNull.Value
                            End If
                        ElseIf Fld.Type = ADODB.DataTypeEnum.adCurrency Or Fld.Type = ADODB.DataTypeEnum.adDouble Or Fld.Type = ADODB.DataTypeEnum.adSingle Or Fld.Type = ADODB.DataTypeEnum.adInteger Or Fld.Type = ADODB.DataTypeEnum.adSmallInt Then
                            ' All numeric field types take the CdblX conversion of the text.
                            Fld.Value = CdblX(Ctl.Text)

                        Else
                            Fld.Value = Ctl.Text

                        End If
                        ' Only the first control whose name matches is used for each field.
                        Exit For
                    End If
                Next
            Next
            .Update()
            .Close()
        End With
        ' Clears the inputs before reloading so the grid shows the saved values and the form is
        ' ready for a new entry.
        puliscicampi(Me)
        RiempiGriglia()
        Descrizione.Focus()
    End Sub

    Private Sub Id_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Id.TextChanged
        Dim Ctl As Windows.Forms.Control
        Dim txt As Windows.Forms.Control
        Dim rec As New ADODB.Recordset
        Dim Fld As ADODB.Field
        Dim StrCampi As String, StrControls As String, Sql As String

        ' Empty or non-numeric text gives Val 0, so clearing the fields does not start a lookup.
        If Val(Id.Text) = 0 Then Exit Sub
        Sql = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
        rec.Open(Sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' If no record matches, the controls keep their current contents.
        If rec.BOF Then
            rec.Close()
            Exit Sub
        End If

        With rec
            For Each Fld In .Fields
                StrCampi = UCase(Fld.Name)
                For Each Ctl In Me.Controls
                    StrControls = UCase(Ctl.Name)
                    If StrCampi = StrControls Then
                        txt = Ctl

                        If Fld.Type = ADODB.DataTypeEnum.adEmpty Then
                            ' Fields typed as adEmpty are shown as 1 or 0, depending on how
                            ' NullotoVuoto's result converts to a Boolean.
                            txt.Text = IIf(NullotoVuoto(Fld.Value), 1, 0)

                        Else
                            ' Trailing spaces are removed so padded text does not show in the
                            ' control.
                            txt.Text = RTrim(NullotoVuoto(Fld.Value))
                        End If
                        Exit For
                    End If
                Next
            Next
        End With
        rec.Close()
    End Sub

    Private Sub Griglia_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        ' Double-clicking the header gives RowIndex -1, which has no data row.
        If e.RowIndex < 0 Then Exit Sub
        ' Setting Id.Text raises Id_TextChanged, which fills the controls from the database.
        Id.Text = Griglia.Item(0, e.RowIndex).Value
        Descrizione.Focus()
    End Sub

    Private Sub StampaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StampaToolStripButton.Click

    End Sub

    Private Sub Griglia_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellContentClick

    End Sub

    Private Sub Griglia_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ' Stores the widths on every resize so the next load restores them.
        ScriviLarghezzaColonne(Me.Griglia)

    End Sub
End Class
