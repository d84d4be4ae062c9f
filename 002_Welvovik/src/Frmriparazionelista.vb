' Lists repair records in a grid and lets the user filter, open, add and delete them.
' RiempiGriglia is the single loader: it rebuilds the grid columns, turns the filter controls into
' one SQL query on riparazioni joined to clienti, and fills one row per record with the id in a
' hidden first column. Most events just call it again. Double-click and the barcode box read that
' id or a barcode match and open Frmriparazione on it. The delete button removes the selected rows
' by id. The constructor sets tipo to 3, and the order-line report uses tipo to filter orders.
Imports ADODB
Public Class Frmriparazionelista
    Public tipo As Integer = 1
    Dim mytabella As String = "riparazioni"

    Private Sub idcliente_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles idcliente.TextChanged
        IdClienteModifica(sender, cliente_d)
    End Sub

    'chiude il form e quindi esce
    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Close()
    End Sub
    Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Overrides the field initializer value of 1, so every instance built through this
        ' constructor reports on orders of tipo 3.
        tipo = 3
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub
    Private Sub RiempiGriglia()
        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset

        Dim i As Integer

        ' Rows are cleared and the columns rebuilt on each call, so the row index ii below starts
        ' at 0 and matches the record order.
        griglia.Rows.Clear()
        With griglia
            .ColumnCount = 0

            .Columns.Add("id", "id")
            .Columns.Add("Data", "Data")
            .Columns.Add("Numero", "Numero")
            .Columns.Add("Intestazione", "Intestazione")
            .Columns.Add("Citta", "Città")
            .Columns.Add("Riferimento", "Riferimento")
            .Columns.Add("datariparazione", "Data riparazione")

            .Columns("id").Visible = False

            ' Runs after the columns exist so that saved widths have columns to apply to.
            LeggilarghezzaColonne(griglia)
            Dim SQL As String = "select riparazioni.*,clienti.ragione2,clienti.ragione,clienti.citta  from riparazioni "
            SQL = SQL & " left join clienti on clienti.codice=riparazioni.codcli "
            ' "where true" lets every later filter be appended with a leading "and", whether or
            ' not an earlier one was added.
            SQL = SQL & " where true "
            If IsNumeric(idcliente.Text) Then
                SQL = SQL & " and codcli=" & Val(idcliente.Text)
            End If
            ' Each checkbox, when unchecked, excludes its group. Unchecking riparati keeps only
            ' rows with no repair date. If both riparati and nonriparati are unchecked, the two
            ' conditions contradict each other and no rows come back. The same holds for ritirati
            ' and nonritirati.
            If riparati.Checked = False Then
                SQL = SQL & " and datariparazione is null"
            End If
            If nonriparati.Checked = False Then
                SQL = SQL & " and not datariparazione is   null"
            End If

            If ritirati.Checked = False Then
                SQL = SQL & " and dataritiro is   NULL"
            End If
            If nonritirati.Checked = False Then
                SQL = SQL & " and not dataritiro is   NULL"
            End If

            If CdblX(numero.Text) <> 0 Then
                SQL = SQL & " and nriparazione=" & CdblX(numero.Text)
            End If
            If serialnumber.Text <> "" Then
                ' Backslashes and single quotes are doubled so the typed text stays inside the
                ' LIKE string literal.
                SQL = SQL & " and serialnumber like '%" & serialnumber.Text.Replace("\", "\\").Replace("'", "''") & "%'"
            End If
            If barcode.Text <> "" Then
                ' A barcode filters only when it splits on "/" into exactly three parts. For
                ' example, "15/B/7" gives part 0 = "15" for the repair number and part 2 = "7" for
                ' the year of data, and part 1 is ignored. Any other shape adds no filter.
                Dim mybar() As String = barcode.Text.Split("/"c)
                If UBound(mybar) = 2 Then
                    SQL = SQL & " and nriparazione=" & CdblX(mybar(0))
                    SQL = SQL & " and year(data)=" & CdblX(mybar(2))
                End If

            End If
            If riferimento.Text <> "" Then
                ' Reads one row only to learn the column list and types. Every text column of
                ' riparazioni is then concatenated with spaces so the reference text is matched
                ' against all of them at once.
                rs.Open("Select * from riparazioni limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                SQL = SQL & " and  concat("
                For i = 0 To rs.Fields.Count - 1

                    If rs.Fields(i).Type = DataTypeEnum.adVarChar Or rs.Fields(i).Type = DataTypeEnum.adVarWChar Or rs.Fields(i).Type = DataTypeEnum.adLongVarChar Or rs.Fields(i).Type = DataTypeEnum.adLongVarWChar Then
                        SQL = SQL & "riparazioni." & rs.Fields(i).Name & ",' '" & IIf(i < rs.Fields.Count - 1, ",", "")

                    End If
                Next
                SQL = SQL & ") like '%" & riferimento.Text.Replace("\", "\\").Replace("'", "''") & "%'"
                rs.Close()
            End If

            ' Newest first, with number and id as tie-breakers for records on the same date.
            SQL = SQL & " order by  data  desc, nriparazione desc,riparazioni.id desc"

            Dim ii As Integer = -1


            rs.Open(SQL, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Do While rs.EOF = False
                ii = ii + 1
                .Rows.Add()
                .Item("id", ii).Value = rs.Fields("Id").Value
                .Item("Data", ii).Value = Format(rs.Fields("data").Value, "d")
                .Item("Numero", ii).Value = rs.Fields("nriparazione").Value
                .Item("Intestazione", ii).Value = rs.Fields("ragione").Value
                .Item("Citta", ii).Value = rs.Fields("Citta").Value
                .Item("Riferimento", ii).Value = rs.Fields("Riferimento").Value
                ' The repair date cell stays empty when the value is not a date, such as NULL for
                ' unrepaired items.
                If IsDate(rs.Fields("Datariparazione").Value) Then
                    .Item("datariparazione", ii).Value = Format(rs.Fields("Datariparazione").Value, "d")
                End If
                rs.MoveNext()
            Loop
            rs.Close()
        End With

    End Sub


    Private Sub FrmOrdineL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RiempiGriglia()


    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub
    Private Sub griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        ' Column 0 is the hidden id. A zero or empty id means there is no record to open.
        If CdblX(griglia.CurrentRow.Cells(0).Value) = 0 Then Exit Sub
        With New Frmriparazione
            ' Setting Id before ShowDialog tells the detail form which record to show.
            .Id.Text = CdblX(griglia.CurrentRow.Cells(0).Value)
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ' Stores the new width whenever the user resizes a column, so LeggilarghezzaColonne can
        ' restore it on the next load.
        ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub btn_aggiorna_Click_1(sender As Object, e As EventArgs)
        RiempiGriglia()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        RiempiGriglia()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' Deletes run only after a Yes answer. Each selected row is then deleted by its hidden id,
        ' and the grid is reloaded afterwards to drop the removed rows.
        If MsgBox("Eliminare le righe selezionate?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        For Each mm As DataGridViewRow In griglia.SelectedRows
            Conn.Execute("delete from riparazioni where id=" & mm.Cells(0).Value)
        Next
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' Builds a report of order lines not fully received, for orders of the current tipo and
    ''' optionally one customer, and shows it in FrmElenco.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs)
        Dim rs As New Recordset
        Dim frm As New FrmElenco
        With frm.griglia
            .RowCount = 0
            .ColumnCount = 0
            .Columns.Add("articolo", "Articolo")
            .Columns.Add("cliente/fornitore", "Cliente/Fornitore")
            .Columns.Add("data", "Data")
            .Columns.Add("n.ordine", "N.Ordine")
            .Columns.Add("quantità", "Quantità")
            .Columns.Add("ricevuto", "Ricevuto")
            .Columns.Add("prezzo", "Prezzo")


            Me.Cursor = Cursors.WaitCursor
            Dim ii As Integer = -1
            Dim SQL As String = "select ordinidett.*,clienti.ragione,ordini.data,ordini.numero from (ordinidett "
            SQL = SQL & " inner join ordini on ordinidett.idordine=ordini.id) "
            SQL = SQL & " inner join clienti on clienti.codice=ordini.codcli "
            SQL = SQL & "where ordini.tipo=" & tipo
            If Val(idcliente.Text) > 0 Then
                SQL = SQL & " and codcli=" & Val(idcliente.Text)
            End If

            SQL = SQL & " and quantità<>ricevuto "

            SQL = SQL & " order by descrizione"

            rs.Open(SQL, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            ' With no rows, the form is never shown, and the wait cursor is restored in both
            ' branches.
            If rs.BOF Then
                rs.Close()
                Me.Cursor = Cursors.Default
            Else
                Do While rs.EOF = False
                    ii = ii + 1
                    .Rows.Add()

                    .Item("quantità", ii).Value = rs.Fields("quantità").Value
                    .Item("ricevuto", ii).Value = zerotoVuoto(Nulloto0(rs.Fields("Ricevuto").Value))
                    ' The price cell is the line total, quantity times unit price, not the unit
                    ' price.
                    .Item("prezzo", ii).Value = Format(Nulloto0(rs.Fields("quantità").Value * rs.Fields("prezzo_unitario").Value), SFormatoL)
                    .Item("articolo", ii).Value = rs.Fields("Descrizione").Value
                    .Item("cliente/fornitore", ii).Value = rs.Fields("ragione").Value
                    .Item("data", ii).Value = FormatoData(rs.Fields("Data").Value)
                    .Item("n.ordine", ii).Value = rs.Fields("Numero").Value
                    rs.MoveNext()
                Loop
                rs.Close()
                Me.Cursor = Cursors.Default
                frm.ShowDialog()
                frm.Dispose()

            End If
        End With
    End Sub

    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles Button3.Click
        ' Opens an empty detail form to create a repair, then reloads so a new record appears in
        ' the list.
        With New Frmriparazione
            .ShowDialog()
            .Dispose()
            RiempiGriglia()
        End With
    End Sub

    Private Sub numero_TextChanged(sender As Object, e As EventArgs) Handles numero.TextChanged
        ' Reloads on every keystroke, so the number filter applies while typing.
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' When the user leaves the barcode box, a three-part barcode opens the matching repair
    ''' directly, using the same number/year rule as the grid filter. Only the first matching record
    ''' is opened. The box is cleared after the dialog closes, so the next scan starts empty.
    ''' </summary>
    Private Sub barcode_LostFocus(sender As Object, e As EventArgs) Handles barcode.LostFocus
        Dim rsr As New ADODB.Recordset
        If barcode.Text.Trim <> "" Then
            If UBound(barcode.Text.Split("/"c)) = 2 Then
                rsr.Open("select * from riparazioni where nriparazione=" & CdblX(barcode.Text.Split("/"c)(0)) & " and year(data)=" & CdblX(barcode.Text.Split("/"c)(2)), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If rsr.BOF = False Then
                    With New Frmriparazione
                        .Id.Text = (rsr.Fields("id").Value)
                        .ShowDialog()
                        .Dispose()
                        barcode.Text = ""
                    End With
                End If
            End If
        End If
    End Sub

    Private Sub barcode_TextChanged(sender As Object, e As EventArgs) Handles barcode.TextChanged

    End Sub
End Class
