Imports ADODB
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports PdfSharp.Pdf
''' <summary>
''' Builds a PDF price flyer from warehouse items. Each search appends matching items to the grid
''' without clearing it, so the grid accumulates the flyer's contents across searches. Printing
''' reads the grid's visible columns back by name and lays them out as boxes, eight per page. The
''' file is saved to the path in nomefile, which defaults to the temp folder.
''' </summary>
Public Class FrmVolantino

    Private Sub FrmVolantino_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        nomefile.Text = System.IO.Path.Combine(System.IO.Path.GetTempPath, "volantino.pdf")
        ' Clearing the designer columns first ensures the Cells("descrizione"), Cells("codice")
        ' and Cells("prezzo") lookups in the print routine find these exact names.
        griglia.ColumnCount = 0
        griglia.Columns.Add("id", "id")
        griglia.Columns.Add("codice", "Codice")
        griglia.Columns.Add("descrizione", "Descrizione")
        griglia.Columns.Add("prezzo", "Prezzo")
        griglia.Columns("id").Visible = False
    End Sub

    ''' <summary>Aggiunge al volantino gli articoli con quel codice o con la descrizione che lo contiene.</summary>
    Private Sub btn_cerca_Click(sender As Object, e As EventArgs) Handles btn_cerca.Click
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = "select id,codice,descrizione,prezzo1 from magazz where codice=? or descrizione like ? order by descrizione"
        ' The ? placeholders are positional, so the parameters must be appended in the same order
        ' as they appear in the SQL.
        cmd.Parameters.Append(cmd.CreateParameter("codice", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, ricerca.Text))
        cmd.Parameters.Append(cmd.CreateParameter("descrizione", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, 255, "%" & ricerca.Text & "%"))
        Dim rs As New Recordset
        rs.Open(cmd, , CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            ' The price is stored as formatted text, and the PDF prints that text as it is.
            griglia.Rows.Add(rs.Fields("id").Value, rs.Fields("codice").Value, rs.Fields("descrizione").Value, Format(Nulloto0(rs.Fields("prezzo1").Value), "0.00"))
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    ''' <summary>Un riquadro per articolo, due colonne e quattro righe per pagina A4.</summary>
    Private Sub btn_stampa_Click(sender As Object, e As EventArgs) Handles btn_stampa.Click
        ' Without any row, no page or graphics object would be created, and the final Dispose
        ' would have nothing to act on.
        If griglia.Rows.Count = 0 Then Exit Sub
        ImpostaCaratteriPdf()
        Dim document As New PdfDocument
        Dim fontTitolo As New XFont("DejaVu Sans", 20, XFontStyleEx.Bold)
        Dim fontDes As New XFont("DejaVu Sans", 12)
        Dim fontPrezzo As New XFont("DejaVu Sans", 26, XFontStyleEx.Bold)
        Dim page As PdfPage = Nothing
        Dim gfx As XGraphics = Nothing
        For i As Integer = 0 To griglia.Rows.Count - 1
            ' Every eighth item starts a new page with the title at the top; the previous page's
            ' graphics object is released first.
            If i Mod 8 = 0 Then
                If gfx IsNot Nothing Then gfx.Dispose()
                page = document.AddPage
                gfx = XGraphics.FromPdfPage(page)
                gfx.DrawString(titolo.Text, fontTitolo, XBrushes.Black, New XRect(0, 20, page.Width.Point, 40), XStringFormats.Center)
            End If
            ' A 30-point margin on each side leaves two columns; 100 points are kept for the title
            ' and margins. On a 595-point-wide page, larg = (595 - 60) / 2 = 267.5.
            Dim larg As Double = (page.Width.Point - 60) / 2
            Dim alt As Double = (page.Height.Point - 100) / 4
            ' For i = 5: the column is 5 mod 2 = 1, so x = 297.5; the row is (5 mod 8) \ 2 = 2, so
            ' y = 70 + 2 * alt.
            Dim r As New XRect(30 + (i Mod 2) * larg, 70 + ((i Mod 8) \ 2) * alt, larg, alt)
            gfx.DrawRectangle(XPens.Gray, r)
            Dim tf As New XTextFormatter(gfx)
            tf.DrawString(griglia.Rows(i).Cells("descrizione").Value & vbCrLf & griglia.Rows(i).Cells("codice").Value, fontDes, XBrushes.Black, New XRect(r.X + 10, r.Y + 10, r.Width - 20, r.Height / 2), XStringFormats.TopLeft)
            gfx.DrawString("€ " & griglia.Rows(i).Cells("prezzo").Value, fontPrezzo, XBrushes.DarkRed, New XRect(r.X, r.Y + r.Height / 2, r.Width, r.Height / 2), XStringFormats.Center)
        Next
        ' Releases the last page's graphics before saving.
        gfx.Dispose()
        document.Save(nomefile.Text)
        MsgBox("Creato il file " & nomefile.Text, vbInformation)
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
End Class
