Imports System.Data.Entity
Imports Newtonsoft.Json
Imports Welvovik.Welvovik0

''' <summary>
''' Commands of the Imposta, Utility, Stampa and row menus that work on the whole list of this
''' till and sub-till (vendite): Scarico F11/F12, copy and paste, save and read (JSON and CSV),
''' quantities, VAT code, lot, transfer between sale and load, summary.
''' </summary>
Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The lines of the list on screen, in their order.
    ''' </summary>
    Private Function RigheListaVendite(db As DBWelvovik) As List(Of Vendita)
        Dim sc As Integer = SottocassaLista
        Return db.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = sc).OrderBy(Function(x) x.IdPos).ToList()
    End Function

    ''' <summary>
    ''' Adds the lines at the end of the list on screen, as new vendite rows of this till and
    ''' sub-till, then refills the grid.
    ''' </summary>
    Private Sub AggiungiRigheAllaLista(righe As List(Of Vendita))
        Using db As New DBWelvovik
            For Each v In righe
                v.IdPos = 0
                v.TipoOperazione = TipoOperazioneV_A
                v.Cassan = Cassan
                v.SottoCassaN = SottocassaLista
                ' A copied line belongs to no document row of its own.
                v.Iddocumentofatturearticoli = 0
                db.Venditas.Add(v)
            Next
            db.SaveChanges()
        End Using
        RiempiGrigliaVendite()
    End Sub

    ' Menu items that only open their sub-items.
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click, ToolStripMenuItem11.Click, ToolStripMenuItem20.Click

    End Sub

    ''' <summary>
    ''' Scarico F11 and F12: the unload of F9 without a receipt; F11 first prints the list on the
    ''' F11 slip, as the till does.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem10.Click, ToolStripMenuItem7.Click
        If sender Is ToolStripMenuItem10 Then
            ScaricoDaKey = Keys.F11
            Try
                PrintDocumentF11.Print()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try
        Else
            ScaricoDaKey = Keys.F12
        End If
        btn_scarico_Click(btn_scarico, e)
        ScaricoDaKey = Keys.None
    End Sub

    ''' <summary>
    ''' Copia lista: the lines go on the clipboard as JSON, the form that Elimina riga leaves there,
    ''' so Incolla lista can add them to a list of any till.
    ''' </summary>
    Private Sub ToolStripMenuItem13_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem13.Click
        Using db As New DBWelvovik
            Dim righe = RigheListaVendite(db)
            If righe.Count = 0 Then Exit Sub
            Clipboard.Clear()
            Clipboard.SetText(JsonConvert.SerializeObject(righe))
        End Using
        Chiave.Focus()
    End Sub

    ''' <summary>
    ''' Incolla lista: adds the lines copied by Copia lista (or removed by Elimina riga).
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem14.Click
        Dim righe As List(Of Vendita) = Nothing
        Try
            righe = JsonConvert.DeserializeObject(Of List(Of Vendita))(Clipboard.GetText)
        Catch ex As Exception
        End Try
        If righe Is Nothing OrElse righe.Count = 0 Then
            MsgBox("Negli appunti non c'è una lista", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        AggiungiRigheAllaLista(righe.Where(Function(x) x IsNot Nothing).ToList)
        Chiave.Focus()
    End Sub

    ''' <summary>
    ''' Salva lista: the lines in a JSON file, read back by Leggi lista.
    ''' </summary>
    Private Sub ToolStripMenuItem21_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem21.Click
        Using db As New DBWelvovik
            SaveFileDialog1.Filter = "Lista|*.json"
            SaveFileDialog1.FileName = ""
            If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            IO.File.WriteAllText(SaveFileDialog1.FileName, JsonConvert.SerializeObject(RigheListaVendite(db)))
        End Using
        MsgBox("Lista salvata", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Leggi lista: adds the lines of a file written by Salva lista.
    ''' </summary>
    Private Sub ToolStripMenuItem23_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem23.Click
        OpenFileDialog1.Filter = "Lista|*.json"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If Not IO.File.Exists(OpenFileDialog1.FileName) Then Exit Sub
        Dim righe = JsonConvert.DeserializeObject(Of List(Of Vendita))(IO.File.ReadAllText(OpenFileDialog1.FileName))
        If righe IsNot Nothing Then AggiungiRigheAllaLista(righe)
    End Sub

    ''' <summary>
    ''' Salva lista CSV: one line a row, fields separated by ";" with a heading line, as the
    ''' program's other CSV files.
    ''' </summary>
    Private Sub ToolStripMenuItem58_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem58.Click
        SaveFileDialog1.Filter = "File CSV|*.csv"
        SaveFileDialog1.FileName = ""
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim righe As New List(Of String) From {"codice;descrizione;um;quantità;prezzo_unitario;sconto1;aliquota"}
        Using db As New DBWelvovik
            For Each v In RigheListaVendite(db)
                righe.Add(String.Join(";", NullotoVuoto(v.Codice), NullotoVuoto(v.Descrizione).Replace(";", ","), NullotoVuoto(v.UM), Format(v.Quantità, "0.####"), Format(v.Prezzo_Unitario, "0.00####"), Format(v.Sconto1, "0.##"), Nulloto0(v.Aliquota)))
            Next
        End Using
        IO.File.WriteAllLines(SaveFileDialog1.FileName, righe)
        MsgBox("File creato: " & righe.Count - 1 & " righe", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Leggi lista CSV: adds the rows of a file written by Salva lista CSV (codice first, heading
    ''' line skipped); each line takes its article by code, a line with no code is a text line.
    ''' </summary>
    Private Sub ToolStripMenuItem59_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem59.Click
        OpenFileDialog1.Filter = "File CSV|*.csv;*.txt"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If Not IO.File.Exists(OpenFileDialog1.FileName) Then Exit Sub
        Dim nuove As New List(Of Vendita)
        For Each riga In IO.File.ReadAllLines(OpenFileDialog1.FileName).Skip(1)
            Dim c = riga.Split(";"c)
            If c.Length < 4 OrElse (c(0).Trim = "" And c(1).Trim = "") Then Continue For
            nuove.Add(New Vendita With {.Codice = c(0).Trim, .Descrizione = c(1), .UM = c(2), .Quantità = CdblX(c(3)),
                .Prezzo_Unitario = If(c.Length > 4, CdblX(c(4)), 0), .Sconto1 = If(c.Length > 5, CdblX(c(5)), 0), .Aliquota = If(c.Length > 6, CInt(CdblX(c(6))), 0),
                .Taglia = "", .Lotto = "", .SubLotto = "", .NumeroSeriale = "", .OraScarico = "", .Note = ""})
        Next
        If nuove.Count = 0 Then Exit Sub
        AggiungiRigheAllaLista(nuove)
        AssegnaIdarticoloDaCodiceToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Porta a zero / a uno le quantità in lista, as Porta a zero il prezzo does for the price.
    ''' </summary>
    Private Sub ToolStripMenuItem25_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem25.Click, ToolStripMenuItem27.Click
        If MsgBox("Sei sicuro di voler procedere?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Using db As New DBWelvovik
                db.Database.ExecuteSqlCommand("update vendite set quantità=@p0 where tipooperazione=@p1 and cassan=@p2 and sottocassan=@p3", If(sender Is ToolStripMenuItem27, 1, 0), TipoOperazioneV_A, Cassan, SottocassaLista)
            End Using
            If FlagDaModificaArticoliDocumento Then AllineaFatturearticolidamodifica()
            RiempiGrigliaVendite()
            MsgBox("Operazione completata", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Modifica codice iva: every line of the list takes the VAT code asked, which must be in the
    ''' VAT table.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        Dim testo As String = InputBox("Codice iva")
        If testo.Trim = "" Then Exit Sub
        Dim codice As Integer = CInt(CdblX(testo))
        Using db As New DBWelvovik
            If Not db.CodiceIvas.Any(Function(x) x.Codice = codice) Then
                MsgBox("Codice iva inesistente", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            db.Database.ExecuteSqlCommand("update vendite set aliquota=@p0 where tipooperazione=@p1 and cassan=@p2 and sottocassan=@p3", codice, TipoOperazioneV_A, Cassan, SottocassaLista)
        End Using
        If FlagDaModificaArticoliDocumento Then AllineaFatturearticolidamodifica()
        RiempiGrigliaVendite()
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Assegna lotto: the lot asked goes on the selected line.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click
        If griglia.CurrentRow Is Nothing Then Exit Sub
        Dim idpos As Integer = CInt(CdblX(griglia.CurrentRow.Cells("idpos").Value))
        If idpos = 0 Then Exit Sub
        Dim lotto As String = InputBox("Lotto", , Convert.ToString(griglia.CurrentRow.Cells("lotto").Value))
        If lotto = "" Then Exit Sub
        Using db As New DBWelvovik
            db.Database.ExecuteSqlCommand("update vendite set lotto=@p0 where idpos=@p1", lotto, idpos)
        End Using
        RiempiGrigliaVendite()
    End Sub

    ''' <summary>
    ''' Trasferisci lista in vendite / in acquisti: the list moves to the sale list (sub-till
    ''' Sottocassan) or to the load list (SottocassaCn) of this till.
    ''' </summary>
    Private Sub ToolStripMenuItem16_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem16.Click, ToolStripMenuItem17.Click
        Dim tipo As Integer = If(sender Is ToolStripMenuItem16, 1, 2)
        If tipo = TipoOperazioneV_A Then Exit Sub
        If FlagDaModificaArticoliDocumento Then Exit Sub
        If MsgBox("Sei sicuro di voler procedere?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        Using db As New DBWelvovik
            db.Database.ExecuteSqlCommand("update vendite set tipooperazione=@p0, sottocassan=@p1 where tipooperazione=@p2 and cassan=@p3 and sottocassan=@p4", tipo, If(tipo = 1, Sottocassan, SottocassaCn), TipoOperazioneV_A, Cassan, SottocassaLista)
        End Using
        RiempiGrigliaVendite()
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Import da num. operazione: the lines of today's operation number asked (storico of this
    ''' warehouse, the counter that the unload writes) are added to the list.
    ''' </summary>
    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click
        Dim n As Integer = CInt(CdblX(InputBox("Numero operazione")))
        If n = 0 Then Exit Sub
        Dim nuove As New List(Of Vendita)
        Using db As New DBWelvovik
            Dim oggi As Date = Today
            ' A user with no warehouse of his own works on warehouse 1.
            Dim mag As Integer = If(MagazzinoMain = 0, 1, MagazzinoMain)
            For Each s In db.Storicos.Where(Function(x) x.NOperazione = n And x.data = oggi And x.magazzino = mag).OrderBy(Function(x) x.Idnum).ToList
                nuove.Add(New Vendita With {.IdArticolo = s.IdArticolo, .Codice = s.codice, .Descrizione = s.descrizione, .UM = s.um, .Quantità = Nulloto0(s.quantita), .Quantità2 = Nulloto0(s.quantita2),
                    .Prezzo_Unitario = If(Nulloto0(s.prezzoNonScontato) <> 0, s.prezzoNonScontato, Nulloto0(s.prezzou)), .Sconto1 = Nulloto0(s.ScontoV1), .Sconto2 = Nulloto0(s.ScontoV2), .Sconto3 = Nulloto0(s.scontov3), .Sconto4 = Nulloto0(s.scontov4),
                    .ScontoValore = s.scontovalore, .Aliquota = s.aliquotaiva, .Costo = s.costou, .Lotto = NullotoVuoto(s.Lotto), .SubLotto = NullotoVuoto(s.SubLotto), .datascadenza = s.datascadenza,
                    .Taglia = NullotoVuoto(s.Taglia), .NumeroSeriale = NullotoVuoto(s.NumeroSeriale), .OraScarico = NullotoVuoto(s.orascarico), .Note = ""})
            Next
        End Using
        If nuove.Count = 0 Then
            MsgBox("Operazione non trovata", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        AggiungiRigheAllaLista(nuove)
    End Sub

    ''' <summary>
    ''' Inserisci riga: a line holding only the description asked, at the end of the list.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        Dim descrizione As String = InputBox("Descrizione")
        If descrizione = "" Then Exit Sub
        AggiungiRigheAllaLista(New List(Of Vendita) From {New Vendita With {.Codice = "", .Descrizione = descrizione, .UM = "", .Aliquota = 0,
            .Taglia = "", .Lotto = "", .SubLotto = "", .NumeroSeriale = "", .OraScarico = "", .Note = ""}})
    End Sub

    ''' <summary>
    ''' Filtra per codice fornitore: the grid shows only the lines whose article has the supplier
    ''' asked; an empty answer shows them all again.
    ''' </summary>
    Private Sub ToolStripMenuItem34_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem34.Click
        Dim fornitore As Integer = CInt(CdblX(InputBox("Codice fornitore")))
        RiempiGrigliaVendite()
        If fornitore = 0 Then Exit Sub
        Dim delfornitore = griglia.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.DataBoundItem IsNot Nothing AndAlso CType(r.DataBoundItem, VenditaGrigliaViewModel).Magazz IsNot Nothing AndAlso Nulloto0(CType(r.DataBoundItem, VenditaGrigliaViewModel).Magazz.codfornitore) = fornitore).ToList
        If delfornitore.Count = 0 Then
            MsgBox("Nessuna riga del fornitore " & fornitore, MsgBoxStyle.Information)
            Exit Sub
        End If
        ' The current row cannot be hidden, so it moves to the first row that stays.
        griglia.CurrentCell = delfornitore(0).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
        For Each r As DataGridViewRow In griglia.Rows
            If Not r.IsNewRow Then r.Visible = delfornitore.Contains(r)
        Next
    End Sub

    ''' <summary>
    ''' Riepilogo articoli: quantity and amount of each article of the list, lines with the same
    ''' code and description added up; a double click opens the article.
    ''' </summary>
    Private Sub ToolStripMenuItem26_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem26.Click
        Dim ff As New FrmElenco
        ff.Text = "Riepilogo articoli"
        ff.Flag = "anagraficaarticolo"
        ff.griglia.Columns.Add("id", "Id")
        ff.griglia.Columns.Add("codice", "Codice")
        ff.griglia.Columns.Add("descrizione", "Descrizione")
        ff.griglia.Columns.Add("quantita", "Quantità")
        ff.griglia.Columns.Add("totale", "Totale")
        ff.griglia.Columns("id").Visible = False
        Using db As New DBWelvovik
            For Each g In RigheListaVendite(db).GroupBy(Function(x) NullotoVuoto(x.Codice) & vbTab & NullotoVuoto(x.Descrizione))
                ff.griglia.Rows.Add(Nulloto0(g.First.IdArticolo), g.First.Codice, g.First.Descrizione, Format(g.Sum(Function(x) x.Quantità), "0.###"), Format(g.Sum(Function(x) Arrot(x.PrezzoTotale, 0.01D)), SFormato))
            Next
        End Using
        ff.ShowDialog()
        ff.Dispose()
    End Sub

    ''' <summary>
    ''' Copia per Excel: the columns shown in the grid, with their headings, on the clipboard as
    ''' tab-separated text, which Excel pastes into cells.
    ''' </summary>
    Private Sub ToolStripMenuItem54_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem54.Click
        Dim colonne = griglia.Columns.Cast(Of DataGridViewColumn).Where(Function(x) x.Visible).OrderBy(Function(x) x.DisplayIndex).ToList
        Dim testo As New Text.StringBuilder
        testo.AppendLine(String.Join(vbTab, colonne.Select(Function(c) c.HeaderText)))
        For Each r As DataGridViewRow In griglia.Rows
            If r.IsNewRow Then Continue For
            testo.AppendLine(String.Join(vbTab, colonne.Select(Function(c) Convert.ToString(r.Cells(c.Index).FormattedValue))))
        Next
        Clipboard.Clear()
        Clipboard.SetText(testo.ToString)
    End Sub

    ''' <summary>
    ''' Selezione articoli rapida: the pick list of every article shown in sale, as the search
    ''' gives it for a description; the article picked enters the list.
    ''' </summary>
    Private Sub ToolStripMenuItem15_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem15.Click
        Using db As New DBWelvovik
            RiempiLista(db.Magazzs.AsNoTracking.Where(Function(x) Not x.NonVisibile).OrderBy(Function(x) x.Descrizione).ToList)
        End Using
    End Sub

    ''' <summary>
    ''' Etichetta anagrafica: one label of the selected line's article with its own data (barcode,
    ''' description, price 1), laid out by the label parameter file as Etichette con barcode does.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        If griglia.CurrentRow Is Nothing Then Exit Sub
        Dim id As Integer = CInt(CdblX(griglia.CurrentRow.Cells("idarticolo").Value))
        Dim nomefile As String = My.Application.Info.DirectoryPath & "\assets\etichette.txt"
        If Not IO.File.Exists(nomefile) Then
            MsgBox("File parametri etichetta " & nomefile & " non trovato.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Using db As New DBWelvovik
            Dim m = db.Magazzs.FirstOrDefault(Function(x) x.Id = id)
            If m Is Nothing Then Exit Sub
            Dim etichette As New EtichetteStampa(nomefile)
            Dim lista As New List(Of EtichetteStampa.RigaEtichetta) From {New EtichetteStampa.RigaEtichetta With {.Codice = If(NullotoVuoto(m.CodiceBarre) <> "", m.CodiceBarre, m.Codice),
                .Rigas = New List(Of String) From {m.Descrizione}, .Prezzo = "€ " & Format(Nulloto0(m.Prezzo1), SFormato), .PrezzoBarrato = ""}}
            Dim stampa As New Drawing.Printing.PrintDocument
            If NullotoVuoto(Parametri("nomestampanteetichette").Value) <> "" Then stampa.PrinterSettings.PrinterName = Parametri("nomestampanteetichette").Value
            AddHandler stampa.PrintPage, Sub(s, ev) etichette.StampaEtichette(lista, ev, 1, 1)
            stampa.Print()
        End Using
    End Sub

    ''' <summary>
    ''' Listino con PFU iva esclusa / inclusa: each line's unit price and its tyre disposal fee
    ''' (the article's PFU value, or price 1 of its PFU article, as the invoice takes it), VAT
    ''' taken out or added as the menu says, in the list window that prints.
    ''' </summary>
    Private Sub ToolStripMenuItem24_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem24.Click, ToolStripMenuItem37.Click
        Dim ivainclusa As Boolean = sender Is ToolStripMenuItem37
        ' The list holds prices with VAT for a sale, unless VAT is charged on top.
        Dim prezziivati As Boolean = TipoOperazioneV_A = 1 And Not ParametriObj.TrattamentoIvaADebito
        Dim ff As New FrmElenco
        ff.Text = "Listino con PFU iva " & If(ivainclusa, "inclusa", "esclusa")
        ff.Flag = "anagraficaarticolo"
        ff.griglia.Columns.Add("id", "Id")
        ff.griglia.Columns.Add("codice", "Codice")
        ff.griglia.Columns.Add("descrizione", "Descrizione")
        ff.griglia.Columns.Add("prezzo", "Prezzo")
        ff.griglia.Columns.Add("pfu", "PFU")
        ff.griglia.Columns.Add("totale", "Prezzo con PFU")
        ff.griglia.Columns("id").Visible = False
        Using db As New DBWelvovik
            For Each v In RigheListaVendite(db)
                Dim id As Integer = Nulloto0(v.IdArticolo)
                Dim m = db.Magazzs.FirstOrDefault(Function(x) x.Id = id)
                Dim pfu As Decimal = 0
                If m IsNot Nothing Then
                    pfu = m.PFUVALORE
                    If pfu = 0 And NullotoVuoto(m.pfu) <> "" Then pfu = Nulloto0(db.Magazzs.Where(Function(x) x.Codice = m.pfu).Select(Function(x) x.Prezzo1).FirstOrDefault)
                End If
                Dim fattore As Decimal = 1 + CercaCodiceIva(Nulloto0(v.Aliquota)) / 100
                If prezziivati And Not ivainclusa Then fattore = 1 / fattore
                If prezziivati = ivainclusa Then fattore = 1
                ff.griglia.Rows.Add(id, v.Codice, v.Descrizione, Format(v.PrezzoScontato * fattore, SFormatop), Format(pfu * fattore, SFormatop), Format((v.PrezzoScontato + pfu) * fattore, SFormatop))
            Next
        End Using
        ff.ShowDialog()
        ff.Dispose()
    End Sub

    ''' <summary>
    ''' Ripara tabella vendite: the database's own repair of the table that holds the lists.
    ''' </summary>
    Private Sub ToolStripMenuItem53_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem53.Click
        Conn.Execute("repair table vendite")
        RiempiGrigliaVendite()
        MsgBox("Fatto", MsgBoxStyle.Information)
    End Sub

End Class
