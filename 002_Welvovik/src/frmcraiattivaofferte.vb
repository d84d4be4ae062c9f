' Lists the distinct promotion periods stored in magazz and, for the selected period, the items
' that belong to it along with their promotion and end-of-promotion prices. On load the period
' grid is filled first and then the item grid. Entering another period row reloads the items for
' that row. Two buttons then write to prezzo1 for every item id in the item grid: one copies
' prezzofinepromozione, the other prezzopromozione. Each asks for confirmation when the period's
' end or start date is not today.
Imports System.IO
Public Class frmcraiattivaofferte
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
    Private Sub frmarticoloscaricoetichette_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The order matters because Riempigrigliaarticoli reads griglia.CurrentRow, which exists
        ' only once the periods are loaded.
        Riempigriglia()
        Riempigrigliaarticoli()
    End Sub
    ''' <summary>
    ''' Grouping by the start/end pair shows each period once, ordered by start date. Rows whose
    ''' start is not a date are skipped, and a period without a valid end date leaves "Al" blank.
    ''' </summary>
    Private Sub Riempigriglia()
        Dim rs As New ADODB.Recordset
        With griglia
            ' Columns are rebuilt from nothing, so repeated calls start clean.
            ' LeggilarghezzaColonne runs only after the columns exist.
            .ColumnCount = 0
            .Rows.Clear()
            .Columns.Add("dal", "Dal")
            .Columns.Add("al", "Al")
        End With
        LeggilarghezzaColonne(griglia)
        Dim i As Integer
        ' i holds the index of the last added row. Starting at -1 means the first Rows.Add is
        ' written at index 0, the second at 1, and so on.
        i = -1
        rs.Open("Select datainiziopromozione,datafinepromozione from magazz group by datainiziopromozione,datafinepromozione order by datainiziopromozione", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        While rs.EOF = False
            If IsDate(rs.Fields("datainiziopromozione").Value) Then
                i = i + 1
                griglia.Rows.Add()
                griglia.Item("dal", i).Value = Format(rs.Fields("datainiziopromozione").Value, "d")
                If IsDate(rs.Fields("datafinepromozione").Value) Then
                    griglia.Item("al", i).Value = Format(rs.Fields("datafinepromozione").Value, "d")
                End If
            End If

            rs.MoveNext()
        End While
        rs.Close()
    End Sub
    ''' <summary>
    ''' Shows the items whose promotion start and end match the selected period exactly. The columns
    ''' and rows are reset before the early exit, so the grid is left empty when no period is
    ''' selected.
    ''' </summary>
    Private Sub Riempigrigliaarticoli()
        Dim rs As New ADODB.Recordset
        With grigliaarticoli
            .ColumnCount = 0
            .Rows.Clear()
            .Columns.Add("id", "id")
            .Columns.Add("codice", "Codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("prezzopromozione", "Prezzo promozione")
            .Columns.Add("prezzofinepromozione", "Prezzo fine promozione")
        End With
        LeggilarghezzaColonne(grigliaarticoli)
        Dim i As Integer
        i = -1
        If griglia.CurrentRow Is Nothing Then
            Exit Sub
        End If
        ' Both dates come from the displayed short-date text and pass through str_to_date to build
        ' the SQL comparison.
        rs.Open("Select * from magazz where datainiziopromozione=" & str_to_date(griglia.CurrentRow.Cells("dal").Value) & " and datafinepromozione=" & str_to_date(griglia.CurrentRow.Cells("al").Value) & "  order by descrizione", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        While rs.EOF = False
            i = i + 1
            grigliaarticoli.Rows.Add()
            grigliaarticoli.Item("id", i).Value = rs.Fields("id").Value
            grigliaarticoli.Item("codice", i).Value = rs.Fields("codice").Value
            grigliaarticoli.Item("descrizione", i).Value = rs.Fields("descrizione").Value
            ' Prices are shown with the shared sformato format. The updates below do not use these
            ' displayed values.
            grigliaarticoli.Item("prezzopromozione", i).Value = Format(rs.Fields("prezzopromozione").Value, sformato)
            grigliaarticoli.Item("prezzofinepromozione", i).Value = Format(rs.Fields("prezzofinepromozione").Value, sformato)

            rs.MoveNext()
        End While
        rs.Close()
    End Sub
    Private Sub tipo_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, "parametrietichettecrai", "", True, "", "")
        End If
    End Sub


    Private Sub TestoG1_TextChanged(sender As Object, e As EventArgs)


    End Sub

    Private Sub Button1_Click_2(sender As Object, e As EventArgs) Handles Button1.Click
        Dim rs As New ADODB.Recordset
        If griglia.CurrentRow Is Nothing Then
            Exit Sub
        End If
        ' The confirmation is about the end date because this button closes the promotion.
        If CDate(griglia.CurrentRow.Cells("al").Value) <> Today Then
            If MsgBox("Attenzione, fine promozione non coincidente con la data odierna. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                Exit Sub
            End If

        End If
        Dim nc As String
        For Each riga As DataGridViewRow In grigliaarticoli.Rows
            nc = ""
            ' nc collects a SET list with a leading comma that Substring(1) removes. With the
            ' single entry here, the result is "prezzo1=prezzofinepromozione".
            nc = nc & ",prezzo1=prezzofinepromozione"
            ' The assignment is column to column inside the database, so each row copies its own
            ' stored price. Only the id is taken from the grid, through CdblX.
            Conn.Execute("update magazz set " & nc.Substring(1) & " where id=" & CdblX(riga.Cells("id").Value))
        Next
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Moving to a period, by click or arrow keys, reloads its items.
    ''' </summary>
    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick, griglia.CellEnter
        Riempigrigliaarticoli()
    End Sub

    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub grigliaarticoli_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grigliaarticoli.CellContentClick

    End Sub

    Private Sub grigliaarticoli_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles grigliaarticoli.ColumnWidthChanged
        ScriviLarghezzaColonne(sender)
    End Sub

    ''' <summary>
    ''' Mirrors Button1_Click_2 but checks the start date against today and copies prezzopromozione
    ''' into prezzo1 for each listed item.
    ''' </summary>
    Private Sub btn_stampa_Click(sender As Object, e As EventArgs) Handles btn_stampa.Click
        Dim rs As New ADODB.Recordset
        If griglia.CurrentRow Is Nothing Then
            Exit Sub
        End If
        If CDate(griglia.CurrentRow.Cells("dal").Value) <> Today Then
            If MsgBox("Attenzione, inizio promozione non coincidente con la data odierna. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                Exit Sub
            End If

        End If
        Dim nc As String
        For Each riga As DataGridViewRow In grigliaarticoli.Rows
            nc = ""
            ' This builds the same SET list as the closing button, but with the promotion price as
            ' the source column.
            nc = nc & ",prezzo1=prezzopromozione"
            Conn.Execute("update magazz set " & nc.Substring(1) & " where id=" & CdblX(riga.Cells("id").Value))
        Next
        MsgBox("Operazione completata", MsgBoxStyle.Information)

    End Sub
End Class
