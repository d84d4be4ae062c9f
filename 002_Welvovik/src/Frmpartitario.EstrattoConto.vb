' Builds a statement-of-account report, one block per customer, and shows it in a modal FrmElenco
' grid. It gathers the codes of customers that have Partitario documents or PartitarioPag payments
' in the optional dalladata/alladata range, then loads the matching Clientes ordered by name. Each
' block has an orange header row with the opening balance, then document and payment lines merged
' by date with a running balance, an aqua totals row and a blank separator. The other handlers
' open the cheque form and the list of sent e-mails for the selected code.
Imports System.Data.Entity
Imports System.Linq.Expressions
Imports Welvovik.Welvovik0

Partial Public Class Frmpartitario
    Inherits System.Windows.Forms.Form

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click


        Dim db As New DBWelvovik
        Dim Stotattivo(11) As Integer
        Dim Stotpassivo(11) As Integer
        Dim FRip As New FrmElenco

        FRip.Text = "Estratto conto " & DESCRIZFORNIT.Text
        With FRip.griglia
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("Data", "Data")
            .Columns.Add("Tipo doc.", "Tipo doc.")
            .Columns.Add("Data doc.", "Data doc.")
            .Columns.Add("N. doc.", "N. doc.")
            .Columns.Add("Dare", "Dare")
            .Columns.Add("Avere", "Avere")
            .Columns.Add("Saldo prog.", "Saldo prog.")
            .Columns.Add("Note", "Note")

            .Columns("Dare").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Avere").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Saldo prog.").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Rows of partitarioclienti with a null data are removed from the database before
            ' anything is read.
            db.Database.ExecuteSqlCommand("Delete from partitarioclienti where data is null")
            Dim dalla As Date = Nothing
            Dim alla As Date = Nothing
            ' When a text box is not a valid date, its variable stays Nothing, and every later
            ' filter on it is guarded by the same IsDate test.
            If IsDate(dalladata.Text) = True Then dalla = Convert.ToDateTime(dalladata.Text)
            If IsDate(alladata.Text) = True Then alla = Convert.ToDateTime(alladata.Text)

            ' The always-true Where turns the set into a query that the optional date filters can
            ' be chained onto.
            Dim queryPartitari = db.Partitarios.Where(Function(x) True)
            If IsDate(dalladata.Text) = True Then queryPartitari = queryPartitari.Where(Function(x) x.data >= dalla)
            If IsDate(alladata.Text) = True Then queryPartitari = queryPartitari.Where(Function(x) x.data <= alla)
            Dim clientiPartitari = queryPartitari.Select(Function(x) x.codcliente).ToList

            Dim queryPagamenti = db.PartitarioPags.AsQueryable.AsNoTracking
            If IsDate(dalladata.Text) = True Then queryPagamenti = queryPagamenti.Where(Function(x) x.data >= dalla)
            If IsDate(alladata.Text) = True Then queryPagamenti = queryPagamenti.Where(Function(x) x.data <= alla)
            queryPagamenti = queryPagamenti.Include(Function(x) x.Partitario)
            Dim clientiPagamenti = queryPagamenti.Select(Function(x) x.Partitario.codcliente).ToList

            ' Codes that appear only in documents or only in payments are both included, with each
            ' code appearing once.
            Dim listaclienti = clientiPartitari.Union(clientiPagamenti).GroupBy(Function(x) x).Select(Function(g) g.Key).ToList

            Dim queryClienti = db.Clientes.AsQueryable.AsNoTracking
            ' A code that CdblX reads as zero selects by tipoanagrafica instead; a nonzero Val
            ' restricts the query to that single customer.
            If CdblX(codcli.Text) = 0 Then queryClienti = queryClienti.Where(Function(x) x.tipo = tipoanagrafica.Text)
            Dim codice As Integer = CInt(Val(codcli.Text))
            If Val(codcli.Text) <> 0 Then queryClienti = queryClienti.Where(Function(x) x.codice = codice)
            ' The in-memory code list becomes an IN condition, so only customers with movements in
            ' the range are listed.
            queryClienti = queryClienti.Where(Function(x) listaclienti.Contains(x.codice))
            queryClienti = queryClienti.OrderBy(Function(x) x.ragione).ThenBy(Function(x) x.ragione2)
            Dim Clienti = queryClienti.ToList

            ' riga is the index of the last added row; it stays in step because the grid was
            ' cleared and each Rows.Add appends at the end.
            Dim riga As Integer = -1
            For Each Cliente In Clienti
                Dim somma As Decimal = 0
                Dim totdare As Decimal = 0
                Dim totavere As Decimal = 0

                ' The opening balance is document totals before the start date minus payments
                ' before it; Sum over no rows yields null, so GetValueOrDefault turns it into 0.
                ' Without a start date it stays 0.
                If IsDate(dalladata.Text) = True Then
                    somma += (From x In db.Partitarios
                              Where x.codcliente = Cliente.codice
                              Where x.data < dalla
                              Select x.Totale).Sum.GetValueOrDefault
                    somma -= (From x In db.PartitarioPags
                              Where x.Partitario.codcliente = Cliente.codice
                              Where x.data < dalla
                              Select x.importo).Sum.GetValueOrDefault
                End If

                riga += 1
                .Rows.Add()
                .Item("Tipo doc.", riga).Value = Cliente.RagioneRagione2
                .Item("Saldo prog.", riga).Value = somma.ToString("n2")
                .Rows(riga).DefaultCellStyle.BackColor = Color.Orange

                Dim query1 = db.Partitarios.Where(Function(x) True)
                query1 = query1.Where(Function(x) x.codcliente = Cliente.codice)
                If IsDate(dalladata.Text) = True Then query1 = query1.Where(Function(x) x.data >= dalla)
                If IsDate(alladata.Text) = True Then query1 = query1.Where(Function(x) x.data <= alla)
                ' Document rows get TipoRiga 0 and use their own date as the document date.
                Dim righe1 = query1.Select(Function(p) New EstrattoContoRecord() _
                                   With {.TipoRiga = 0, .Data = p.data, .Tipo = p.tipo, .TipoDocumento = p.tipodocumento,
                                         .DataDocumento = p.data, .NumDoc = p.numdoc, .Importo = p.Totale, .Note = p.note})

                Dim query2 = db.PartitarioPags.AsQueryable.AsNoTracking
                If IsDate(dalladata.Text) = True Then query2 = query2.Where(Function(x) x.data >= dalla)
                If IsDate(alladata.Text) = True Then query2 = query2.Where(Function(x) x.data <= alla)
                query2 = query2.Include(Function(p) p.Partitario)
                query2 = query2.Where(Function(x) x.Partitario.codcliente = Cliente.codice)
                ' Payment rows get TipoRiga 1 and take their document type, date and number from
                ' the parent Partitario.
                Dim righe2 = query2.Select(Function(p) New EstrattoContoRecord() _
                                           With {.TipoRiga = 1, .Data = p.data, .Tipo = p.Partitario.tipo,
                                                 .TipoDocumento = p.Partitario.tipodocumento,
                                                 .DataDocumento = p.Partitario.data, .NumDoc = p.Partitario.numdoc,
                                                 .Importo = p.importo, .Note = p.note})

                ' Both queries run together only here, sorted by movement date; the order among
                ' rows with equal dates is not fixed.
                Dim Union = righe1.Concat(righe2).OrderBy(Function(x) x.Data).ToList

                Dim Dare As String = ""
                For Each Item In Union
                    riga += 1
                    .Rows.Add()
                    .Item("Data", riga).Value = Item.Data.ToShortDateString
                    ' Only document rows fill "Tipo doc.", so payment lines leave it blank.
                    If Item.TipoRiga = 0 Then
                        .Item("Tipo doc.", riga).Value = Item.TipoDocumento
                    End If
                    .Item("Data doc.", riga).Value = Item.DataDocumento.ToShortDateString
                    .Item("N. doc.", riga).Value = Item.NumDoc
                    .Item("Note", riga).Value = Item.Note
                    ' With optclienti checked, a positive document goes to "Dare" and a positive
                    ' payment to "Avere"; unchecked swaps them. A negative amount flips the
                    ' column, and the cell shows the absolute value.
                    If (optclienti.Checked = True And Item.TipoRiga = 0) Or (optclienti.Checked = False And Item.TipoRiga = 1) Then
                        Dare = "Dare"
                        If Item.Importo < 0 Then Dare = "Avere"
                    Else
                        Dare = "Avere"
                        If Item.Importo < 0 Then Dare = "Dare"
                    End If
                    .Item(Dare, riga).Value = Math.Abs(Item.Importo).ToString("n2")

                    If Dare = "Dare" Then
                        totdare += Math.Abs(Item.Importo)
                    Else
                        totavere += Math.Abs(Item.Importo)
                    End If

                    ' Example with optclienti checked: opening 100, a document of 250 goes to
                    ' "Dare" (balance 350), then a payment of 200 goes to "Avere" (balance 150).
                    ' Unchecked, the balance is opening plus "Avere" minus "Dare".
                    If optclienti.Checked = True Then
                        .Item("Saldo prog.", riga).Value =
                                Format((somma + totdare) - totavere, SFormato)

                    Else
                        .Item("Saldo prog.", riga).Value =
                                Format((somma + totavere) - totdare, SFormato)
                    End If
                Next

                riga += 1
                .Rows.Add()
                .Item("Dare", riga).Value = Format(totdare, SFormato)
                .Item("Avere", riga).Value = Format(totavere, SFormato)
                .Rows(riga).DefaultCellStyle.BackColor = Color.Aqua

                riga += 1
                .Rows.Add()
            Next
        End With

        ' The context can be released before showing the form because every value has already been
        ' copied into grid cells.
        db.Dispose()
        FRip.ShowDialog()
        FRip.Dispose()

    End Sub

    ''' <summary>Assegni: lo scadenzario assegni, solo quelli da versare se "Assegni da versare" è spuntato.</summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim f As New frmcontassegnipart
        ' chk_tutti is set to the inverse of the local check box.
        f.chk_tutti.Checked = Not chk_assegnidaversare.Checked
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub ListaEmailInviateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListaEmailInviateToolStripMenuItem.Click
        Using db As New DBWelvovik
            Dim frm As New FrmElenco
            Dim codice As Integer = CInt(CdblX(codcli.Text))
            ' A code of 0 lists every sent e-mail; otherwise only that customer's are listed,
            ' newest first. Cliente is loaded with each row for the grid binding.
            frm.griglia.DataSource = (From x In db.EmailInviatas.Include(Function(c) c.Cliente) Where codice = 0 OrElse x.CodCliente = codice Order By x.Data Descending).ToList
            frm.ShowDialog()
            frm.Dispose()
        End Using
    End Sub

End Class
