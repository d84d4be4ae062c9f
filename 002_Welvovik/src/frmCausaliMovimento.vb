' Maintains the movement-reason table from one form: a grid lists every row ordered by id, and an
' edit area shows a single row. Double-clicking a grid row copies its id into the Id box, and the
' Id change event loads that record's fields into the form. Saving passes the form to
' ScriviCampiDaFormMySql, keyed on column id and the Id value, then clears the fields and reloads
' the grid. Deleting removes the database row but only drops its line from the grid. Column widths
' are read on load and saved again whenever a column is resized.
Imports System.ComponentModel
Imports ADODB

Public Class frmCausaliMovimento


''' <summary>
''' The save, load and delete calls use this table name, while the grid query writes the same name
''' directly.
''' </summary>
Dim MyTabella As String = "causalimovimenti"

    Private Sub FrmUtenti_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub FrmUtenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Causali movimenti"
        RiempiGriglia()
        LeggilarghezzaColonne(Griglia)
    End Sub

    ''' <summary>
    ''' Recurses into any control that has children, so text boxes inside panels or group boxes are
    ''' blanked too.
    ''' </summary>
    Public Sub puliscicampi(ByVal Container As Control)
        Dim ctl As Control
        For Each ctl In Container.Controls
            If TypeOf ctl Is TextBox Or TypeOf ctl Is TestoG Then
                ctl.Text = ""
            End If
            If ctl.HasChildren Then
                puliscicampi(ctl)
            End If
        Next
    End Sub

    Sub RiempiGriglia()
        Dim rs As New Recordset, i As Integer
        Griglia.Visible = False
        Griglia.RowCount = 10000
        Griglia.ColumnCount = 0
        Griglia.Columns.Add("id", "id")
        Griglia.Columns.Add("descrizione", "Descrizione")
        Griglia.Columns.Add("tipomovimento", "Tipo movimento")
        Griglia.Columns.Add("magazzino1", "Primo Magazzino")
        Griglia.Columns.Add("segno1", "Segno 1")
        Griglia.Columns.Add("magazzino2", "Secondo Magazzino")

        Griglia.Columns.Add("segno2", "Segno 2")
        Griglia.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Griglia.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        LeggilarghezzaColonne(Griglia)
        Dim sql As String = "select * from causalimovimenti "

        sql += " order by id"
        rs.Open(sql, conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        ' i holds the index of the last filled row, so setting RowCount to i + 1 afterwards keeps
        ' exactly the rows read. With no records, i stays -1.
        i = -1
        Do While Not rs.EOF
            i += 1
            Griglia.Rows.Add()
            Griglia("id", i).Value = rs.Fields("id").Value
            Griglia("descrizione", i).Value = rs.Fields("descrizione").Value
            Griglia("tipomovimento", i).Value = rs.Fields("tipomovimento").Value
            Griglia("magazzino1", i).Value = rs.Fields("magazzino1").Value
            Griglia("segno1", i).Value = rs.Fields("segno1").Value
            Griglia("magazzino2", i).Value = rs.Fields("magazzino2").Value
            Griglia("segno2", i).Value = rs.Fields("segno2").Value
            rs.MoveNext()
        Loop
        rs.Close()
        Griglia.RowCount = i + 1

        Griglia.Visible = True
    End Sub

    Private Sub SalvaToolStripButton_Click(sender As Object, e As EventArgs) Handles Btn_salva.Click
        Dim rs As New Recordset

        ' Only tipomovimento is required, and the save is refused while it is empty.
        If tipomovimento.Text = "" Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            tipomovimento.Focus()
            Exit Sub
        End If

        ScriviCampiDaFormMySql(MyTabella, conn, Me, "id", CdblX(Id.Text))

        ' Clearing the fields and reloading the grid after the write lets the list show the saved
        ' row.
        puliscicampi(Me)
        RiempiGriglia()
        descrizione.Focus()
    End Sub
    Private Sub Id_TextChanged(sender As Object, e As EventArgs) Handles Id.TextChanged
        Dim RS As New Recordset

        ' This runs on every change to Id, including typing, so the form reloads each time the
        ' text changes.
        LeggiCampiToFormMySql(MyTabella, conn, Me, "id", CdblX(Id.Text))
    End Sub
    Private Sub Griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        ' Column 0 is the id column, and setting Id.Text here triggers the record load.
        Id.Text = CStr(Griglia.Item(0, e.RowIndex).Value)
        descrizione.Focus()
    End Sub
    Private Sub Griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ' Each resize saves the widths of the whole grid, not only the changed column.
        ScriviLarghezzaColonne(Griglia)
    End Sub

    Private Sub btn_elimina_Click(sender As Object, e As EventArgs) Handles btn_elimina.Click

        ' An id of zero means no record is selected, so nothing is deleted.
        If CdblX(Id.Text) = 0 Then Exit Sub

        If MsgBox("Eliminare la riga corrente?", vbQuestion + vbYesNo) = vbYes Then
            conn.Execute("delete from " & MyTabella & " where id=" & CdblX(Id.Text))
            ' The grid is not reloaded here; the row holding the deleted id is removed.
            RimuoviRigaGriglia(Griglia, 0, Id.Text)
            puliscicampi(Me)
        End If
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
End Class
