Imports ADODB

''' <summary>
''' Tabella codici iva (tab_iva): elenco, scheda, salva ed elimina, come frmBanche.
''' </summary>
Public Class frmCodiceIva
    ''' <summary>
    ''' Every query and every generic read/write helper on this form takes its table name from
    ''' MyTabella.
    ''' </summary>
    Dim MyTabella As String = "tab_iva"

    ''' <summary>
    ''' F9 goes through PerformClick, so a save from the keyboard runs the same Descrizione check as
    ''' clicking the button.
    ''' </summary>
    Private Sub frmCodiceIva_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F9 Then btn_salva.PerformClick()
    End Sub

    Private Sub frmCodiceIva_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' Only the direct children of Container are visited, so controls inside a panel or group box
    ''' keep their values. Clearing Id.Text also raises Id_TextChanged, which stops at once because
    ''' Val("") is 0.
    ''' </summary>
    Public Sub puliscicampi(ByVal Container As Control)
        For Each elemento As Control In Container.Controls
            If TypeOf elemento Is TextBox Then elemento.Text = ""
            If TypeOf elemento Is CheckBox Then CType(elemento, CheckBox).Checked = False
        Next
    End Sub

    Sub RiempiGriglia()
        Dim rs As New ADODB.Recordset
        Griglia.Visible = False
        ' Setting RowCount and ColumnCount to 0 drops every row and column, so each refresh
        ' rebuilds the grid instead of adding columns again. The grid stays hidden while it fills.
        Griglia.RowCount = 0 : Griglia.ColumnCount = 0
        Griglia.Columns.Add("id", "Id")
        Griglia.Columns.Add("Codice", "Codice")
        Griglia.Columns.Add("Descrizione", "Descrizione")
        Griglia.Columns("id").Visible = False
        ' This runs after the columns exist. It pairs with ScriviLarghezzaColonne in the
        ' width-changed handler.
        LeggilarghezzaColonne(Griglia)
        rs.Open("select * from " & MyTabella & " order by codice", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' Indice starts at -1, so the first Rows.Add is filled at index 0.
        Dim Indice As Integer = -1
        While Not rs.EOF
            Griglia.Rows.Add()
            Indice = Indice + 1
            Griglia.Item("id", Indice).Value = rs.Fields("id").Value
            Griglia.Item("Codice", Indice).Value = rs.Fields("codice").Value
            Griglia.Item("Descrizione", Indice).Value = rs.Fields("descrizione").Value
            rs.MoveNext()
        End While
        rs.Close()
        Griglia.Visible = True
    End Sub

    Private Sub btn_salva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_salva.Click
        ' Only Descrizione is required; RTrim makes a text of only spaces count as empty.
        If RTrim(Descrizione.Text) = "" Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            Descrizione.Focus()
            Exit Sub
        End If
        ' The record is located by the id field, using the value in the Id box. Afterwards the
        ' form clears, reloads the list and puts focus on Codice, ready for the next entry.
        ScriviCampiDaFormMySql(MyTabella, Conn, Me, "id", CdblX(Id.Text))
        puliscicampi(Me)
        RiempiGriglia()
        Codice.Focus()
    End Sub

    Private Sub Id_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Id.TextChanged
        ' Blank or zero Id text loads nothing, so clearing the fields after a save or delete does
        ' not trigger a read.
        If Val(Id.Text) = 0 Then Exit Sub
        LeggiCampiToFormMySql(MyTabella, Conn, Me, "id", CdblX(Id.Text))
    End Sub

    Private Sub Griglia_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        ' A double-click on the header row has RowIndex -1.
        If e.RowIndex < 0 Then Exit Sub
        ' Column 0 is the hidden id column. Setting Id.Text loads the record through
        ' Id_TextChanged.
        Id.Text = Griglia.Item(0, e.RowIndex).Value
        Descrizione.Focus()
    End Sub

    Private Sub Griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles Griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(Griglia)
    End Sub

    Private Sub btn_elimina_Click(sender As Object, e As EventArgs) Handles btn_elimina.Click
        ' When no record is loaded there is nothing to delete.
        If CdblX(Id.Text) = 0 Then Exit Sub
        If MsgBox("Eliminare la riga corrente?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        Conn.Execute("delete from " & MyTabella & " where id=" & CdblX(Id.Text))
        puliscicampi(Me)
        RiempiGriglia()
    End Sub
End Class
