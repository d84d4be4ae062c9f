' Searches the clienti table as the user types in Nominativo and lists the matches in griglia.
' Double-click or Enter on a row either writes the row's code into ActControl and closes the form,
' when DaDove is "CASELLADITESTO", or opens FrmAnagrafica on that code. Column widths are restored
' through mylibreria each time the grid is rebuilt and saved whenever a width changes. DaDove must
' be set before the user types, because it changes both the query and what a selection does.
Imports ADODB

Public Class frmanagraficaricerca
    ''' <summary>
    ''' Set by the caller. "CASELLADITESTO" makes the form act as a picker: rows with nonvisibile
    ''' other than 0 are excluded and the chosen code goes back to ActControl.
    ''' </summary>
    Public DaDove As String = ""
    Private Sub nominativo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Nominativo.TextChanged
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        ' The grid is rebuilt on every keystroke. Column names must equal recordset field names,
        ' since the fill loop reads each field by column name; ragionec is the CONCAT_WS alias
        ' from the query.
        griglia.Rows.Clear()
        griglia.RowCount = 0
        griglia.ColumnCount = 0

        griglia.Columns.Clear()

        griglia.Columns.Add("tipo", "Tipo")
        griglia.Columns.Add("codice", "Cod.")
        griglia.Columns.Add("ragionec", "Ragione soc.")
        griglia.Columns.Add("Indirizzo", "Indirizzo")
        griglia.Columns.Add("Cap", "Cap")
        griglia.Columns.Add("Citta", "Città")
        griglia.Columns.Add("provincia", "Prov.")
        griglia.Columns.Add("Partitaiva", "Partita iva")
        griglia.Columns.Add("zona", "Zona")
        griglia.Columns.Add("Telefono", "Telefono")
        griglia.Columns.Add("Cellulare", "Cellulare")
        griglia.Columns.Add("Codicefiscale", "Codice fiscale")
        ' Widths are restored only after the columns exist again.
        mylibreria.LeggilarghezzaColonne(griglia)

        ' Blank text leaves only the headers.
        If Nominativo.Text.Trim = "" Then Exit Sub
        Dim myquery As String = ""
        Dim i As Integer
        ' Numeric text without a leading space is an exact code lookup with no row limit, so "125"
        ' gives codice=125. A leading space, as in " 125", forces the word search instead.
        If Not Nominativo.Text.Substring(0, 1) = " " And IsNumeric(Nominativo.Text) = True Then
            myquery = "select *,CONCAT_WS(' ',ragione, ragione2) as ragionec from clienti where codice=" & Val(Nominativo.Text)
        Else

            myquery = "select  *,CONCAT_WS(' ',ragione, ragione2) as ragionec from clienti where true "
            ' Each space-separated word adds one AND LIKE condition.
            Dim myteste() As String = Split(Nominativo.Text, " ")
            If Mid(myteste(0), 1, 1) = " " Then Mid(myteste(0), 1, 1) = "%"
            Dim prima As Boolean = False
            For Each parola As String In myteste
                ' The first word is anchored at the start of the concatenated text and later words
                ' may match anywhere, so "ros mil" gives like 'ros%' and like '%mil%'. Backslashes
                ' and quotes are doubled to stay inside the SQL literal.
                myquery = myquery & " and CONCAT_WS(' ', ragione, ragione2, citta , codicefiscale, indirizzo , partitaiva , telefono , cellulare, CATEGORIA) like '" & IIf(prima = True, "%", "") & parola.Replace("\", "\\").Replace("'", "''") & "%'"
                prima = True
            Next
            If DaDove = "CASELLADITESTO" Then
                myquery = myquery & " and nonvisibile=0"
            End If
            myquery = myquery & " ORDER BY ragione limit 200"
        End If
        rs.Open(myquery, Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        ' BOF right after opening means no rows matched.
        If rs.BOF Then
            rs.Close()
            Exit Sub
        End If

        i = -1
        While rs.EOF = False
            i = i + 1
            griglia.Rows.Add()
            For k As Int32 = 0 To griglia.ColumnCount - 1
                griglia.Item(griglia.Columns(k).Name, i).Value = rs.Fields(griglia.Columns(k).Name).Value
            Next

            ' Rows whose tipo is "F" get an orange tipo cell.
            If rs.Fields("tipo").Value = "F" Then griglia.Rows(i).Cells("tipo").Style.BackColor = Color.Orange
            rs.MoveNext()
        End While
        rs.Close()

    End Sub

    Private Sub griglia_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    Private Sub griglia_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        If IsNothing(griglia.CurrentRow) = True Then Exit Sub
        ' Rows whose code converts to 0 are ignored.
        If mylibreria.CdblX(griglia.CurrentRow.Cells("codice").Value) = 0 Then Exit Sub
        If DaDove = "CASELLADITESTO" Then
            ActControl.Text = mylibreria.CdblX(griglia.CurrentRow.Cells("codice").Value)
            Me.Close()
        Else
            Dim fr As New FrmAnagrafica
            fr.codice.Text = mylibreria.CdblX(griglia.CurrentRow.Cells("codice").Value)
            fr.ShowDialog()
            fr.Dispose()
        End If
    End Sub

    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        mylibreria.ScriviLarghezzaColonne(griglia)
    End Sub

    Private Sub griglia_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles griglia.GotFocus
        griglia.RowTemplate.DefaultCellStyle.SelectionBackColor = Color.Blue
    End Sub

    Private Sub griglia_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles griglia.KeyDown
        Dim CellEvent As System.Windows.Forms.DataGridViewCellEventArgs
        If e.KeyCode = Keys.Enter Then
            If IsNothing(griglia.CurrentRow) = False Then
                If mylibreria.CdblX(griglia.CurrentRow.Cells("codice").Value) <> 0 Then
                    ' The double-click handler never reads its event argument, so the unassigned
                    ' variable is passed through.
                    griglia_CellDoubleClick(sender, CellEvent)
                End If
            End If
        End If
    End Sub

    Private Sub griglia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles griglia.KeyPress

    End Sub

    Private Sub frmanagraficaricerca_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Escape closes the form.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub frmanagraficaricerca_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Always opens the record card, whatever DaDove is.
    ''' </summary>
    Private Sub BTN_SCHEDAANAGRAFICA_Click(sender As Object, e As EventArgs) Handles BTN_SCHEDAANAGRAFICA.Click
        If IsNothing(griglia.CurrentRow) = True Then Exit Sub
        If mylibreria.CdblX(griglia.CurrentRow.Cells("codice").Value) = 0 Then Exit Sub
        Dim fr As New FrmAnagrafica
        fr.codice.Text = mylibreria.CdblX(griglia.CurrentRow.Cells("codice").Value)
        fr.ShowDialog()
        fr.Dispose()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Asks for confirmation before mylibreria resets the stored column widths.
        If MsgBox("Reset larghezza colonne. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        mylibreria.ResetColonne(griglia)
    End Sub
End Class
