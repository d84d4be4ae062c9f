Imports System.Drawing.Printing
Imports System.IO
Imports Microsoft.Reporting.WinForms

''' <summary>
''' Stampa e salvataggio in PDF di un report locale senza anteprima: Export prepara le righe del
''' report (parametri, poi righe dei dati), Print le manda alla stampante, SavePDF scrive il PDF.
''' </summary>
Public Class StampaReportdemo
    Implements IDisposable

    ''' <summary>
    ''' The print handler and Dispose share this list with Export. Print does nothing until Export
    ''' has filled it.
    ''' </summary>
    Private Righe As New List(Of String)
    ''' <summary>
    ''' The index survives between PrintPage calls, so each page starts at the first line the page
    ''' before could not fit.
    ''' </summary>
    Private RigaCorrente As Integer

    Public Sub Export(ByVal report As LocalReport)
        Righe.Clear()
        For Each p As ReportParameter In report.Parameters
            ' Parameters whose names start with "percorso", in any case, are skipped. The values
            ' are joined with spaces, CRs are dropped, and the text is split at LF, so "a" CR LF
            ' "b" gives two lines.
            If Not p.Name.ToLower.StartsWith("percorso") Then Righe.AddRange(Join(p.Values.ToArray, " ").Replace(vbCr, "").Split(vbLf))
        Next
        For Each ds As ReportDataSource In report.DataSources
            Dim tabella As DataTable = TryCast(ds.Value, DataTable)
            ' Data sources that are not a DataTable are skipped without notice.
            If IsNothing(tabella) Then Continue For
            ' A blank line separates each table from the text before it.
            Righe.Add("")
            For Each r As DataRow In tabella.Rows
                ' The cells are joined with two spaces. Convert.ToString turns DBNull and Nothing
                ' into an empty string.
                Righe.Add(Join(r.ItemArray.Select(Function(v) Convert.ToString(v)).ToArray, "  "))
            Next
        Next
    End Sub

    Public Sub Print(Optional ByVal NomeStampante As String = "")
        If Righe.Count = 0 Then Exit Sub
        Using pd As New PrintDocument()
            If NomeStampante <> "" Then pd.PrinterSettings.PrinterName = NomeStampante
            ' Resetting the index lets a second Print start again from the first line.
            RigaCorrente = 0
            AddHandler pd.PrintPage, AddressOf StampaPagina
            pd.Print()
        End Using
    End Sub

    Private Sub StampaPagina(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Using carattere As New Font("Arial", 10)
            Dim y As Single = e.MarginBounds.Top
            Dim altezza As Single = carattere.GetHeight(e.Graphics)
            ' A line is drawn only if its full height fits above the bottom margin. With margins
            ' from 100 to 1000 and a height of 16, 56 lines fit, because a 57th would end at 1012.
            Do While RigaCorrente < Righe.Count And y + altezza <= e.MarginBounds.Bottom
                e.Graphics.DrawString(Righe(RigaCorrente), carattere, Brushes.Black, e.MarginBounds.Left, y)
                y += altezza
                RigaCorrente += 1
            Loop
        End Using
        ' More pages are asked for only while lines remain, so the job ends after the last line.
        e.HasMorePages = RigaCorrente < Righe.Count
    End Sub

    Public Sub SavePDF(ByVal viewer As ReportViewer, ByVal NomeFile As String)
        ' The PDF is rendered from the viewer's report and not from the lines built by Export, so
        ' Export is not needed first.
        File.WriteAllBytes(NomeFile, viewer.LocalReport.Render("PDF"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Righe.Clear()
    End Sub
End Class
