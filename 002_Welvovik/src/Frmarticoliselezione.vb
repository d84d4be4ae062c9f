' Loads every record of the magazz table into a grid for quick article selection, with a price or
' cost column chosen by TipoOperazioneV_A and an editable quantita column. On load the form fills
' the printer list, selects the system default printer, sets the orientation to "Verticale" and
' calls RiempiGriglia. Printing and print preview apply the same orientation and printer setup,
' and both go through PrintDocument1_PrintPage. That handler keeps its row cursor and page counter
' in Static variables across page events. Closing only hides the form, so the grid, Flag and
' IdFattura survive between showings.
Imports ADODB
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.ComponentModel

Public Class Frmarticoliselezione
    ''' <summary>
    ''' When set to "DaDettaglioFattura", the Delete key in the grid removes invoice detail rows.
    ''' </summary>
    Public Flag As String = ""
    Public IdFattura As Long = 0
    ''' <summary>
    ''' Cancelling the close and hiding keeps this instance alive, so Load and RiempiGriglia do not
    ''' run again when it is shown once more.
    ''' </summary>
    Private Sub Frmarticoliselezione_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = True
        Me.Hide()
    End Sub

    Private Sub Frmarticoliselezione_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub Frmelenco_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            Hide()
        End If
    End Sub

    ''' <summary>
    ''' Runs once per printed page. Each call draws a title box and the header row, then rows from
    ''' ContaRiga + 1 until the page is full or the grid ends.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim intRiga As Integer = 10
        Dim intColonna As Integer = 10
        ' Static, so the page number keeps growing across the page events of one job. It is reset
        ' to 0 when the job ends, so the next preview or print starts at page 1.
        Static intPagina As Short = 0
        Dim MyFont As Font = griglia.DefaultCellStyle.Font
        ' Header row height is the grid font height plus 3; for example, a font height of 13 gives
        ' 16.
        Dim HeigthRigaGriglia As Int16 = MyFont.Height + 3
        Dim Ycoord, Xcoord As Int16
        ' -1 means no row printed yet. It is incremented before use, so the first row printed has
        ' index 0. Because it is Static, the next page resumes where the last one stopped.
        Static ContaRiga As Int16 = -1
        Xcoord = intColonna

        Ycoord = intRiga

        Dim point As New Point(0, 0)
        Dim StrPrint As String = ""
        Dim rectF As New RectangleF
        Dim myrect As New Rectangle
        Dim sizef As SizeF
        Dim strFormat As New StringFormat(StringFormatFlags.LineLimit)
        Ycoord = 20
        intPagina += 1
        StrPrint = Text & " - pag. " & intPagina
        MyFont = New Font("Verdana", 10, FontStyle.Regular)
        sizef = e.Graphics.MeasureString(StrPrint, MyFont)
        ' The title box starts at x = 10 rather than at the left margin, and is the margin width
        ' plus 150 wide.
        rectF = New RectangleF(intColonna, Ycoord, e.MarginBounds.Width + 150, sizef.Height)
        myrect = New Rectangle(rectF.X, rectF.Y, rectF.Width, rectF.Height)
        strFormat.Alignment = StringAlignment.Center
        e.Graphics.DrawRectangle(Pens.Black, myrect)
        e.Graphics.DrawString(StrPrint, MyFont, Brushes.Black, rectF, strFormat)

        ' Advancing by two row heights leaves a blank line between the title and the header.
        Ycoord += HeigthRigaGriglia
        Ycoord += HeigthRigaGriglia
        ' Only the Verdana font created above is disposed. The grid's own font is assigned again
        ' next and is still used by the grid.
        MyFont.Dispose()

        MyFont = griglia.DefaultCellStyle.Font
        Xcoord = intColonna
        ' Only visible columns are printed, so the hidden id column is skipped. Each printed cell
        ' is 10 wider than its grid column; for example, widths 100 and 250 put cells at x = 10
        ' and x = 120.
        For Col As Int16 = 0 To griglia.ColumnCount - 1
            If griglia.Columns(Col).Visible Then
                Dim rectaVar As New RectangleF(Xcoord, Ycoord, griglia.Columns(Col).Width + 10, HeigthRigaGriglia)
                Dim rectaVar1 As New Rectangle(Xcoord, Ycoord, griglia.Columns(Col).Width + 10, HeigthRigaGriglia)
                strFormat.Alignment = StringAlignment.Near

                ' Alignment mapping: MiddleCenter prints centred, MiddleRight prints
                ' right-aligned, and any other alignment prints left-aligned.
                If griglia.Columns(Col).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                    strFormat.Alignment = StringAlignment.Center
                End If

                If griglia.Columns(Col).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                    strFormat.Alignment = StringAlignment.Far
                End If
                e.Graphics.FillRectangle(Brushes.LightGray, rectaVar1)
                e.Graphics.DrawRectangle(Pens.Black, rectaVar1)
                e.Graphics.DrawString(griglia.Columns(Col).HeaderText, MyFont, Brushes.Black, rectaVar, strFormat)

                Xcoord += griglia.Columns(Col).Width + 10
            End If
        Next
        Ycoord += HeigthRigaGriglia
        strFormat.Alignment = StringAlignment.Near
        ' With no rows, only the title and header are printed, and both statics are reset for the
        ' next job.
        If griglia.RowCount = 0 Then
            e.HasMorePages = False
            ContaRiga = -1
            intPagina = 0
            Exit Sub
        End If
        ' The loop ends only through one of the two checks below: page full, or last row reached.
        Do While True
            ContaRiga += 1
            Xcoord = intColonna
            For Col As Int16 = 0 To griglia.ColumnCount - 1
                If griglia.Columns(Col).Visible Then
                    Dim rectaVar As New RectangleF(Xcoord, Ycoord, griglia.Columns(Col).Width + 10, griglia.Rows(ContaRiga).Height)
                    Dim rectaVar1 As New Rectangle(Xcoord, Ycoord, griglia.Columns(Col).Width + 10, griglia.Rows(ContaRiga).Height)

                    strFormat.Alignment = StringAlignment.Near

                    If griglia.Columns(Col).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                        strFormat.Alignment = StringAlignment.Center
                    End If

                    If griglia.Columns(Col).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                        strFormat.Alignment = StringAlignment.Far
                    End If
                    e.Graphics.DrawRectangle(Pens.Black, rectaVar1)
                    e.Graphics.DrawString(NullotoVuoto(griglia.Item(Col, ContaRiga).Value), MyFont, Brushes.Black, rectaVar, strFormat)
                    Xcoord += griglia.Columns(Col).Width + 10
                End If

            Next
            Ycoord += griglia.Rows(ContaRiga).Height
            ' The check runs after the row is drawn, so a row may extend past the threshold. With
            ' a page height of 1100, the break comes once Ycoord exceeds 1000. The next page event
            ' redraws the title and header, then continues from ContaRiga + 1.
            If Ycoord > e.PageBounds.Height - 100 AndAlso ContaRiga < griglia.RowCount - 1 Then
                e.HasMorePages = True
                Exit Do

            End If

            ' The last row always ends the job here, because the page-break test above requires
            ' rows to remain. Resetting the statics lets a preview followed by a print both start
            ' from row 0.
            If ContaRiga = griglia.RowCount - 1 Then
                e.HasMorePages = False
                ContaRiga = -1
                intPagina = 0
                Exit Do
            End If

        Loop


    End Sub

    ''' <summary>
    ''' Orientation is compared case-insensitively: "VERTICALE" gives portrait and any other text
    ''' gives landscape. The printer is whatever name is in cmbstampanti. Any exception is reported
    ''' with a message box.
    ''' </summary>
    Private Sub StampaToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles StampaToolStripButton.Click
        Try

            If UCase(Orientamento.Text) = "VERTICALE" Then
                PrintDocument1.DefaultPageSettings.Landscape = False
            Else
                PrintDocument1.DefaultPageSettings.Landscape = True
            End If
            PrintDocument1.DefaultPageSettings.PrinterSettings.PrinterName = cmbstampanti.Text
            PrintDocument1.Print()
        Catch ex As Exception
            MsgBox("Impossibile stamparerred while trying to load the  ", MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' A fresh PrintDocument supplies the default printer name, and that entry is selected in the
    ''' combo when it appears among the installed printers.
    ''' </summary>
    Private Sub Frmelenco_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim printDoc = New PrintDocument
        Dim defPrinter As String = printDoc.PrinterSettings.PrinterName

        For Each printerName As String In PrinterSettings.InstalledPrinters

            cmbstampanti.Items.Add(printerName)
            If printerName = defPrinter Then cmbstampanti.SelectedIndex = cmbstampanti.Items.IndexOf(printerName)
        Next
        Orientamento.Text = "Verticale"
        RiempiGriglia()

    End Sub

    ''' <summary>
    ''' Rebuilds all columns from scratch, then adds one grid row per record of magazz ordered by
    ''' description and id.
    ''' </summary>
    Sub RiempiGriglia()
        Dim rs, rs1 As New ADODB.Recordset
        Dim Stringa As String = ""

        Text = "Selezione rapida articoli "
        Cursor = Cursors.WaitCursor
        With griglia
            .Rows.Clear()
            ' Setting ColumnCount to 0 removes the previous columns, so a repeated call does not
            ' duplicate them.
            .ColumnCount = 0
            .Columns.Add("id", "Id")
            .Columns.Add("codice", "Codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("um1", "UM")
            ' Column names match field names because the fill loop below copies values by column
            ' name.
            If TipoOperazioneV_A = 1 Then
                .Columns.Add("prezzo1", "Prezzo")
                .Columns("prezzo1").ReadOnly = True
                .Columns("prezzo1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Else
                .Columns.Add("costo", "Costo")
                .Columns("costo").ReadOnly = True
                .Columns("costo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            End If


            ' quantita is the only visible column not set ReadOnly, so it is the one the user can
            ' type into.
            .Columns.Add("quantita", "quantita")

            .Columns("quantita").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("id").Visible = False
            .Columns("codice").ReadOnly = True
            .Columns("descrizione").ReadOnly = True
            .Columns("descrizione").DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .Columns("um1").ReadOnly = True


            ' Called once every column exists and before any rows are added. The
            ' ColumnWidthChanged handler passes the same grid to ScriviLarghezzaColonne.
            LeggilarghezzaColonne(griglia)
            Stringa = "select * FROM magazz ORDER BY DESCRIZIONE,id "
            ' A static cursor gives a real RecordCount for the progress bar maximum; a
            ' forward-only ADO cursor would report -1.
            rs.Open(Stringa, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            Me.ProgressBar1.Maximum = rs.RecordCount
            Me.ProgressBar1.Value = 0
            ' The rows were cleared above, so Indriga equals the zero-based record index of the
            ' row just added.
            Dim Indriga As Integer = -1
            While Not rs.EOF

                Me.ProgressBar1.Value += 1
                Indriga += 1
                .Rows.Add()

                For Each colo As DataGridViewColumn In griglia.Columns
                    ' Columns with no matching field, such as quantita when magazz has no such
                    ' field, stay empty.
                    If EsisteCampo(rs.Fields, colo.Name) Then
                        Select Case rs.Fields(colo.Name).Type
                            Case DataTypeEnum.adCurrency 'valuta
                                ' Currency values are formatted with SFormatop. Dates get the
                                ' short date format "d" only when IsDate accepts them, otherwise
                                ' the cell stays empty. All other types are copied as they are.
                                .Item(colo.Name, Indriga).Value = Format(rs.Fields(colo.Name).Value, SFormatop)
                            Case DataTypeEnum.adDate, DataTypeEnum.adDBTimeStamp 'date
                                If IsDate(rs.Fields(colo.Name).Value) Then
                                    .Item(colo.Name, Indriga).Value = Format(rs.Fields(colo.Name).Value, "d")
                                End If
                            Case Else
                                .Item(colo.Name, Indriga).Value = rs.Fields(colo.Name).Value
                        End Select
                    End If

                Next
                rs.MoveNext()
            End While
            rs.Close()
        End With

        Cursor = Cursors.Default

    End Sub

    Private Sub Griglia_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    Private Sub griglia_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ' Every width change, including user resizing, passes the grid to ScriviLarghezzaColonne.
        ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub griglia_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles griglia.KeyDown
        If Flag = "DaDettaglioFattura" Then

            If e.KeyCode = Keys.Delete Then
                ' Delete acts only when the current row's idpos converts through CdblX to a
                ' nonzero value.
                If CdblX(griglia.CurrentRow.Cells("idpos").Value) <> 0 Then
                    Dim risposta As Short
                    risposta = MsgBox("Eliminare la riga corrente?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
                    If risposta = MsgBoxResult.Yes Then
                        Dim cmd As New ADODB.Command
                        cmd.ActiveConnection = Conn
                        cmd.CommandText = "delete  from fatturedett where idpos=?"
                        ' The id is passed as a typed adDouble parameter instead of being
                        ' concatenated into the SQL.
                        cmd.Parameters.Append(cmd.CreateParameter("idpos", DataTypeEnum.adDouble, ParameterDirectionEnum.adParamInput, , CdblX(griglia.CurrentRow.Cells("idpos").Value)))
                        cmd.Execute()

                        ' The grid row is removed only after Execute returns. If the database
                        ' delete throws, the row stays in the grid.
                        griglia.Rows.Remove(griglia.CurrentRow)
                    End If

                End If
            End If
        End If
    End Sub

    Private Sub griglia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles griglia.KeyPress
        If e.KeyChar = ChrW(13) Then
            e.Handled = True
        End If
    End Sub

    Private Sub NuovoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub SalvaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs)
        PrintDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Preview uses the same orientation and printer setup as printing. The preview renders every
    ''' page, so the PrintPage statics are reset before a later print.
    ''' </summary>
    Private Sub ToolStripButton1_Click_1(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        Try

            If UCase(Orientamento.Text) = "VERTICALE" Then
                PrintDocument1.DefaultPageSettings.Landscape = False
            Else
                PrintDocument1.DefaultPageSettings.Landscape = True
            End If
            PrintDocument1.DefaultPageSettings.PrinterSettings.PrinterName = cmbstampanti.Text
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.WindowState = FormWindowState.Maximized
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MsgBox("Impossibile stamparerred while trying to load the  ", MsgBoxStyle.Critical)
        End Try
    End Sub


End Class
