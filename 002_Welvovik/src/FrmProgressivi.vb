' Lists the rows of the progressivi1 table in a grid and lets the user load, save, delete or reset
' them. Double-clicking a grid row copies its hidden id into the Id text box, and the change of
' that text loads the record's fields onto the form. Saving and deleting both act on the id held
' in Id, then clear the form and rebuild the grid. All queries run through the shared connection
' Conn.
Imports System.IO
Imports System.Data.OleDb
Imports ADODB

Public Class FrmProgressivi


    ''' <summary>
    ''' Table name used by every query here except the reset, which names progressivi1 directly.
    ''' </summary>
    Dim MyTabella As String = "progressivi1"


    Private Sub FrmUtenti_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub FrmUtenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.RiempiGriglia()
        LeggilarghezzaColonne(Griglia)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch on every call, so rows never pile up after a save, delete or
    ''' reset. Hidden column 0 holds each row's id for the double-click handler.
    ''' </summary>
    Sub RiempiGriglia()
        Dim Rs As New Recordset
        Dim Appoggio As String
        Dim Riga As Integer
        Griglia.RowCount = 0
        Griglia.ColumnCount = 7
        Griglia.Columns(0).HeaderText = ""
        Griglia.Columns(1).HeaderText = "Tipo"
        Griglia.Columns(2).HeaderText = "Lettera"
        Griglia.Columns(3).HeaderText = "Progressivo"
        Griglia.Columns(4).HeaderText = "Dicitura in documento"
        Griglia.Columns(5).HeaderText = "Nome file modulo"
        Griglia.Columns(6).HeaderText = "Magazzino"
        Griglia.Columns(0).Visible = False

        LeggilarghezzaColonne(Griglia)
        Griglia.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        Appoggio = "select * from " & MyTabella & " order by tipo, lettera"
        Rs.Open(Appoggio, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' Riga starts at -1 so the first record lands in row 0. With 3 records Riga ends at 2 and
        ' RowCount becomes 3; with none it stays -1 and RowCount becomes 0.
        Riga = -1
        Do Until Rs.EOF
            Riga = Riga + 1
            Griglia.Rows.Add()
            Griglia.Item(0, Riga).Value = Rs.Fields("id").Value
            Griglia.Item(1, Riga).Value = Rs.Fields("tipo").Value
            Griglia.Item(2, Riga).Value = Rs.Fields("lettera").Value
            Griglia.Item(3, Riga).Value = Rs.Fields("numero").Value
            Griglia.Item(4, Riga).Value = Rs.Fields("dicituradocumento").Value
            Griglia.Item(5, Riga).Value = Rs.Fields("nomefilemodulo").Value
            Griglia.Item(6, Riga).Value = Rs.Fields("magazzino").Value
            Rs.MoveNext()
        Loop
        Rs.Close()
        Griglia.RowCount = Riga + 1
        Griglia.Visible = True
    End Sub

    Private Sub SalvaToolStripButton_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Fires whenever Id changes, whether from a grid double-click or from being cleared, and loads
    ''' the record with that id into the form's controls.
    ''' </summary>
    Private Sub Id_TextChanged(sender As Object, e As EventArgs) Handles Id.TextChanged
        Dim Rs As New ADODB.Recordset

        'Carica i campi del record sul FORM
        LeggiCampiToFormMySql(MyTabella, Conn, Me, "id", CdblX(Id.Text))
    End Sub


    Private Sub Griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        ' A double-click on the header row gives RowIndex -1, which has no record behind it.
        If e.RowIndex < 0 Then Exit Sub
        Id.Text = Griglia.Item(0, e.RowIndex).Value
        tipo.Focus()
    End Sub

    Private Sub StampaToolStripButton_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub Griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellContentClick
    End Sub

    Private Sub Griglia_ColumnWidthChanged(sender As System.Object, e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(Griglia)
    End Sub

    ''' <summary>
    ''' Sets the counter to 0 for every type except FATTURAELETTRONICA. The grid is reloaded whether
    ''' the user answers yes or no.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If MsgBox("Azzerare tutti i progressivi?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Conn.Execute("update progressivi1 set numero=0 where tipo<>'FATTURAELETTRONICA'")
        End If
        RiempiGriglia()
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the form to the record whose id is in Id. If no row has that id, a fresh id from
    ''' RecordVuotoMysql is used instead.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        'Lettura record
        Dim Rs As New Recordset
        Dim Appoggio As String
        Dim IdRecord As Integer
        Appoggio = "select * from " & MyTabella & " where id=" & CdblX(Id.Text)
        Rs.Open(Appoggio, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        IdRecord = CInt(CdblX(Id.Text))
        ' BOF on a freshly opened recordset means the query returned no rows.
        If Rs.BOF = True Then
            IdRecord = RecordVuotoMysql(MyTabella, Conn, "id", 0)
        End If
        ScriviCampiDaFormMySql(MyTabella, Conn, Me, "id", IdRecord)
        Rs.Close()
        tipo.Text = ""
        puliscicampi(Me)

        RiempiGriglia()
        tipo.Focus()
    End Sub

    ''' <summary>
    ''' An id of 0 means no record is loaded, so there is nothing to delete.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If CdblX(Id.Text) = 0 Then Exit Sub
        If MsgBox("Eliminare la riga corrente?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Conn.Execute("delete from " & MyTabella & " where id=" & CdblX(Id.Text))
            ' Clearing Id also fires Id_TextChanged.
            Id.Text = ""
            puliscicampi(Me)
            RiempiGriglia()
        End If
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)

    End Sub
End Class
