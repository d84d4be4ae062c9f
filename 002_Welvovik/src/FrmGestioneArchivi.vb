' Lists or deletes rows of the magazz table chosen by one shared filter. CreaQuery reads the
' form's controls and returns a WHERE fragment. Button1 and Button2 both append it to "where
' true", so for unchanged inputs the report and the delete pick the same rows. Typing a supplier
' or category code shows its name, and F2 opens a lookup table.
Imports ADODB

Public Class FrmGestioneArchivi

    ''' <summary>
    ''' Fills a FrmElenco grid with one row per matching article. It then adds a blank row and a
    ''' totals row, and shows the grid modally.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


        Dim R1, r2 As Recordset
        Dim d As New FrmElenco
        Dim rinvia, ss As String

        R1 = New Recordset
        r2 = New Recordset
        rinvia = ""

        d.Text = "Report anagrafica articoli "
        d.Flag = "anagraficaarticolo"

        Cursor = Cursors.WaitCursor
        With d.griglia
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("id", "Id")
            .Columns.Add("codice", "Codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("um", "UM")
            .Columns.Add("Quantità", "Quantità")
            .Columns.Add("costo", "Costo")
            .Columns.Add("prezzo", "Prezzo")
            .Columns.Add("giacenza", "Giacenza")
            .Columns.Add("cod.iva", "Cod.Iva")
            .Columns("id").Visible = False
            .Columns("costo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("prezzo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Quantità").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("giacenza").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' "where true" lets every condition from CreaQuery start with " and ", even when it
            ' adds only the description filter.
            ss = "select * from magazz where true " & CreaQuery()
            R1.Open(ss, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)


            ' A static cursor gives a real RecordCount. One increment per record therefore ends
            ' exactly at Maximum.
            ProgressBar1.Maximum = R1.RecordCount
            ProgressBar1.Value = 0

            Dim tot_q, totgen, totvalore As Decimal
            tot_q = 0
            totgen = 0.0
            totvalore = 0.0

            Cursor = Cursors.WaitCursor
            Dim r As Integer
            ' The grid was cleared above, so starting at -1 makes the first Rows.Add land at index
            ' 0 and keeps r equal to the new row's index.
            r = -1

            Do While Not R1.EOF

                ProgressBar1.Value = ProgressBar1.Value + 1

                r = r + 1

                .Rows.Add()

                .Item("id", r).Value = R1.Fields("Id").Value
                .Item("codice", r).Value = R1.Fields("codice").Value
                .Item("descrizione", r).Value = R1.Fields("Descrizione").Value
                .Item("um", r).Value = R1.Fields("um1").Value
                .Item("Quantità", r).Value = R1.Fields("esistenza1").Value
                ' The cell shows the raw value, but the total goes through Nulloto0, so a null
                ' stock adds 0.
                tot_q = tot_q + Nulloto0(R1.Fields("esistenza1").Value)

                .Item("costo", r).Value = Format(R1.Fields("costo").Value, SFormato)
                .Item("prezzo", r).Value = Format(R1.Fields("prezzo1").Value, SFormato)

                ' Stock value is stock times cost: 4 units at cost 2.50 gives 10.00, formatted
                ' with SFormato like the other money columns.
                .Item("giacenza", r).Value = Format(Nulloto0(R1.Fields("esistenza1").Value) * R1.Fields("costo").Value, SFormato)
                totvalore += Nulloto0(R1.Fields("esistenza1").Value) * R1.Fields("costo").Value

                .Item("cod.iva", r).Value = Nulloto0(R1.Fields("codiceiva").Value)
                R1.MoveNext()
            Loop
            R1.Close()
            ' Skips one row as a spacer. Only the Quantità and giacenza cells of the final row are
            ' filled, with the running totals.
            r = r + 1
            .Rows.Add()
            r = r + 1
            .Rows.Add()
            .Item("Quantità", r).Value = tot_q
            .Item("giacenza", r).Value = Format(totvalore, SFormato)
        End With

        Cursor = Cursors.Default
        ' ShowDialog blocks until the list is closed, so Dispose runs only afterwards.
        d.ShowDialog()
        d.Dispose()


    End Sub

    Private Sub FrmClientiLista_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub FrmClientiLista_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            Me.Close()
        End If
    End Sub

    Private Sub FrmClientiLista_Load(sender As Object, e As EventArgs) Handles Me.Load


    End Sub

    Private Sub btnchiudi_Click(sender As Object, e As EventArgs) Handles btnchiudi.Click
        Close()
    End Sub
    ''' <summary>
    ''' This handles codfornitore although its name says otherwise. Val turns non-numeric text into
    ''' 0 before the clienti lookup, and the name is set only when a record comes back.
    ''' </summary>
    Private Sub idanagrafica_TextChanged(sender As Object, e As EventArgs) Handles codfornitore.TextChanged
        Dim ss As String
        Dim r As Recordset
        r = New Recordset

        ragioneCli.Text = ""

        If codfornitore.Text = "" Then
            ragioneCli.Text = ""
        Else
            ss = "select * from clienti where codice=" & Val(codfornitore.Text)
            r.Open(ss, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not r.BOF Then
                ragioneCli.Text = r.Fields("ragione").Value
            End If
            r.Close()
        End If

    End Sub

    Private Sub codfornitore_KeyDown(sender As Object, e As KeyEventArgs) Handles codfornitore.KeyDown
        If e.KeyCode = Keys.F2 Then


            TabellaAnagrafica(sender, "")

        End If
    End Sub
    Private Sub categoria_TextChanged(sender As Object, e As EventArgs) Handles categoria.TextChanged

        Dim r As Recordset
        r = New Recordset

        categoria_desc.Text = ""
        ' Runs on every keystroke, including empty text. The description is cleared first, so an
        ' unknown code leaves it blank.
        r.Open("Select * from categoria where codice='" & Rp(categoria.Text) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not r.EOF Then
            categoria_desc.Text = r.Fields("Descrizione").Value
        End If
        r.Close()
    End Sub

    Private Sub categoria_KeyDown(sender As Object, e As KeyEventArgs) Handles categoria.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaCategorie(sender)
        End If
    End Sub

    ''' <summary>
    ''' Returns a string of " and ..." conditions. The description prefix filter is always added, so
    ''' an empty Articolo becomes like '%'.
    ''' </summary>
    Private Function CreaQuery()
        Dim ss As String
        ss = ""


        ss = ss & " and descrizione like '" & Rp(Articolo.Text) & "%'"


        If categoria.Text <> "" Then
            ss = ss & " and categoria='" & Rp(categoria.Text) & "'"
        End If

        ' A supplier code that CdblX reads as 0 leaves the supplier filter off.
        If CdblX(codfornitore.Text) <> 0.0 Then
            ss = ss & " and codfornitore=" & CdblX(codfornitore.Text)
        End If

        ' Each unchecked box excludes that sign of esistenza1. If only chk_maggiore0 is checked,
        ' rows with negative or zero stock are dropped.
        If Not chk_minore0.Checked Then
            ss = ss & " and not esistenza1<0"

        End If
        If Not chk_uguale0.Checked Then
            ss = ss & " and not esistenza1=0"

        End If
        If Not chk_maggiore0.Checked Then
            ss = ss & " and not esistenza1>0"

        End If
        ' chk_maggiore0 also limits rows to stock at or below scortaminima. With only that box
        ' checked, an article with 3 in stock and a minimum of 5 is kept, while one with 8 is
        ' dropped.
        If chk_maggiore0.Checked Then
            ss = ss & " and   esistenza1<=scortaminima"

        End If
        Return ss
    End Function
    ''' <summary>
    ''' Counts the matching rows first so the prompt can show the number, then deletes with a fresh
    ''' CreaQuery call.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim r As Recordset
        Dim ss As String
        r = New Recordset

        ss = "select * from magazz where true " & CreaQuery()

        r.Open(ss, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        If MsgBox("Attenzione, n. " & r.RecordCount & " verranno eliminati. Continuare=", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

            Conn.Execute("delete from magazz where true " & CreaQuery())
            MsgBox("Operazione completata", MsgBoxStyle.Information)
        End If
        ' Closed after either answer, since it was opened only to read RecordCount.
        r.Close()
    End Sub
End Class
