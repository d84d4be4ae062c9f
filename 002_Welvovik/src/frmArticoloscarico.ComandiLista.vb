' This partial form class holds the list commands of the sale and load screen: a receipt print
' handler, bulk price and unit rewrites, grouping and sorting, and per-PC and general settings
' switches. Every list command works on the vendite rows picked out by TipoOperazioneV_A, Cassan
' and a sub-till. The older handlers choose the sub-till as Sottocassan or SottocassaCn, and the
' newer ones use SottocassaLista. Most changes go through AggiornaRigheLista, or through
' FineComandoLista when done by hand. Either way the edited document is realigned before
' RiempiGrigliaVendite redraws the grid. The three sort commands borrow sub-till 100 as a scratch
' list, so no real list may use that number.
Imports System.Drawing.Font
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net.Mail
Imports ADODB
Imports Calendar
Imports Welvovik.mylibreria
Imports System.Linq

Partial Public Class frmArticoloscarico
    Inherits Form

    ''' <summary>
    ''' Draws a single receipt page, top to bottom, from files in the f11 folder beside the
    ''' executable: the logo, the header lines and a promotional message. y is the running top edge
    ''' in points. Each block is measured at the print width, drawn, and then y moves past it. The
    ''' paper is 75 mm (213 points) wide and the text area 70 mm (198 points), both rounded by CInt.
    ''' </summary>
    Private Sub PrintDocumentSTF11_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocumentSTf11.PrintPage
        Dim rett As RectangleF
        Dim rettI As Rectangle
        Dim dimensione As SizeF
        Dim mm As Single = 2.8346457F     ' one millimeter in points (72 / 25.4)
        Dim margineSx As Single = 1 * mm
        Dim margineSup As Single = 0 * mm
        Dim larghezzaCarta As Integer = CInt(75 * mm)
        Dim larghezzaStampa As Integer = CInt(70 * mm)
        ' Every coordinate below is in points, which is why each millimetre value is multiplied by
        ' mm.
        e.Graphics.PageUnit = GraphicsUnit.Point
        Dim spazioLogo, larghezzaLogo As Integer
        Dim fmt As StringFormat
        Dim fnt As Font
        Dim nomeFont As String = "Lucida Console"
        Dim stile As FontStyle = FontStyle.Bold
        fmt = New StringFormat(StringFormatFlags.LineLimit)
        Dim dimFont As Single = 10
        Dim ySup As Short = CShort(margineSup)
        fnt = New Font(nomeFont, 11, stile)
        Dim y As Short = 0
        y = CShort(margineSup)
        Dim logo As Image
        Dim punto As New Point(0, 0)
        Dim testo As String = ""
        logo = Image.FromFile(My.Application.Info.DirectoryPath & "\f11\logot.bmp")
        testo = ""
        ' parametrinf.txt gives the logo width in millimetres on its first line and the gap left
        ' for the logo on its second. A missing line leaves that value at 0, and a width of 0
        ' draws the logo with no size.
        Using sr As New StreamReader(My.Application.Info.DirectoryPath & "\f11\parametrinf.txt")
            Dim riga As String
            If Not sr.EndOfStream Then
                riga = sr.ReadLine()
                larghezzaLogo = CInt(Val(riga) * mm)
            End If
            If Not sr.EndOfStream Then
                riga = sr.ReadLine()
                spazioLogo = CInt(Val(riga) * mm)
            End If
            sr.Close()
        End Using
        ' Centres the logo on the paper and keeps its proportions. A 50 mm width becomes 142
        ' points, so x = (213 - 142) / 2 = 35.5. A 400×200 pixel image then gets a height of 142 ×
        ' 200 / 400 = 71.
        rett = New RectangleF((larghezzaCarta - larghezzaLogo) / 2, y, larghezzaLogo, logo.Size.Height * larghezzaLogo / logo.Size.Width)
        e.Graphics.DrawImage(logo, rett)
        logo.Dispose()
        ' y does not move by the drawn logo height, only by the second parameter plus 5 mm. That
        ' parameter must therefore be at least the logo height, or the header prints over the
        ' logo.
        y = CShort(y + (spazioLogo + 5 * mm))
        testo = ""
        Using srTestata As New StreamReader(My.Application.Info.DirectoryPath & "\f11\testata.txt")
            Dim riga As String
            ' Every header line, the last one included, ends with CRLF, so the measured block
            ' keeps one trailing line break.
            Do Until srTestata.EndOfStream
                riga = srTestata.ReadLine()
                testo = testo & riga & vbCrLf
            Loop
            srTestata.Close()
        End Using
        fnt.Dispose()
        fnt = New Font(nomeFont, dimFont, stile)
        ' Measuring at the print width wraps long lines, so the height returned covers the wrapped
        ' text and drives the next y.
        dimensione = e.Graphics.MeasureString(testo, fnt, larghezzaStampa)
        rett = New RectangleF(margineSx + 1, y, larghezzaStampa, dimensione.Height)
        rettI = New Rectangle(CInt(rett.X), CInt(rett.Y), CInt(rett.Width), CInt(rett.Height))
        fmt.Alignment = StringAlignment.Center
        e.Graphics.DrawString(testo, fnt, Brushes.Black, rett, fmt)
        y = CShort(y + dimensione.Height)
        ' Leaves a fixed 10 mm gap between the header and the promotional message.
        y = CShort(y + 10 * mm)
        testo = "MEssaggio promozionale"
        ' The built-in text is printed only when messaggiopromozionef11.txt is absent. When the
        ' file exists, its whole content replaces that text.
        If File.Exists(My.Application.Info.DirectoryPath & "\f11\messaggiopromozionef11.txt") Then testo = File.ReadAllText(My.Application.Info.DirectoryPath & "\f11\messaggiopromozionef11.txt")
        fnt.Dispose()
        fnt = New Font(nomeFont, 12, stile)
        dimensione = e.Graphics.MeasureString(testo, fnt, larghezzaStampa)
        rett = New RectangleF(margineSx, y, larghezzaStampa, dimensione.Height)
        rettI = New Rectangle(CInt(rett.X), CInt(rett.Y), CInt(rett.Width), CInt(rett.Height))
        fmt.Alignment = StringAlignment.Center
        e.Graphics.DrawString(testo, fnt, Brushes.Black, rett, fmt)
        y = CShort(y + dimensione.Height)
        fnt.Dispose()
        fmt.Dispose()
        ' The layout never spans pages: whatever runs past the paper length is cut off.
        e.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Turns every VAT-inclusive price in the list into a net price. Each price is divided by 1 +
    ''' rate/100, using the rate that CercaCodiceIva gives for the line's VAT code, so 12.20 at 22%
    ''' becomes 10.00. Running it twice divides twice.
    ''' </summary>
    Private Sub ScorporaIvaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScorporaIvaToolStripMenuItem.Click
        Dim iv As Single
        Dim rs As New Recordset
        Dim rs1 As New Recordset
        ' The sub-till is Sottocassan for sales (type 1) and SottocassaCn for every other type.
        rs.Open("select * from vendite where  tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn) & " order by vendite.idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            iv = CSng(CercaCodiceIva(CInt(rs.Fields("aliquota").Value)))
            ' One UPDATE per line, keyed on idpos. The arithmetic runs in the database on the
            ' stored price, not on the recordset copy.
            Conn.Execute("update vendite set Prezzo_unitario=Prezzo_unitario/(1+" & RValuta(iv) & "/100)   where idpos=" & rs.Fields("idpos").Value)
            rs.MoveNext()
        Loop
        rs.Close()
        ' When the list is editing an existing document, that document's lines are realigned to
        ' the changed list before the grid is refilled.
        If FlagDaModificaArticoliDocumento Then
            AllineaFatturearticolidamodifica()
        End If
        RiempiGrigliaVendite()
        MsgBox("Fatto", vbInformation)
    End Sub

    ''' <summary>
    ''' Sets each line's price to the price list of the active customer. A line whose article card
    ''' is not found is written back with its current price.
    ''' </summary>
    Private Sub alprezzocliente_Click(sender As Object, e As EventArgs) Handles AlPrezzoPrevistoPerIlClienteToolStripMenuItem.Click
        Dim rs As New Recordset
        Dim rs1 As New Recordset
        Dim rs2 As New Recordset
        ' Exits when no customer is active or the customer code is not in clienti.
        If CdblX(clienteattivo.Text) = 0 Then Exit Sub
        rs1.Open("Select * from clienti where codice=" & CdblX(clienteattivo.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If rs1.BOF Then rs1.Close() : Exit Sub
        Dim idlis As Integer = rs1.Fields("listino").Value
        ' A customer with price list 0 is treated as list 1. The value names the magazz column
        ' prezzo1, prezzo2 and so on.
        If idlis = 0 Then idlis = 1
        rs.Open("select * from vendite where  tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn) & " order by vendite.idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            Dim pr As Decimal
            pr = rs.Fields("prezzo_unitario").Value
            rs2.Open("Select magazz.*,aliquota from magazz inner join tab_iva on tab_iva.codice=magazz.codiceiva where magazz.id=" & rs.Fields("idarticolo").Value, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rs2.BOF Then
                If idlis > 0 Then
                    pr = Nulloto0(rs2.Fields("prezzo" & idlis).Value)
                Else
                    pr = Nulloto0(rs2.Fields("costo").Value) * (1 + rs2.Fields("aliquota").Value / 100)
                    Dim rslis As New Recordset
                    pr = pr * (1 - rs1.Fields("sconto1").Value / 100)
                    pr = pr * (1 - rs1.Fields("sconto2").Value / 100)
                    pr = pr * (1 - rs1.Fields("sconto3").Value / 100)
                    pr = pr * (1 - rs1.Fields("sconto4").Value / 100)
                End If
            End If
            rs2.Close()
            Conn.Execute("update vendite set Prezzo_unitario=" & RValuta(pr) & "  where idpos=" & rs.Fields("idpos").Value)
            rs.MoveNext()
        Loop
        rs.Close()
        rs1.Close()
        If FlagDaModificaArticoliDocumento Then
            AllineaFatturearticolidamodifica()
        End If
        RiempiGrigliaVendite()
        MsgBox("Fatto", vbInformation)
    End Sub

    ''' <summary>
    ''' Runs one update on the lines of the list on screen (the till and sub-till of the other
    ''' bulk commands), then realigns the document being edited and refills the grid like them.
    ''' The update ends with "where" and gets the list's filter; valori fill its ? in order.
    ''' </summary>
    Private Sub AggiornaRigheLista(sql As String, valori As List(Of String))
        ' The list's three filter values go after the caller's values, because the ? marks of the
        ' SET part come before those of the WHERE part. A 5% raise on till 1 gives {"5", type,
        ' "1", sub-till}. The caller's SQL must end with "where" or with "and". The list passed in
        ' is extended in place.
        valori.AddRange({CStr(TipoOperazioneV_A), CStr(Cassan), CStr(SottocassaLista)})
        EseguiSqlParametri(sql & " vendite.tipooperazione=? and vendite.cassan=? and vendite.sottocassan=?", valori)
        FineComandoLista()
    End Sub

    ''' <summary>
    ''' Shared tail of the newer list commands: realign the document being edited, redraw the grid,
    ''' confirm.
    ''' </summary>
    Private Sub FineComandoLista()
        If FlagDaModificaArticoliDocumento Then
            AllineaFatturearticolidamodifica()
        End If
        RiempiGrigliaVendite()
        MsgBox("Fatto", vbInformation)
    End Sub

    ' "a Prezzo 1/2/3": each line takes that sale price of its article (lines without one keep theirs).
    Private Sub APrezzo1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles APrezzo1ToolStripMenuItem.Click, APrezzo2ToolStripMenuItem.Click, APrezzo3ToolStripMenuItem.Click
        ' Any sender other than the Prezzo 2 or Prezzo 3 items maps to 1. n is spliced into the
        ' column name, prezzo1 to prezzo3.
        Dim n As Integer = If(sender Is APrezzo3ToolStripMenuItem, 3, If(sender Is APrezzo2ToolStripMenuItem, 2, 1))
        AggiornaRigheLista("update vendite inner join magazz on magazz.id=vendite.idarticolo set vendite.prezzo_unitario=magazz.prezzo" & n & " where", New List(Of String))
    End Sub

    ' The reverse of Scorpora iva: a net price becomes VAT-inclusive (10.00 at 22% gives 12.20).
    Private Sub AumentaDellivaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AumentaDellivaToolStripMenuItem.Click
        ' The line's aliquota holds a VAT code that is joined to tab_iva.codice. A line whose code
        ' has no tab_iva row is left as it is.
        AggiornaRigheLista("update vendite inner join tab_iva on tab_iva.codice=vendite.aliquota set vendite.prezzo_unitario=vendite.prezzo_unitario*(1+tab_iva.aliquota/100) where", New List(Of String))
    End Sub

    ' Every price of the list grows by the percentage asked (a negative one lowers them).
    Private Sub AumentaDiUnaPercentualeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AumentaDiUnaPercentualeToolStripMenuItem.Click
        Dim perc As Double = CdblX(InputBox("Percentuale di aumento"))
        ' A 0 answer exits without touching the list. 10 turns 20.00 into 22.00, and -10 turns
        ' 20.00 into 18.00.
        If perc = 0 Then Exit Sub
        AggiornaRigheLista("update vendite set prezzo_unitario=prezzo_unitario*(1+?/100) where", New List(Of String)({RValuta(perc)}))
    End Sub

    ' Each line takes the list price (prezzolistino) of its article.
    Private Sub TrasformaPrezzoAlPrezzoDiListinoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrasformaPrezzoAlPrezzoDiListinoToolStripMenuItem.Click
        ' Lines whose idarticolo matches no magazz row are outside the inner join and keep their
        ' price.
        AggiornaRigheLista("update vendite inner join magazz on magazz.id=vendite.idarticolo set vendite.prezzo_unitario=magazz.prezzolistino where", New List(Of String))
    End Sub

    ' Lines in the article's second unit (um2) go to the first: the quantity times conver12, the
    ' price divided by it (2 boxes of 12 at 24.00 become 24 pieces at 2.00).
    Private Sub CovertiAllaPrimaUnitàDiMisuraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CovertiAllaPrimaUnitàDiMisuraToolStripMenuItem.Click
        ' conver12 <> 0 keeps the division from failing. After a line is converted its um equals
        ' um1, and um2 = um1 is excluded, so a second run finds nothing left to convert.
        AggiornaRigheLista("update vendite inner join magazz on magazz.id=vendite.idarticolo set vendite.`quantità`=vendite.`quantità`*magazz.conver12, vendite.prezzo_unitario=vendite.prezzo_unitario/magazz.conver12, vendite.um=magazz.um1 where magazz.conver12<>0 and vendite.um=magazz.um2 and magazz.um2<>magazz.um1 and", New List(Of String))
    End Sub

    ' Lines priced as the article's card (a sale at the price list in use, NPrezzo; a load at the
    ' cost) leave the list, so only the lines with a price of their own stay.
    Private Sub EliminaRigheConPrezziUgualiAllanagraficaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaRigheConPrezziUgualiAllanagraficaToolStripMenuItem.Click
        If MsgBox("Sei sicuro di voler procedere?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        Dim n As Integer = CInt(CdblX(NPrezzo.Text))
        ' A price list outside 1–3 falls back to 1, so the column name is always prezzo1, prezzo2
        ' or prezzo3.
        If n < 1 Or n > 3 Then n = 1
        Dim campo As String = If(TipoOperazioneV_A = 1, "magazz.prezzo" & n, "magazz.costo")
        ' The price must match exactly. A line priced 10.001 against a card price of 10.00 stays.
        AggiornaRigheLista("delete vendite from vendite inner join magazz on magazz.id=vendite.idarticolo where vendite.prezzo_unitario=" & campo & " and", New List(Of String))
    End Sub

    ' "Porta anagrafica ... promozione": the articles of the list take that promotion type
    ' (0 none, 1 green, 2 red, as the article card's Promozione 0/1/2); the chosen item is checked.
    Private Sub PortaAPromozioneTipo0ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PortaAPromozioneTipo0ToolStripMenuItem.Click, PortaAPromozioneTipo1ToolStripMenuItem.Click, PortaAPromozioneTipo2ToolStripMenuItem.Click
        Dim voci = {PortaAPromozioneTipo0ToolStripMenuItem, PortaAPromozioneTipo1ToolStripMenuItem, PortaAPromozioneTipo2ToolStripMenuItem}
        ' The item's position in voci is the promotion type, 0 to 2. Only the three handled items
        ' reach this code, so the index never comes out as -1.
        Dim tipo As Integer = Array.IndexOf(voci, sender)
        For Each v In voci
            v.Checked = v Is sender
        Next
        ' This writes magazz, not vendite, so the article cards change for every document that
        ' uses those articles. An article on several lines is simply set once per join row.
        AggiornaRigheLista("update magazz inner join vendite on vendite.idarticolo=magazz.id set magazz.tipopromozione=? where", New List(Of String)({CStr(tipo)}))
    End Sub

    ' The article of the current line passes to the next promotion colour (none, green, red).
    Private Sub CambiaTipoPromozionecoloreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CambiaTipoPromozionecoloreToolStripMenuItem.Click
        If griglia.CurrentRow Is Nothing Then Exit Sub
        ' A row with an empty or non-numeric idarticolo reads as 0 and is skipped.
        Dim idart As Long = CLng(Val(griglia.CurrentRow.Cells("idarticolo").Value))
        If idart = 0 Then Exit Sub
        ' The update is done in SQL, so 0→1, 1→2, 2→0. The message then reads back the stored
        ' value.
        EseguiSqlParametri("update magazz set tipopromozione=(tipopromozione+1) mod 3 where id=?", New List(Of String)({CStr(idart)}))
        MsgBox("Promozione tipo " & PrimoCampoPrimoRecord("select tipopromozione from magazz where id=" & idart), vbInformation)
    End Sub

    ' Lines of the same article (code and size) at the same price become one, with quantities,
    ' second quantities and packages summed (ClassiVarie.RaggruppaArticoli).
    Private Sub RaggruppaArticoliToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RaggruppaArticoliToolStripMenuItem.Click
        Using db As New Welvovik0.DBWelvovik
            ' The sub-till is copied into a local so the query compares against a plain value.
            Dim sc As Integer = SottocassaLista
            Dim righe = db.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = sc).OrderBy(Function(x) x.IdPos).ToList()
            Dim tenute = New ClassiVarie().RaggruppaArticoli(righe)
            ' Rows the grouping did not return are deleted. SaveChanges also writes any changes
            ' made to the tracked rows that are kept.
            db.Venditas.RemoveRange(righe.Except(tenute).ToList())
            db.SaveChanges()
        End Using
        FineComandoLista()
    End Sub

    ' "Trasforma in componenti da distinta base": each line of a composed article is replaced by
    ' the lines of its parts (ClassiVarie.TrasformaInComposti: quantities scaled, parts at cost).
    Private Sub RegistroOlioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistroOlioToolStripMenuItem.Click
        Using db As New Welvovik0.DBWelvovik
            Dim sc As Integer = SottocassaLista
            Dim composti = db.Compostos.Select(Function(x) x.IDARTICOLO).Distinct().ToList()
            ' The composite-article filter runs in memory after the first ToList, against the
            ' loaded list of ids.
            Dim righe = db.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = sc).OrderBy(Function(x) x.IdPos).ToList().Where(Function(x) composti.Contains(x.IdArticolo)).ToList()
            ' Leaving the Using block here disposes the context without saving anything.
            If righe.Count = 0 Then MsgBox("Nessun articolo con distinta base nella lista", vbInformation) : Exit Sub
            Dim parti = New ClassiVarie().TrasformaInComposti(righe)
            ' The new part lines carry no list filter of their own, so they are placed in the same
            ' operation, till and sub-till as the lines they replace.
            For Each p As Welvovik0.Vendita In parti
                p.TipoOperazione = TipoOperazioneV_A
                p.Cassan = Cassan
                p.SottoCassaN = sc
            Next
            ' Removal and insertion are saved together by the one SaveChanges below.
            db.Venditas.RemoveRange(righe)
            db.Venditas.AddRange(parti)
            db.SaveChanges()
        End Using
        FineComandoLista()
    End Sub

    ' Rapporto: the figures of the list (lines, total, net of VAT, cost, average markup "Ric.M.").
    Private Sub RapportoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RapportoToolStripMenuItem.Click
        ' CalcolaVendite refreshes the labels and CostoLista read below, so the report never shows
        ' stale totals.
        CalcolaVendite()
        MsgBox("Righe: " & nrighe.Text & vbCrLf & "Totale: " & Totaleeuro.Text & vbCrLf & "Totale iva esclusa: " & Totaleivaesclusa.Text & vbCrLf &
               "Costo: " & Format(CostoLista, SFormato) & vbCrLf & "Ricarica media: " & rendimento.Text, vbInformation, "Rapporto")
    End Sub

    ' Richiama lista da archivio collegato Ver. 1.0: the list of this till and sub-till in the
    ' archive of version 1.0 (Parametri: filearchiviowelvovik6, the Access file that the document
    ' import reads the same way) is added to the list on screen.
    Private Sub RichiamaListaDaArchivioCollegatoVer10ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RichiamaListaDaArchivioCollegatoVer10ToolStripMenuItem.Click
        ' An empty or missing path stops the command before any connection is opened.
        If Parametri!filearchiviowelvovik6.Value & "" = "" OrElse Not File.Exists(Parametri!filearchiviowelvovik6.Value) Then
            MsgBox("Archivio collegato non trovato: " & Parametri!filearchiviowelvovik6.Value, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim ConnOrg As New ADODB.Connection
        Dim rs As New Recordset
        Dim rs1 As New Recordset
        ' The archive is opened on its own connection. Rows are read from it and written through
        ' Conn into the current database.
        ConnOrg.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" & "Data Source=" & Parametri!filearchiviowelvovik6.Value & ";Jet OLEDB:Database Password=123;Persist Security Info=False;"
        ConnOrg.Open()
        rs.Open("select * from vendite where tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocassan=" & SottocassaLista & " order by idpos", ConnOrg, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' "limit 1" gives an updatable recordset on the local vendite for AddNew without loading
        ' the whole table.
        rs1.Open("select * from vendite limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            rs1.AddNew()
            CopiaRecord(rs, rs1)
            ' The sub-till is forced after CopiaRecord, so the copied rows join the list on
            ' screen. Existing lines are kept and the archive's lines are appended.
            rs1.Fields("SottoCassaN").Value = SottocassaLista
            rs1.Update()
            rs.MoveNext()
        Loop
        rs.Close()
        rs1.Close()
        ConnOrg.Close()
        FineComandoLista()
    End Sub

    ' The last line of the list is deleted as Elimina riga deletes a selected one.
    Private Sub EliminaUltimaRigaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaUltimaRigaToolStripMenuItem.Click
        ' The grid's blank new-row placeholder is skipped. An empty list exits.
        Dim ultima = griglia.Rows.Cast(Of DataGridViewRow).LastOrDefault(Function(r) Not r.IsNewRow)
        If ultima Is Nothing Then Exit Sub
        ' Elimina riga acts on the selected cell, so the selection is reset to the last row's
        ' idpos cell before that handler is reused.
        griglia.ClearSelection()
        ultima.Cells("idpos").Selected = True
        EliminaRigaToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Stores one of this PC's list settings (parametriperpc) as frmArticoloLista stores
    ''' Listadiversoda0, so the choice holds at the next opening.
    ''' </summary>
    Private Sub SalvaImpostazioneLista(campo As String, valore As Integer)
        ' campo is spliced into the SQL as a column name, and the value and PC id are bound as
        ' parameters.
        EseguiSqlParametri("update parametriperpc set " & campo & "=? where identificativopc=?", New List(Of String)({CStr(valore), CStr(IdentificativoPc)}))
    End Sub

    ' The Impostazioni items are switches of this PC: each click turns it over and stores it.
    Private Sub ListaArticoliStop_Click(sender As Object, e As EventArgs) Handles ListaArticoliStop.Click, ricaricamediavisibile.Click, inserisciconincolla.Click, mnuivati.Click, soloarticoligiamovimentati.Click, Listadiversoda0.Click
        Dim voce As ToolStripMenuItem = sender
        voce.Checked = Not voce.Checked
        ' The stored column is the menu item's Name, except for the two items mapped below, so
        ' renaming one of the other items changes which column is written.
        Dim campo As String = voce.Name
        If voce Is ricaricamediavisibile Then campo = "ricaricamedia"
        If voce Is mnuivati Then campo = "acquistoacostiivati"
        SalvaImpostazioneLista(campo, If(voce.Checked, 1, 0))
        ' Whichever switch was clicked, the markup label and value follow the
        ' ricaricamediavisibile item.
        Label13.Visible = ricaricamediavisibile.Checked
        rendimento.Visible = ricaricamediavisibile.Checked
    End Sub

    ' The line window (FrmArticolovendita) reads this switch as the default value of this PC.
    Private Sub CodiceABarreInGrigliaScarico_Click(sender As Object, e As EventArgs) Handles CodiceABarreInGrigliaScarico.Click
        CodiceABarreInGrigliaScarico.Checked = Not CodiceABarreInGrigliaScarico.Checked
        ' Stored as the text "SI" or "NO" under this PC's id.
        ScriviValoredefault("CodiceABarreInGrigliaScarico", If(CodiceABarreInGrigliaScarico.Checked, "SI", "NO"), IdentificativoPc)
    End Sub

    ' Switches kept in the general parameters (parametrigenerali, and its ParametriB for Giacenza 2).
    Private Sub raggruppaVenditeStessoIdarticolo_Click(sender As Object, e As EventArgs) Handles raggruppaVenditeStessoIdarticolo.Click, PulsantiTipoPagamentoTool.Click, Giacenza2InGrigliaVendita.Click
        Dim voce As ToolStripMenuItem = sender
        voce.Checked = Not voce.Checked
        If voce Is raggruppaVenditeStessoIdarticolo Then ParametriObj.raggruppavenditestessoidarticolo = voce.Checked
        If voce Is PulsantiTipoPagamentoTool Then ParametriObj.PulsantiTipoPagamento = voce.Checked
        If voce Is Giacenza2InGrigliaVendita Then
            ParametriObjB.Giacenza2InGrigliaVendita = voce.Checked
            ParametriObj.ParametriB = Newtonsoft.Json.JsonConvert.SerializeObject(ParametriObjB)
        End If
        ' All three columns are rewritten from ParametriObj on every click, so the in-memory
        ' object must hold the current values. ParametriB is re-serialised only for Giacenza 2 but
        ' is written each time.
        EseguiSqlParametri("update parametrigenerali set raggruppavenditestessoidarticolo=?, pulsantitipopagamento=?, parametrib=? where id=?",
                           New List(Of String)({If(ParametriObj.raggruppavenditestessoidarticolo, "1", "0"), If(ParametriObj.PulsantiTipoPagamento, "1", "0"), ParametriObj.ParametriB, CStr(ParametriObj.id)}))
        ' Grouping and the Giacenza 2 column affect how the grid is filled, so it is redrawn at
        ' once.
        RiempiGrigliaVendite()
    End Sub

    ' Scarico flash: a scanned article goes straight into the list without the line window; the
    ' switch is kept for this PC like Codice a barre in griglia.
    Private Sub ScaricoFlash_Click(sender As Object, e As EventArgs) Handles ScaricoFlash.Click
        ScaricoFlash.Checked = Not ScaricoFlash.Checked
        ' Stored as "SI" or "NO" for this PC, like CodiceABarreInGrigliaScarico.
        ScriviValoredefault("ScaricoFlash", If(ScaricoFlash.Checked, "SI", "NO"), IdentificativoPc)
    End Sub

    ' Pannello touch: the touch-screen till (FrmCassa) over the list; its sales go to the
    ' warehouse and the cash register, its "In griglia vendite" brings them into the list.
    Private Sub PanellTouch_Click(sender As Object, e As EventArgs) Handles PanellTouch.Click
        Dim f As New FrmCassa
        f.ShowDialog()
        f.Dispose()
        ' The touch till can bring lines into the list, so the grid is reloaded after it closes.
        RiempiGrigliaVendite()
        Chiave.Focus()
    End Sub

    ' Lista veloce is kept for this PC, as the switches of Impostazioni.
    Private Sub chklistaridotta_CheckedChanged(sender As Object, e As EventArgs) Handles chklistaridotta.CheckedChanged
        ' CheckedChanged also fires when code sets the box, so a value set on loading is stored as
        ' well.
        SalvaImpostazioneLista("listaridottainvendita", If(chklistaridotta.Checked, 1, 0))
    End Sub

    Private Sub chklistaridotta_Click(sender As Object, e As EventArgs) Handles chklistaridotta.Click

    End Sub

    ' The terminal whose list Richiama lista da altro terminale recalls (parametriperpc).
    Private Sub ImpostaNumeroAltroTerminaleDaVisualizzareToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ImpostaNumeroAltroTerminaleDaVisualizzareToolStripMenuItem1.Click
        Dim numero As String = InputBox("Numero altro terminale da visualizzare", , CStr(PrimoCampoPrimoRecord("select IdentificativopcRichiamoListaVendite from parametriperpc where identificativopc=" & IdentificativoPc)))
        ' Cancel gives an empty string and exits. A decimal entry passes IsNumeric and is rounded
        ' by CInt.
        If Not IsNumeric(numero) Then Exit Sub
        SalvaImpostazioneLista("IdentificativopcRichiamoListaVendite", CInt(numero))
    End Sub

    ' Menus that only open their sub-items.
    Private Sub AlCosto_Click(sender As Object, e As EventArgs) Handles AlCosto.Click, StampaToolStripMenuItem.Click, UtilityToolStripMenuItem.Click, TrasformaPrezziAlCostoToolStripMenuItem.Click, TrasformaPrezziAlPrezzo1ToolStripMenuItem.Click

    End Sub

    ' Chiudi colonna narrows the current column to 5, which LeggilarghezzaColonne reads as hidden;
    ' Reset colonne shows every column again at the grid's width; both are stored for the list.
    Private Sub ChiudiColonnaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChiudiColonnaToolStripMenuItem.Click
        If griglia.CurrentCell Is Nothing Then Exit Sub
        ' The width of 5 is kept so LeggilarghezzaColonne treats the column as closed on the next
        ' load.
        griglia.Columns(griglia.CurrentCell.ColumnIndex).Width = 5
        griglia.Columns(griglia.CurrentCell.ColumnIndex).Visible = False
        ScriviLarghezzaColonne(griglia)
    End Sub

    Private Sub ResetColonneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetColonneToolStripMenuItem.Click
        For Each c As DataGridViewColumn In griglia.Columns
            ' Every column is reset to 100 wide. The magazz column stays hidden, and giacenza2
            ' shows only when Giacenza 2 in griglia is on.
            c.Width = 100
            c.Visible = c.Name <> "magazz" And (c.Name <> "giacenza2" Or Giacenza2InGrigliaVendita.Checked)
        Next
        ScriviLarghezzaColonne(griglia)
    End Sub

    ' The takings of the day: the sales (causali tipovendita) in storico today, as Gestione cassa sums them.
    Private Sub TotaleDelGiornoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TotaleDelGiornoToolStripMenuItem.Click
        ' Movements whose causal is missing get a null tipovendita through the left join and are
        ' left out of the sum.
        Dim rs As Recordset = EseguiSqlParametri("select sum(prezzou*quantita) from storico left join causalimovimenti on causalimovimenti.id=storico.tipomov where data=curdate() and tipovendita", New List(Of String))
        ' With no sales today the sum is null, and Nulloto0 turns it into 0.
        Dim totale As Decimal = Nulloto0(rs.Fields(0).Value)
        rs.Close()
        MsgBox("Totale del giorno " & Format(Today, "dd/MM/yyyy") & ": " & Format(totale, SFormato), vbInformation)
    End Sub

    ' The cost of the goods in the list: quantities times the articles' cost.
    Private Sub CostoDegliArticoliInListaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CostoDegliArticoliInListaToolStripMenuItem.Click
        ' CostoLista is recomputed by CalcolaVendite before it is shown.
        CalcolaVendite()
        MsgBox("Totale costo degli articoli in lista: " & Format(CostoLista, SFormato), vbInformation)
    End Sub

    ' The list as a printable list (FrmElenco), as F8 does in the article list.
    Private Sub ListaArticoliToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListaArticoliToolStripMenuItem.Click
        Dim f As New FrmElenco
        f.Text = "Lista articoli"
        ' The list's grid is copied into the viewer, so what is shown is the grid as it stands,
        ' not re-read data.
        DuplicaGriglia(griglia, f.griglia)
        f.ShowDialog()
        f.Dispose()
    End Sub

    ' The supplier orders (ordini tipo 1) still open for the articles of the list.
    Private Sub ListaArticoliInOrdineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListaArticoliInOrdineToolStripMenuItem.Click
        Dim f As New FrmElenco
        f.Text = "Lista articoli in Ordine"
        For Each c In {"Codice", "Descrizione", "Ordine", "Data", "Ordinato", "Ricevuto"}
            f.griglia.Columns.Add(c, c)
        Next
        ' An order line counts as open while its quantity exceeds what has been received. distinct
        ' stops an order line from repeating when its article appears on several lines of the
        ' list.
        Dim rs As Recordset = EseguiSqlParametri("select distinct ordinidett.codice, ordinidett.descrizione, ordini.numero, ordini.data, ordinidett.`quantità`, ordinidett.ricevuto from vendite inner join ordinidett on ordinidett.idarticolo=vendite.idarticolo inner join ordini on ordini.id=ordinidett.idordine" &
                                                 " where ordini.tipo=1 and ordinidett.`quantità`>ordinidett.ricevuto and vendite.tipooperazione=? and vendite.cassan=? and vendite.sottocassan=? order by ordinidett.codice, ordini.data",
                                                 New List(Of String)({CStr(TipoOperazioneV_A), CStr(Cassan), CStr(SottocassaLista)}))
        Do Until rs.EOF
            ' A missing order date is shown empty.
            f.griglia.Rows.Add(rs.Fields(0).Value, rs.Fields(1).Value, rs.Fields(2).Value, NullotoVuoto(rs.Fields(3).Value), rs.Fields(4).Value, rs.Fields(5).Value)
            rs.MoveNext()
        Loop
        rs.Close()
        f.ShowDialog()
        f.Dispose()
    End Sub

    ' The month-end invoicing of the delivery notes (the form of Stampa > Fattura DDT di fine
    ' mese), for the customer of the list when one is set.
    Private Sub FatturaDDTFineMeseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FatturaDDTFineMeseToolStripMenuItem.Click
        Dim f As New frmfatturaddt
        ' The customer is preset only when the list has a non-zero one. Otherwise the invoicing
        ' form opens without one.
        If CdblX(clienteattivo.Text) <> 0 Then f.idcliente.Text = clienteattivo.Text
        f.ShowDialog()
        f.Dispose()
        RiempiGrigliaVendite()
        Chiave.Focus()
    End Sub

    ' A new article card (as Magazzino > Nuovo articolo), its code proposed from the key typed.
    Private Sub NuovaAnagraficaArticoloToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovaAnagraficaArticoloToolStripMenuItem.Click, Button2.Click
        Dim f As New FrmArticolo
        ' The article form gets this form as its caller.
        f.myformfrmArticoloscarico = Me
        f.ShowDialog()
        f.Dispose()
        Chiave.Focus()
    End Sub

    ' Lines whose code has no article card get one (code, description, unit, price as cost, VAT
    ' code); then every line is tied to its card by code.
    Private Sub CreaAnagraficaDaListaCaricoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreaAnagraficaDaListaCaricoToolStripMenuItem.Click
        Dim filtro As New List(Of String)({CStr(TipoOperazioneV_A), CStr(Cassan), CStr(SottocassaLista)})
        ' Each distinct non-empty code not yet in magazz counts once, however many lines share it.
        Dim nuovi As Integer = CInt(Nulloto0(EseguiSqlParametri("select count(distinct codice) from vendite where tipooperazione=? and cassan=? and sottocassan=? and codice<>'' and codice not in (select codice from magazz)", filtro).Fields(0).Value))
        If nuovi = 0 Then MsgBox("Nessun articolo da creare", vbInformation) : Exit Sub
        If MsgBox("Verranno create n. " & nuovi & " anagrafiche. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
        ' One card per code. When lines disagree, each field takes its minimum: code A at 5.00 and
        ' 4.50 gets a cost of 4.50.
        EseguiSqlParametri("insert into magazz (codice, descrizione, um1, costo, codiceiva) select codice, min(descrizione), min(um), min(prezzo_unitario), min(aliquota) from vendite where tipooperazione=? and cassan=? and sottocassan=? and codice<>'' and codice not in (select codice from magazz) group by codice", filtro)
        ' Afterwards every line whose code matches a card is linked to it through idarticolo, the
        ' new cards included.
        AggiornaRigheLista("update vendite inner join magazz on magazz.codice=vendite.codice set vendite.idarticolo=magazz.id where", New List(Of String))
    End Sub

    Private Sub Resto_Click(sender As Object, e As EventArgs) Handles Resto.Click

    End Sub

    Private Sub Contanti_Click(sender As Object, e As EventArgs) Handles Contanti.Click

    End Sub

    Private Sub ScontoL_Click(sender As Object, e As EventArgs) Handles ScontoL.Click

    End Sub

    Private Sub ScontoL_TextChanged(sender As Object, e As EventArgs) Handles ScontoL.TextChanged

    End Sub

    Private Sub sconto_Click(sender As Object, e As EventArgs) Handles sconto.Click

    End Sub

    Private Sub nav_Click(sender As Object, e As EventArgs) Handles nav.Click

    End Sub

    ' Listino: a click passes to the next price list (1, 2, 3).
    Private Sub NPrezzo_Click(sender As Object, e As EventArgs) Handles NPrezzo.Click
        ' 1→2, 2→3, 3→1. Anything else is folded into 1–3: 0 gives 1 and 5 gives 3.
        NPrezzo.Text = CStr(CInt(CdblX(NPrezzo.Text)) Mod 3 + 1)
    End Sub

    ' The price list of the till is kept with its active customer (venditeclienteattivo).
    Private Sub NPrezzo_TextChanged(sender As Object, e As EventArgs) Handles NPrezzo.TextChanged
        ' The 1 that New sets comes before the caller sets TipoOperazioneV_A: nothing to store.
        If Not Visible Then Exit Sub
        ' The list number is stored as integer text.
        SalvaClienteAttivo("nprezzo", CStr(CInt(CdblX(NPrezzo.Text))))
    End Sub

    ''' <summary>
    ''' Stores one field of the till's active customer row (venditeclienteattivo), updated when
    ''' present and inserted otherwise, as the customer and the fidelity card are stored.
    ''' </summary>
    Private Sub SalvaClienteAttivo(campo As String, valore As String)
        ' The value comes first because both the UPDATE and the INSERT bind it first. Skip(1)
        ' leaves only the three filter values for the count.
        Dim valori As New List(Of String)({valore, CStr(TipoOperazioneV_A), CStr(Cassan), CStr(SottocassaLista)})
        Dim rs As Recordset = EseguiSqlParametri("select count(*) from venditeclienteattivo where tipooperazione=? and cassan=? and sottocassan=?", valori.Skip(1).ToList)
        Dim presente As Boolean = Nulloto0(rs.Fields(0).Value) > 0
        rs.Close()
        If presente Then
            ' campo is spliced in as a column name, so the same row can hold several fields, each
            ' written on its own call.
            EseguiSqlParametri("update venditeclienteattivo set " & campo & "=? where tipooperazione=? and cassan=? and sottocassan=?", valori)
        Else
            EseguiSqlParametri("insert into venditeclienteattivo (" & campo & ",tipooperazione,cassan,sottocassan) values (?,?,?,?)", valori)
        End If
    End Sub

    ' Ric.M.: the average markup of the list, the goods without VAT over their cost.
    Private Sub Label13_Click(sender As Object, e As EventArgs) Handles Label13.Click, Label13.DoubleClick
        ' The cost is summed from the lines' own costo column, not from the article cards.
        Dim rs As Recordset = EseguiSqlParametri("select sum(`quantità`*costo) from vendite where tipooperazione=? and cassan=? and sottocassan=?",
                                                 New List(Of String)({CStr(TipoOperazioneV_A), CStr(Cassan), CStr(SottocassaLista)}))
        Dim costo As Decimal = Nulloto0(rs.Fields(0).Value)
        rs.Close()
        ' A zero cost clears the value instead of dividing by zero.
        If costo = 0 Then rendimento.Text = "" : Exit Sub
        ' (net − cost) / cost × 100: a net total of 150 over a cost of 100 shows 50.00%.
        rendimento.Text = Format((CdblX(Totaleivaesclusa.Text) - costo) / costo * 100, "0.00") & "%"
    End Sub



    Private Sub toolusacoloriingriglia_Click(sender As Object, e As EventArgs) Handles toolusacoloriingriglia.Click
        toolusacoloriingriglia.Checked = Not toolusacoloriingriglia.Checked
        SalvaImpostazioneLista("usacoloriingriglia", If(toolusacoloriingriglia.Checked, 1, 0))
        ' The grid is redrawn so the colour switch shows at once.
        RiempiGrigliaVendite()
    End Sub

    Private Sub ToolStripMenuItem44_Click(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' Sorts the list by description, then code, by copying it in that order and then swapping the
    ''' copy in.
    ''' </summary>
    Private Sub PerDescrizioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PerDescrizioneToolStripMenuItem.Click
        Dim rs As New Recordset
        Dim rs1 As New Recordset
        ' Sub-till 100 of this till is cleared first, for any operation type, so leftovers from an
        ' earlier run do not mix into the copy.
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=100")
        If TipoOperazioneV_A = 1 Then
            rs.Open("select * from Vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by descrizione,codice", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs1.Open("select * from Vendite", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Else
            rs.Open("select * from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn & " order by descrizione,codice", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs1.Open("select * from vendite", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        End If
        ' Each row is copied into sub-till 100 in the sorted order. The original rows stay in
        ' place until the copy is complete.
        Do Until rs.EOF
            rs1.AddNew()
            CopiaRecord(rs, rs1)
            rs1.Fields("SottoCassaN").Value = 100
            rs1.Update()
            rs.MoveNext()
        Loop
        rs.Close()
        rs1.Close()
        If TipoOperazioneV_A = 1 Then
            ' The originals must be deleted before the copies are moved back. In the other order
            ' the two sets would merge into one list with every line twice.
            Conn.Execute("delete  from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan)
            Conn.Execute("update vendite set sottocassan=" & Sottocassan & " where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=100")
            RiempiGrigliaVendite()
        Else
            Conn.Execute("delete  from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn)
            Conn.Execute("update vendite set sottocassan=" & SottocassaCn & " where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=100")
            ' Any type other than sales is redrawn as the purchase grid.
            RiempiGrigliaAcquisti()
        End If
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ''' <summary>
    ''' Same copy-and-swap as the sort by description, ordered by the article stock esistenza1,
    ''' lowest first.
    ''' </summary>
    Private Sub PerGiacenzaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PerGiacenzaToolStripMenuItem.Click
        Dim rs As New Recordset
        Dim rs1 As New Recordset
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=100")
        If TipoOperazioneV_A = 1 Then
            ' Lines without an article card get a null stock through the left join and sort first
            ' in ascending order.
            rs.Open("select * from Vendite left join magazz on magazz.id=vendite.idarticolo where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by esistenza1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs1.Open("select * from Vendite", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Else
            rs.Open("select * from vendite  left join magazz on magazz.id=vendite.idarticolo  where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn & " order by esistenza1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs1.Open("select * from vendite", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        End If
        Do Until rs.EOF
            rs1.AddNew()
            CopiaRecord(rs, rs1)
            rs1.Fields("SottoCassaN").Value = 100
            rs1.Update()
            rs.MoveNext()
        Loop
        rs.Close()
        rs1.Close()
        If TipoOperazioneV_A = 1 Then
            Conn.Execute("delete  from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan)
            Conn.Execute("update vendite set sottocassan=" & Sottocassan & " where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=100")
            RiempiGrigliaVendite()
        Else
            Conn.Execute("delete  from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn)
            Conn.Execute("update vendite set sottocassan=" & SottocassaCn & " where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=100")
            RiempiGrigliaAcquisti()
        End If
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ''' <summary>
    ''' Same copy-and-swap, ordered by each article's quantity moved with tipomov 1 over the last
    ''' 365 days, most moved first.
    ''' </summary>
    Private Sub PerMovimentazioneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PerMovimentazioneToolStripMenuItem.Click
        Dim rs As New Recordset
        Dim rs1 As New Recordset
        Dim stit As String = ""

        rs.Open("select * from Vendite limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        For Each k As Field In rs.Fields
            stit = stit & "," & k.Name
        Next
        stit = stit.Substring(1)
        rs.Close()

        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=100")
        If TipoOperazioneV_A = 1 Then
            ' s is null for articles with no such movement, and in descending order those lines
            ' come last.
            rs.Open("select *,(select sum(quantita) from storico where tipomov=1 and  idarticolo=vendite.idarticolo and data > DATE_SUB(NOW(), INTERVAL 365 DAY)) as s from Vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by s desc", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs1.Open("select * from Vendite", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Else
            rs.Open("select *,(select sum(quantita) from storico where tipomov=1 and  idarticolo=vendite.idarticolo and data > DATE_SUB(NOW(), INTERVAL 365 DAY)) as s  from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn & " order by s desc", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            rs1.Open("select * from vendite", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        End If
        Do Until rs.EOF
            rs1.AddNew()
            CopiaRecord(rs, rs1)
            rs1.Fields("SottoCassaN").Value = 100
            rs1.Update()
            rs.MoveNext()
        Loop
        rs.Close()
        rs1.Close()
        If TipoOperazioneV_A = 1 Then
            Conn.Execute("delete  from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan)
            Conn.Execute("update vendite set sottocassan=" & Sottocassan & " where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=100")
            RiempiGrigliaVendite()
        Else
            Conn.Execute("delete  from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn)
            Conn.Execute("update vendite set sottocassan=" & SottocassaCn & " where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=100")
            RiempiGrigliaAcquisti()
        End If
        MsgBox("Operazione completata", vbInformation)
    End Sub


End Class
