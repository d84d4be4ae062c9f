' Lists Fatturas records whose NettoDaPagare differs from the sum of their Partitarios Totale
' values, narrowed by the filter fields on the form, in a modal FrmElenco grid. One Entity
' Framework query is composed step by step, with each filled-in field adding a Where clause. It
' runs once at ToList, fills the grid row by row, and disposes the form and the context after the
' dialog closes.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports Welvovik.Welvovik0
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Protocol
Imports System.Data.Entity
Imports System.Data.Entity.Infrastructure
Imports System.Data.Entity.Core.EntityClient
Imports System.Data.Entity.Validation
Imports System.Data.Entity.Core.Objects
Imports System.Linq
Imports System.Data.Entity.Core.Objects.DataClasses

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs)
        Dim dbMyContext As New DBWelvovik()

        Dim frmElencoDoc As New FrmElenco
        frmElencoDoc.Text = "Elenco documenti"
        frmElencoDoc.griglia.ColumnCount = 0
        frmElencoDoc.griglia.Columns.Add("idnumber", "idnumber")
        frmElencoDoc.griglia.Columns.Add("Dizione", "Dizione")
        frmElencoDoc.griglia.Columns.Add("Data", "Data")
        frmElencoDoc.griglia.Columns.Add("Numero", "Numero")
        frmElencoDoc.griglia.Columns.Add("Cliente", "Cliente")
        frmElencoDoc.griglia.Columns.Add("Totale", "Totale")
        frmElencoDoc.griglia.Columns.Add("Partitario", "Partitario")
        frmElencoDoc.griglia.Columns(0).Visible = False
        frmElencoDoc.griglia.Columns("idnumber").Visible = False
        frmElencoDoc.griglia.Columns("Totale").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        frmElencoDoc.griglia.Columns("Partitario").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.Cursor = Cursors.WaitCursor


        ' No-tracking entities are read-only, and nothing runs against the database until ToList,
        ' so the following Where calls only extend the query.
        Dim docStampare = dbMyContext.Fatturas.AsQueryable.AsNoTracking

        ' A bound applies only when the text converts to a date, and both bounds are inclusive.
        If IsDate(pdata(dalladata.Text)) = True Then
            Dim ddata As Date = pdata(dalladata.Text)
            docStampare = docStampare.Where(Function(a) a.Datadoc >= ddata)
        End If

        If IsDate(pdata(alladata.Text)) = True Then
            Dim ddata As Date = pdata(alladata.Text)
            docStampare = docStampare.Where(Function(a) a.Datadoc <= ddata)
        End If

        ' A single space selects records with an empty lettera; any other text matches either
        ' itself or itself with a "/" prefix, so "A" finds both "A" and "/A".
        If lettera.Text = " " Then
            docStampare = docStampare.Where(Function(a) a.lettera = "")
        Else
            If Not String.IsNullOrEmpty(lettera.Text) Then
                docStampare = docStampare.Where(Function(a) a.lettera = lettera.Text Or a.lettera = "/" & lettera.Text)
            End If
        End If

        ' Val gives 0 for empty or non-numeric text, which leaves the client filter off.
        Dim c_cliente As Integer = Val(idcliente.Text)
        If Val(idcliente.Text) > 0 Then
            docStampare = docStampare.Where(Function(a) a.codcliente = c_cliente)
        End If

        If Not String.IsNullOrEmpty(Colore.Text) Then
            docStampare = docStampare.Where(Function(a) a.colore = CDbl(Colore.Text))
        End If

        If Operatore.Text <> "" Then
            docStampare = docStampare.Where(Function(a) a.operatore = Operatore.Text)
        End If

        If Not String.IsNullOrEmpty(tipodocumento.Text) Then
            ' This combined choice expands to the two types; any other text must match
            ' TipoDocumento exactly.
            If tipodocumento.Text = "IMMEDIATA/DIFFERITA" Then
                docStampare = docStampare.Where(Function(a) a.TipoDocumento = "IMMEDIATA" Or a.TipoDocumento = "DIFFERITA")
            Else
                docStampare = docStampare.Where(Function(a) a.TipoDocumento = Me.tipodocumento.Text)
            End If
        End If

        If Not String.IsNullOrEmpty(annotazioni.Text) Then
            docStampare = docStampare.Where(Function(a) a.Annotazioni.Contains(Me.annotazioni.Text))
        End If

        If CdblX(TerminaleN.Text) <> Nothing Then
            docStampare = docStampare.Where(Function(a) a.TerminaleN = CDbl(TerminaleN.Text))
        End If

        docStampare = docStampare.Where(Function(a) a.tipomovimento = 0)
        If Not String.IsNullOrEmpty(numdoc.Text) Then docStampare = docStampare.Where(Function(a) a.numdoc = numdoc.Text)
        ' Null Totale values count as 0, so NettoDaPagare 100 with entries 60 and 40 is dropped,
        ' while 60 and a null entry (sum 60) stays listed.
        docStampare = docStampare.Where(Function(a) a.NettoDaPagare <> a.Partitarios.Sum(Function(x) If(x.Totale, 0)))
        ' CInt orders numdoc numerically, so "9" comes before "10"; idnumber breaks ties.
        Dim mElenco = docStampare.OrderBy(Function(g) g.Datadoc).ThenBy(Function(g) CInt(g.numdoc)).ThenBy(Function(g) g.idnumber).ToList
        ' Starting at -1 and incrementing before use keeps i equal to the index of the row just
        ' added.
        Dim i As Integer = -1
        Dim tTotale As Decimal = Nothing
        For Each g In mElenco
            i = i + 1
            frmElencoDoc.griglia.Rows.Add()
            frmElencoDoc.griglia("idnumber", i).Value = g.idnumber
            frmElencoDoc.griglia("Dizione", i).Value = g.dizione
            If g.Datadoc.HasValue Then
                frmElencoDoc.griglia("Data", i).Value = g.Datadoc.Value.ToShortDateString
            End If
            frmElencoDoc.griglia("Numero", i).Value = g.nfattura_completo
            ' A missing Cliente leaves the cell empty instead of throwing.
            frmElencoDoc.griglia("Cliente", i).Value = g.Cliente?.RagioneRagione2
            frmElencoDoc.griglia("Totale", i).Value = g.NettoDaPagare.GetValueOrDefault.ToString("f2")
            ' This recomputes the same sum the filter compared against, again counting null Totale
            ' as 0.
            frmElencoDoc.griglia("Partitario", i).Value = g.Partitarios.Sum(Function(x) x.Totale.GetValueOrDefault).ToString("f2")
            tTotale = tTotale + g.NettoDaPagare.GetValueOrDefault
        Next
        ' The wait cursor is reset before the modal dialog blocks this handler.
        Me.Cursor = Cursors.Default
        frmElencoDoc.ShowDialog()
        frmElencoDoc.Dispose()
        ' The context is disposed only after the grid has been filled and the dialog has closed.
        dbMyContext.Dispose()
    End Sub

End Class
