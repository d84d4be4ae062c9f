Imports System.Drawing.Printing

Partial Public Class Frmpartitariogriglia
    Inherits System.Windows.Forms.Form

    ''' <summary>Next grid row to print; -1 when no print is running.</summary>
    Private RigaStampa As Integer = -1

    Private Sub Frmpartitariogriglia_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' A new PrintDocument reports the system default printer, so that name is preselected in
        ' the list. If no installed printer matches it, no item is selected.
        Dim stampantePredefinita As String = New PrintDocument().PrinterSettings.PrinterName
        For Each nomeStampante As String In PrinterSettings.InstalledPrinters
            CMBSTAMPANTI.Items.Add(nomeStampante)
            If nomeStampante = stampantePredefinita Then CMBSTAMPANTI.SelectedIndex = CMBSTAMPANTI.Items.IndexOf(nomeStampante)
        Next
        Orientamento.Text = "Verticale"
        LeggilarghezzaColonne(griglia)
        ' The Activated handler runs this same colouring again, so it also runs after a dialog
        ' opened from this form closes.
        ColoraNotaUguale()
    End Sub

    ''' <summary>Back from the row card (frmpartitarioModRiga) the notes may have changed.</summary>
    Private Sub Frmpartitariogriglia_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ColoraNotaUguale()
    End Sub

    Private Sub Frmpartitariogriglia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then Close()
    End Sub

    ''' <summary>
    ''' With "Usa colori in note uguali" on the filter form, rows sharing the same non-empty note get
    ''' the same colour in the Note column, so the items settled by one payment stand out.
    ''' </summary>
    Sub ColoraNotaUguale()
        ' The colouring needs the filter form with its box checked. Otherwise every Note cell is
        ' left as it is.
        If MyForm Is Nothing OrElse Not MyForm.UsaColoriInNoteUguali.Checked Then Exit Sub
        Dim colori() As Color = {Color.LightGreen, Color.LightSkyBlue, Color.Khaki, Color.LightPink, Color.Plum, Color.PaleTurquoise, Color.SandyBrown, Color.Thistle}
        ' The first pass counts each trimmed, non-empty note. Only notes that appear on two or
        ' more rows get a colour, and a note found on a single row stays uncoloured.
        Dim conteggio As New Dictionary(Of String, Integer)
        For Each riga As DataGridViewRow In griglia.Rows
            Dim nota = Trim(riga.Cells("note").Value & "")
            If nota <> "" Then conteggio(nota) = If(conteggio.ContainsKey(nota), conteggio(nota), 0) + 1
        Next
        Dim assegnati As New Dictionary(Of String, Color)
        For Each riga As DataGridViewRow In griglia.Rows
            Dim nota = Trim(riga.Cells("note").Value & "")
            If nota <> "" AndAlso conteggio(nota) > 1 Then
                ' Colours are given in order of first appearance and repeat after eight. For
                ' example, the ninth distinct repeated note finds 8 colours assigned, and 8 Mod 8
                ' = 0 picks LightGreen again.
                If Not assegnati.ContainsKey(nota) Then assegnati(nota) = colori(assegnati.Count Mod colori.Length)
                riga.Cells("note").Style.BackColor = assegnati(nota)
            End If
        Next
    End Sub

    ''' <summary>A double click on an item row opens its card (Modifica scadenza).</summary>
    Private Sub griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        ' Rows whose idnum is empty or 0, and rows with a nonzero idpagamento, do not open the
        ' card.
        If CdblX(griglia.Rows(e.RowIndex).Cells("idnum").Value) = 0 Or CdblX(griglia.Rows(e.RowIndex).Cells("idpagamento").Value) <> 0 Then Exit Sub
        Dim scheda As New frmpartitarioModRiga
        ' The card receives this form, and the notes are recoloured by the Activated handler when
        ' the card closes.
        scheda.Myform = Me
        scheda.id.Text = griglia.Rows(e.RowIndex).Cells("idnum").Value
        scheda.ShowDialog()
        scheda.Dispose()
    End Sub

    ''' <summary>Prints the visible columns of the grid under the form title, page after page.</summary>
    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' The font size comes from dimensionecarattere when it holds a positive number, otherwise
        ' 8.
        Dim carattere As New Font("Verdana", If(CdblX(dimensionecarattere.Text) > 0, CSng(CdblX(dimensionecarattere.Text)), 8))
        Dim colonne = griglia.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList
        ' Visible columns are scaled so their widths together fill the margin width. For example,
        ' widths summing to 1000 on a 650-wide margin give a scale of 0.65. The minimum of 1
        ' avoids dividing by zero when no column is visible.
        Dim larghezzaTotale = Math.Max(1, colonne.Sum(Function(c) c.Width))
        Dim scala As Single = e.MarginBounds.Width / larghezzaTotale
        Dim altezza As Single = carattere.GetHeight(e.Graphics) + 2
        Dim y As Single = e.MarginBounds.Top
        ' RigaStampa carries over between PrintPage calls, so each page resumes where the previous
        ' one stopped. The title and column headers are drawn again on every page.
        If RigaStampa < 0 Then RigaStampa = 0
        e.Graphics.DrawString(Text, carattere, Brushes.Black, e.MarginBounds.Left, y)
        y += e.Graphics.MeasureString(Text, carattere).Height + 4
        Dim x As Single = e.MarginBounds.Left
        For Each c In colonne
            e.Graphics.DrawString(c.HeaderText, carattere, Brushes.Black, New RectangleF(x, y, c.Width * scala, altezza))
            x += c.Width * scala
        Next
        y += altezza
        e.Graphics.DrawLine(Pens.Black, e.MarginBounds.Left, y, e.MarginBounds.Right, y)
        ' A row is drawn only while its full height still fits above the bottom margin.
        Do While RigaStampa < griglia.Rows.Count AndAlso y + altezza <= e.MarginBounds.Bottom
            x = e.MarginBounds.Left
            For Each c In colonne
                Dim formato As New StringFormat(StringFormatFlags.NoWrap)
                ' Right-aligned grid columns also print right-aligned, and NoWrap keeps each cell
                ' on a single line.
                If c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then formato.Alignment = StringAlignment.Far
                e.Graphics.DrawString(griglia.Rows(RigaStampa).Cells(c.Index).Value & "", carattere, Brushes.Black, New RectangleF(x, y, c.Width * scala, altezza), formato)
                x += c.Width * scala
            Next
            y += altezza
            RigaStampa += 1
        Loop
        e.HasMorePages = RigaStampa < griglia.Rows.Count
        ' Resetting to -1 after the last page makes the next print start again from row 0.
        If Not e.HasMorePages Then RigaStampa = -1
    End Sub
End Class
