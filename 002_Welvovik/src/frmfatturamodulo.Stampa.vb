' Prints the form as a copy of itself. On each page, the PrintPage handler walks the form's
' controls and redraws every PictureBox, Label, TextBox and DataGridView at its on-screen position
' and size, using the control's text, font, alignment, back colour and border. Two helpers split a
' ContentAlignment value into the horizontal and vertical StringAlignment set on one shared
' StringFormat. The same page is produced NCopie times, counted by a static counter that survives
' between PrintPage calls and is reset after the last page. Two click handlers are wired but have
' no body.
Imports System.Drawing
Imports System.Windows.Forms

Imports Welvovik.mylibreria
Imports Welvovik.Database.Database
Imports Welvovik.Database.NotaDiCredito
Imports Welvovik.FatturaElettronicaPA

Partial Public Class frmfatturamodulo
    Inherits System.Windows.Forms.Form

    Private Sub PrintDocument1_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Static, so the count carries across the PrintPage calls of one print job; it is zeroed
        ' when the last copy is printed, so the next job starts again from 1.
        Static pagecounter As Int16 = 0
        Dim leftMargin As Integer = 30
        Dim top As Integer = 30
        Dim rowoffset As Int16 = 0
        Dim printfont As Font

        Dim celL As RectangleF = Nothing
        Dim rect As Rectangle
        ' One StringFormat is shared by every control on the page; LineLimit draws only whole
        ' lines that fit the cell, and each branch resets both alignments before drawing.
        Dim format As New StringFormat(StringFormatFlags.LineLimit)
        Dim stampa As String = ""
        ' Stores the name of the printer this job is being sent to.
        DefaultPrinterName = PrintDocument1.PrinterSettings.PrinterName

        printfont = New Font("Verdana", 14, FontStyle.Regular)
        printfont.Dispose()


        ' A copy count of zero is treated as one copy, so at least one page is produced.
        If NCopie = 0 Then NCopie = 1
        pagecounter = pagecounter + 1
        Dim Xo As Int32 = 0
        Dim Yo As Int32 = -1
        ' Scale factor for every location and size; at 1, with Xo and Yo at 0, a label at (120,
        ' 40) sized 200x20 is drawn in the page rectangle (120, 40, 200, 20).
        Dim r As Int16 = 1
        Yo = 0 'rowoffset
        ' Only the form's direct children are enumerated, so a control placed inside a Panel or
        ' GroupBox is not reached; controls of other types fail all four type tests and are not
        ' drawn.
        For Each controllo As Control In Controls
            'Criterio di stampa
            'non disegnare contenitori come panel e groupbox
            'a parte aspetto grafico +Criterio di stampa Performance come un control attualmente visibile sullo schermo 
            'viene stampato , un control non visibile non viene stampato
            If TypeOf controllo Is PictureBox Then
                Dim bmp As PictureBox = controllo
                Dim img As Image
                img = bmp.Image
                celL = New RectangleF(Xo + controllo.Location.X * r, Yo + controllo.Location.Y * r, controllo.Size.Width * r, controllo.Size.Height * r)
                ' A PictureBox with no image leaves its area blank.
                If img IsNot Nothing Then
                    e.Graphics.DrawImage(img, celL)
                End If
            End If
            If TypeOf controllo Is Label Then
                Dim lbl As Label = controllo
                stampa = controllo.Text
                printfont = controllo.Font
                celL = New RectangleF(Xo + controllo.Location.X * r, Yo + controllo.Location.Y * r, controllo.Size.Width * r, controllo.Size.Height * r)

                ' Integer copy of the cell for FillRectangle and DrawRectangle; the Single
                ' coordinates are converted implicitly.
                rect = New Rectangle(celL.X, celL.Y, celL.Width, celL.Height)

                ' TextAlign is a ContentAlignment; the two helpers split it, so MiddleRight gives
                ' Far horizontally and Center vertically.
                format.Alignment = Alignment(lbl.TextAlign)
                format.LineAlignment = lineAlignment(lbl.TextAlign)


                'le proprietà possono essere – Fixed3D, FixedSingle, None


                If lbl.BackColor <> Color.White Then
                    Dim _SolidBrush As New SolidBrush(lbl.BackColor)
                    e.Graphics.FillRectangle(_SolidBrush, rect)
                    _SolidBrush.Dispose()
                End If

                If Not lbl.BorderStyle = BorderStyle.None Then
                    e.Graphics.DrawRectangle(Pens.Black, rect)
                End If
                e.Graphics.DrawString(stampa, printfont, Brushes.Black, celL, format)
            End If
            If TypeOf controllo Is TextBox Then
                Dim txt As TextBox = controllo
                stampa = controllo.Text
                printfont = controllo.Font

                celL = New RectangleF(Xo + controllo.Location.X * r, Yo + controllo.Location.Y * r, controllo.Size.Width * r, controllo.Size.Height * r)
                rect = New Rectangle(celL.X, celL.Y, celL.Width, celL.Height)

                ' HorizontalAlignment has no vertical part, so it is mapped inline: Right to Far,
                ' Center to Center, anything else to Near.
                format.Alignment = If(txt.TextAlign = HorizontalAlignment.Right, StringAlignment.Far, If(txt.TextAlign = HorizontalAlignment.Center, StringAlignment.Center, StringAlignment.Near))
                ' lineAlignment compares against ContentAlignment values; HorizontalAlignment
                ' Left, Right and Center are 0, 1 and 2, which match nothing, TopLeft and
                ' TopCenter, so the result is Near and the text sits at the top of the box.
                format.LineAlignment = lineAlignment(txt.TextAlign)

                'la proprietà borderstyle vale fisso 3D se ha bordo
                'le proprietà possono essere – Fixed3D, FixedSingle, None

                If Not txt.BorderStyle = BorderStyle.None Then
                    e.Graphics.DrawRectangle(Pens.Black, rect)
                End If
                If Not txt.BorderStyle = BorderStyle.None Then
                    e.Graphics.DrawRectangle(Pens.Black, rect)
                End If
                If txt.BackColor <> Color.White Then
                    Dim _SolidBrush As New SolidBrush(txt.BackColor)
                    e.Graphics.FillRectangle(_SolidBrush, rect)
                    _SolidBrush.Dispose()
                End If

                e.Graphics.DrawString(stampa, printfont, Brushes.Black, celL, format)

            End If


            If TypeOf controllo Is DataGridView Then
                Dim grig As DataGridView = controllo
                Dim xx As Int32 = 0
                Dim yy As Int32 = 0

                ' Header pass: xx advances only by the widths of visible columns, so hidden
                ' columns leave no gap; with widths 100, 50 (hidden) and 80, the headers start at
                ' x offsets 0 and 100.
                For c = 0 To grig.ColumnCount - 1
                    If grig.Columns(c).Visible = True Then
                        celL = New RectangleF(Xo + grig.Location.X * r + xx, Yo + grig.Location.Y * r + yy, grig.Columns(c).Width * r, grig.ColumnHeadersHeight)
                        rect = New Rectangle(celL.X, celL.Y, celL.Width, celL.Height)
                        format.Alignment = StringAlignment.Near
                        ' Only MiddleCenter and MiddleRight change the default Near, so any other
                        ' column alignment, including TopRight, prints left-aligned.
                        If grig.Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then format.Alignment = StringAlignment.Center
                        If grig.Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then format.Alignment = StringAlignment.Far
                        format.LineAlignment = StringAlignment.Center
                        printfont = grig.DefaultCellStyle.Font
                        e.Graphics.FillRectangle(Brushes.LightGray, rect)
                        e.Graphics.DrawRectangle(Pens.Black, rect)
                        e.Graphics.DrawString(grig.Columns(c).HeaderText, printfont, Brushes.Black, celL, format)
                        xx = xx + grig.Columns(c).Width * r
                    End If
                Next
                ' Body rows start directly under the header row.
                yy = yy + grig.ColumnHeadersHeight

                ' Every row is drawn with ColumnHeadersHeight as its height, so the top of row n
                ' lies (n + 1) header heights below the grid's top.
                For rg As Int16 = 0 To grig.RowCount - 1
                    xx = 0
                    For c = 0 To grig.ColumnCount - 1
                        If grig.Columns(c).Visible = True Then
                            celL = New RectangleF(Xo + grig.Location.X * r + xx, Yo + grig.Location.Y * r + yy, grig.Columns(c).Width * r, grig.ColumnHeadersHeight)
                            rect = New Rectangle(celL.X, celL.Y, celL.Width, celL.Height)
                            format.Alignment = StringAlignment.Near
                            If grig.Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then format.Alignment = StringAlignment.Center
                            If grig.Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then format.Alignment = StringAlignment.Far
                            format.LineAlignment = StringAlignment.Center
                            printfont = grig.DefaultCellStyle.Font
                            e.Graphics.DrawRectangle(Pens.Black, rect)
                            ' Cell values go through NullotoVuoto before drawing; body cells get a
                            ' border but, unlike headers, no gray fill.
                            e.Graphics.DrawString(NullotoVuoto(grig.Item(c, rg).Value), printfont, Brushes.Black, celL, format)

                            xx = xx + grig.Columns(c).Width * r
                        End If

                    Next
                    yy = yy + grig.ColumnHeadersHeight


                Next
            End If

        Next

        ' Each call draws the same form, so asking for more pages while the counter is below
        ' NCopie gives NCopie identical pages; NCopie 3 sets HasMorePages True after pages 1 and 2
        ' and False after page 3.
        If pagecounter < NCopie Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            pagecounter = 0
        End If

    End Sub
    ''' <summary>
    ''' Maps the column of a ContentAlignment (Left, Center, Right) to StringAlignment Near, Center
    ''' or Far, whatever the row; a value outside the nine members returns Near.
    ''' </summary>
    Private Function Alignment(myTextAlign As Int16) As Int16
        Alignment = StringAlignment.Near
        Select Case myTextAlign
            Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                Alignment = StringAlignment.Near
            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                Alignment = StringAlignment.Center
            Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                Alignment = StringAlignment.Far
        End Select
    End Function
    ''' <summary>
    ''' Companion of Alignment that maps the row (Top, Middle, Bottom) to Near, Center or Far for
    ''' LineAlignment; unmatched values return Near.
    ''' </summary>
    Private Function lineAlignment(myTextAlign As Int16) As Int16
        lineAlignment = StringAlignment.Near
        Select Case myTextAlign
            Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                lineAlignment = StringAlignment.Near
            Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                lineAlignment = StringAlignment.Center
            Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                lineAlignment = StringAlignment.Far
        End Select
    End Function

    ''' <summary>
    ''' Wired to the control's Click event but has no body, so clicks on it do nothing; the next
    ''' handler is the same.
    ''' </summary>
    Private Sub totalefattura_Click(sender As Object, e As EventArgs) Handles totalefattura.Click

    End Sub

    Private Sub fraseriscossione_Click(sender As Object, e As EventArgs) Handles fraseriscossione.Click

    End Sub

End Class
