' Loads the articles of the magazz table into an editable grid, writes each edited cell straight
' back to its record, and prints or previews the grid page by page. On load the form fills the
' printer list and asks whether to include zero-stock articles, then RiempiGriglia rebuilds all
' columns and rows. CellEndEdit finds the record through the hidden id in the first column and
' uses the edited column's name as the field name, so grid column names must match magazz field
' names. Printing and preview both go through PrintDocument1_PrintPage, which keeps the page
' number and next row between pages in static variables.
Imports ADODB
Imports System.Drawing.Printing
Public Class frmprezzimodifica
    Public Flag As String = ""
    Public IdFattura As Long = 0

    ''' <summary>
    ''' Set only by the Yes/No prompt in Frmelenco_Load; when False, RiempiGriglia adds the
    ''' esistenza1&gt;0 filter so articles with no stock are left out.
    ''' </summary>
    Private esistenzazero As Boolean

    Private Sub Frmelenco_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then Me.Close()
    End Sub

    ''' <summary>
    ''' Runs once per printed page. Each page gets a boxed title with the page number, a grey header
    ''' row for the visible columns, then data rows until the page is nearly full. Because nPag and
    ''' iRigaPrint are Static, they carry over from one page to the next and are reset only when the
    ''' last row is printed or the grid is empty.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' qui vengono fatte le istruzioni per ogni pagina 
        Static nPag As Short = 0
        ' Starts at -1 because the loop increments it before using it, so the first row printed is
        ' row 0; between pages it holds the last row already drawn.
        Static iRigaPrint As Short = -1
        Dim inizio_x As Integer
        Dim fine_x As Integer
        Dim cellRectF As RectangleF
        Dim cellRect As Rectangle
        Dim sf As StringFormat
        Dim testo_stampare As String
        Dim printFont As Font
        Dim current_point As Point
        Dim dc As Short
        Dim LineHeight As Short


        inizio_x = 10
        fine_x = 10
        printFont = griglia.DefaultCellStyle.Font
        LineHeight = printFont.Height + 3
        Dim salto As Short

        Dim testoIntestazione As String
        Dim curWidth As Short
        ' qui cominciano le istruzioni per iniziare a stampare
        'Imposta il Rect dove verra stampata la tabella
        ' e gestiamo l'allineamneto del testo in delle celle
        salto = 0
        salto = fine_x
        current_point = New Point(0, 0)
        testo_stampare = ""
        curWidth = inizio_x

        'creiamo dei rett che useremo in seguito
        cellRectF = New RectangleF()
        cellRect = New Rectangle()

        sf = New StringFormat(StringFormatFlags.LineLimit)
        'imposta dell'extra spazio da sopra
        salto = 20


        nPag = nPag + 1

        testoIntestazione = Me.Text + " - pag. " + CStr(nPag)
        printFont = New Font("Verdana", 10, FontStyle.Regular)
        Dim sii As SizeF = e.Graphics.MeasureString(testoIntestazione, printFont)
        ' The title box is 150 wider than the margin area and as tall as the measured title text.
        cellRectF = New RectangleF(inizio_x, salto, e.MarginBounds.Width + 150, sii.Height)

        cellRect = New Rectangle(CInt(cellRectF.X), CInt(cellRectF.Y), CInt(cellRectF.Width), CInt(cellRectF.Height))

        sf.Alignment = StringAlignment.Center
        e.Graphics.DrawRectangle(Pens.Black, cellRect)

        e.Graphics.DrawString(testoIntestazione, printFont, Brushes.Black, cellRectF, sf)

        salto = salto + LineHeight
        salto = salto + LineHeight


        ' Only the Verdana font created for the title is disposed; the grid's own font is reused
        ' for the rest of the page.
        printFont.Dispose()
        printFont = griglia.DefaultCellStyle.Font
        curWidth = inizio_x
        'scrive l'intestazione della griglia 
        For dc = 0 To griglia.ColumnCount - 1
            'Dira se la colonne e visibile 
            If griglia.Columns(dc).Visible Then
                ' Each printed cell is 10 wider than the on-screen column and curWidth advances by
                ' the same amount, so cells touch: columns 60 and 100 wide starting at x=10 give
                ' cells 10-80 and 80-190.
                cellRectF = New RectangleF(curWidth, salto, griglia.Columns(dc).Width + 10, LineHeight)
                cellRect = New Rectangle(curWidth, salto, griglia.Columns(dc).Width + 10, LineHeight)
                sf.Alignment = StringAlignment.Near

                ' MiddleCenter maps to centered text and MiddleRight to right-aligned text; any
                ' other alignment stays Near (left).
                If griglia.Columns(dc).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                    sf.Alignment = StringAlignment.Center
                End If
                If griglia.Columns(dc).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                    sf.Alignment = StringAlignment.Far
                End If
                e.Graphics.FillRectangle(Brushes.LightGray, cellRect)
                e.Graphics.DrawRectangle(Pens.Black, cellRect)
                e.Graphics.DrawString(griglia.Columns(dc).HeaderText, printFont, Brushes.Black, cellRectF, sf)
                curWidth = curWidth + griglia.Columns(dc).Width + 10
            End If
        Next
        salto = salto + LineHeight


        sf.Alignment = StringAlignment.Near

        ' With no rows the page holds only the title and header, and the page counter is reset for
        ' the next job.
        If griglia.RowCount = 0 Then
            e.HasMorePages = False
            nPag = 0
            Exit Sub
        End If

        While True
            iRigaPrint = iRigaPrint + 1

            curWidth = inizio_x
            'scrive il corpo della griglia 
            For dc = 0 To griglia.ColumnCount - 1
                'dira se la colonne è visibile
                If griglia.Columns(dc).Visible Then
                    cellRectF = New RectangleF(curWidth, salto, griglia.Columns(dc).Width + 10, griglia.Rows(iRigaPrint).Height)
                    cellRect = New Rectangle(curWidth, salto, griglia.Columns(dc).Width + 10, griglia.Rows(iRigaPrint).Height)
                    sf.Alignment = StringAlignment.Near
                    If griglia.Columns(dc).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                        sf.Alignment = StringAlignment.Center
                    End If
                    If griglia.Columns(dc).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                        sf.Alignment = StringAlignment.Far
                    End If
                    e.Graphics.DrawRectangle(Pens.Black, cellRect)
                    e.Graphics.DrawString(NullotoVuoto(griglia.Item(dc, iRigaPrint).Value), printFont, Brushes.Black, cellRectF, sf)
                    curWidth = curWidth + griglia.Columns(dc).Width + 10

                End If
            Next
            salto = salto + griglia.Rows(iRigaPrint).Height
            ' The row that crosses the limit is already drawn before the check. On a page 1169
            ' high, a row ending at 1080 exceeds 1069, so printing resumes on the next page at
            ' iRigaPrint+1. No break is requested after the last row.
            If salto > e.PageBounds.Height - 100 AndAlso iRigaPrint < griglia.RowCount - 1 Then
                ' verifica se bisogna fare un nuovo break page
                e.HasMorePages = True
                Return
            End If
            ' Resetting both statics here lets a later print or preview start again from page 1
            ' and row 0.
            If iRigaPrint = griglia.RowCount - 1 Then
                e.HasMorePages = False
                iRigaPrint = -1
                nPag = 0
                Exit Sub
            End If
        End While
    End Sub

    ''' <summary>
    ''' "Verticale" in any letter case gives portrait and any other text gives landscape; the
    ''' printer is taken from the combo's text. Any error shows a message box instead of
    ''' propagating.
    ''' </summary>
    Private Sub StampaToolStripButton_Click(sender As Object, e As EventArgs) Handles StampaToolStripButton.Click
        ' qui inizia l'esecuzione del comando di stampa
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

    Private Sub Frmelenco_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Any error in setting the wrap mode is ignored so loading goes on.
            griglia.Columns(2).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        Catch ex As Exception

        End Try

        ' mette gia la stampante
        Dim pd As PrintDocument
        Dim mydefaultprinter As String
        Dim mystampante As String
        pd = New PrintDocument()
        mydefaultprinter = pd.PrinterSettings.PrinterName
        For Each mystampante In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            cmbstampanti.Items.Add(mystampante)
            ' The system default printer is preselected if it appears among the installed
            ' printers.
            If mystampante = mydefaultprinter Then cmbstampanti.SelectedIndex = cmbstampanti.Items.IndexOf(mystampante)
        Next
        Orientamento.Text = "Verticale"
        esistenzazero = False
        If MsgBox("Visualizzare articoli a zero?", vbYesNo + vbQuestion) = vbYes Then
            esistenzazero = True

        End If
        RiempiGriglia()
    End Sub

    ''' <summary>
    ''' Clears all rows and columns and adds them again, so repeated calls never duplicate columns.
    ''' The hidden "id" column must stay first because CellEndEdit reads Cells(0) as the record id.
    ''' </summary>
    Sub RiempiGriglia()
        Dim Rec1 As ADODB.Recordset = New ADODB.Recordset
        Dim rec2 As ADODB.Recordset = New ADODB.Recordset
        Dim where As String = ""
        Text = "Modifica rapida articoli "
        Me.Cursor = Cursors.WaitCursor
        With griglia
            .Rows.Clear()

            .ColumnCount = 0
            .Columns.Add("id", "Id")

            .Columns.Add("codice", "Codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("um", "UM")
            .Columns.Add("esistenza1", "Esistenza")
            .Columns.Add("costo", "costo")
            .Columns.Add("prezzo1", "Prezzo 1")
            .Columns.Add("prezzo2", "Prezzo 2")
            .Columns.Add("prezzo3", "Prezzo 3")

            .Columns("codice").ReadOnly = True
            .Columns("descrizione").ReadOnly = True
            .Columns("um").ReadOnly = True
            .Columns("descrizione").DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .Columns("esistenza1").ReadOnly = False

            .Columns("id").Visible = False
            .Columns("esistenza1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("costo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("prezzo1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("prezzo2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("prezzo3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' se le ho salvate ricarico la larghezza delle colonne
            LeggilarghezzaColonne(griglia)


            ' "where true" lets the optional stock filter be appended with a plain "and".
            Dim Sql As String = "select * FROM magazz where true"
            If esistenzazero = False Then
                Sql = Sql & "  and esistenza1>0"
            End If

            Sql = Sql & " ORDER BY DESCRIZIONE "

            Rec1.Open(Sql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' The static cursor gives a usable RecordCount, so the progress bar advances one step
            ' per record and ends at its maximum.
            ProgressBar1.Maximum = Rec1.RecordCount
            ProgressBar1.Value = 0
            Dim iriga As Integer = -1
            While Not Rec1.EOF
                ProgressBar1.Value = ProgressBar1.Value + 1
                iriga = iriga + 1
                .Rows.Add()
                .Item("id", iriga).Value = Rec1.Fields("ID").Value
                .Item("codice", iriga).Value = Rec1.Fields("CODICE").Value
                .Item("descrizione", iriga).Value = Rec1.Fields("DESCRIZIONE").Value
                .Item("um", iriga).Value = Rec1.Fields("UM1").Value
                .Item("esistenza1", iriga).Value = Rec1.Fields("esistenza1").Value
                ' Prices and cost are stored in the grid as text formatted with SFormatop;
                ' CellEndEdit passes the edited text through CdblX before saving.
                .Item("costo", iriga).Value = Format(Rec1.Fields("costo").Value, SFormatop)
                .Item("prezzo1", iriga).Value = Format(Rec1.Fields("prezzo1").Value, SFormatop)
                .Item("prezzo2", iriga).Value = Format(Rec1.Fields("prezzo2").Value, SFormatop)
                .Item("prezzo3", iriga).Value = Format(Rec1.Fields("prezzo3").Value, SFormatop)
                Rec1.MoveNext()
            End While

            Rec1.Close()

        End With


        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    ''' <summary>
    ''' Opens the article form modally for the double-clicked row's id and disposes it once it
    ''' closes.
    ''' </summary>
    Private Sub griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        Dim f As New FrmArticolo
        f.id.Text = CdblX(griglia.CurrentRow.Cells("id").Value)

        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Each finished edit is saved immediately. The record is reopened by id, the field named like
    ''' the edited column gets the CdblX value of the cell, and Update writes it. Finally closes the
    ''' recordset even if Open or Update throws, and the exception still propagates.
    ''' </summary>
    Private Sub griglia_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellEndEdit
        Dim Rec1 As ADODB.Recordset = New ADODB.Recordset
        If IsNothing(griglia.CurrentRow) Then Exit Sub
        Dim Id = griglia.CurrentRow.Cells(0).Value
        Dim colonna = griglia.Columns(e.ColumnIndex).Name
        Try
            Rec1.Open("select * from magazz where id=" & CLng(Id), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' BOF is False only if a record with that id was found; otherwise nothing is written.
            If Rec1.BOF = False Then
                Rec1.Fields(colonna).Value = CdblX(griglia.CurrentCell.Value)
                Rec1.Update()
            End If
        Finally
            If Rec1.State = ObjectStateEnum.adStateOpen Then Rec1.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Any column resize saves the widths that RiempiGriglia reads back through
    ''' LeggilarghezzaColonne.
    ''' </summary>
    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(sender)
    End Sub


    Private Sub griglia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles griglia.KeyPress
        ' Enter is marked as handled here, so this handler does nothing further with it.
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            Exit Sub
        End If
    End Sub


    Private Sub NuovoToolStripButton_Click(sender As Object, e As EventArgs)

    End Sub


    Private Sub SalvaToolStripButton_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs)
        PrintDialog1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Applies the same orientation and printer settings as StampaToolStripButton_Click, then shows
    ''' a maximized preview. The preview also renders through PrintDocument1_PrintPage, and the
    ''' static counters reset at its last row, so a real print afterwards starts from page 1.
    ''' </summary>
    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton1.Click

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
