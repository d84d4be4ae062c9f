' Handles the list form's menu commands for a working list of lines kept in the vendite table. The
' commands print the list, import unbilled customer unloads from storico, create a warehouse
' article from a grid line, and write list prices, costs or quantities back into the magazz
' articles. Other commands send an article to the to-order list and preview the article's picture.
' They share the ADODB connection Conn and the current Cassan. A list is selected by
' tipooperazione: 1 is a sale list under Sottocassan and 2 is a purchase list under SottocassaCn,
' with TipoOperazioneV_A telling which one is active.
Imports ADODB
Imports System.Drawing.Printing
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Net.Mail

Imports System.Management
Imports System.Data.Entity
Imports System.Data.Entity.Migrations
Imports System.Math

Imports System.Runtime.InteropServices

Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints PrintDocumentF11 on the printer named in nomestampantebolletta of this PC's
    ''' parametriperpc row. If the row is missing or the name is blank, the document keeps the
    ''' printer it already had and still prints.
    ''' </summary>
    Private Sub ToolStripMenuItem38_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem38.Click
        Dim cn As Recordset = New Recordset
        Dim Stampantecon As String
        cn.Open("Select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Stampantecon = ""
        ' BOF is False only when the query returned a row, and only that first row is read.
        If cn.BOF = False Then
            If cn.Fields("nomestampantebolletta").Value.ToString <> "" Then
                Stampantecon = cn.Fields("nomestampantebolletta").Value.ToString
            End If
        End If
        cn.Close()
        If Stampantecon <> "" Then
            PrintDocumentF11.DefaultPageSettings.PrinterSettings.PrinterName = Stampantecon
        End If
        PrintDocumentF11.Print()

    End Sub

    ''' <summary>
    ''' Copies every unbilled unload (tipomov=1, bollettato=0) of the active customer from storico
    ''' into vendite as sale lines of the current cassa and sottocassa. The grid is then reloaded,
    ''' and the user can mark the imported movements as billed.
    ''' </summary>
    Private Sub ImportDaStoricoScaricoClienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportDaStoricoScaricoClienteToolStripMenuItem.Click
        Dim stocom As Recordset = New Recordset
        Dim cn As Recordset = New Recordset
        Dim tipooperazione As Integer

        ' Fixed at 1, so every IIf below takes its sale branch: Sottocassan for the sottocassa and
        ' prezzou for the price.
        tipooperazione = 1
        ' A zero customer means none is chosen. Without this exit, the customer condition at 55
        ' would be skipped and unloads of all customers would be imported.
        If CdblX(clienteattivo.Text) = 0 Then
            MsgBox("Impotare cliente", MsgBoxStyle.Exclamation)

            Exit Sub
        End If


        ' Opened so that new rows can be added with AddNew; the existing rows it returns are never
        ' read.
        cn.Open("select * from vendite where tipooperazione=" & tipooperazione & " and cassan=" & Cassan & " and sottocassan=" & IIf(tipooperazione = 1, Sottocassan, SottocassaCn) & " order by idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim wherecombo As String = ""
        Dim stocomrag As String = "Select * from storico "
        ' "where true" lets every condition be appended with " and ". The filter is kept apart
        ' from the select because the update at 96 reuses it.
        wherecombo += " where true "
        wherecombo += " and bollettato=0"
        wherecombo += " and tipomov=1"
        If CdblX(clienteattivo.Text) <> 0 Then
            wherecombo += " and codfornitoreda=" & CdblX(clienteattivo.Text)
        End If
        stocomrag += wherecombo
        stocomrag += " order by idnum"
        Dim recset As Recordset
        stocom.Open(stocomrag, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim presennova As Boolean = False
        recset = stocom
        While recset.EOF = False
            presennova = True
            cn.AddNew()
            ' Every non-autoincrement field of the new row first gets "" (adVarWChar) or 0 (type
            ' codes up to 6, or adNumeric) so nothing stays null. A storico field with the same
            ' name then overwrites that default.
            For Each f As ADODB.Field In cn.Fields
                If Not f.Properties("IsAutoIncrement").Value Then
                    If f.Type = DataTypeEnum.adVarWChar Then f.Value = ""
                    If f.Type <= 6 Or f.Type = DataTypeEnum.adNumeric Then f.Value = 0
                End If
                If EsisteCampo(stocom.Fields, f.Name) Then
                    f.Value = stocom.Fields(f.Name).Value
                End If
            Next
            ' These columns have different names in the two tables, so the name match above misses
            ' them and they are mapped by hand. The price comes from prezzou because
            ' tipooperazione is 1.
            cn.Fields("quantità").Value = stocom.Fields("quantita").Value
            cn.Fields("quantità2").Value = stocom.Fields("quantita2").Value
            cn.Fields("aliquota").Value = stocom.Fields("aliquotaiva").Value

            cn.Fields("prezzo_unitario").Value = IIf(tipooperazione = 1, stocom.Fields("prezzou").Value, stocom.Fields("costou").Value)

            cn.Fields("tipooperazione").Value = tipooperazione
            cn.Fields("SottoCassaN").Value = IIf(tipooperazione = 1, Sottocassan, SottocassaCn)
            cn.Fields("CassaN").Value = Cassan

            cn.Update()
            recset.MoveNext()
        End While
        recset = Nothing
        stocom.Close()
        cn.Close()

        ' The grid is refilled before the question so the user sees the imported lines when
        ' deciding.
        RiempiGrigliaVendite()
        If presennova Then
            If MsgBox("Imposta bollettato per gli scarichi selezionati?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question) = MsgBoxResult.Ok Then
                ' The update reuses the import filter, so it sets bollettato=1 on the rows that
                ' filter matches, and a later import skips them.
                Conn.Execute("update storico set bollettato=1 " & wherecombo)
            End If
        End If
    End Sub

    Private Sub btn_indietro_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub ToolStripMenuItem39_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem39.Click
        btn_fattura_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Creates a magazz article from the current grid line, then links the line's vendite row to it
    ''' by Id and codice.
    ''' </summary>
    Private Sub ToolStripMenuItem40_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem40.Click
        Using db As New Welvovik0.DBWelvovik
            If IsNothing(griglia.CurrentRow) = False Then
                Dim bar As String
                Dim codeacqu As String = ""
                bar = ""

                Dim riscodice As Recordset = New Recordset
                Dim riscodice2 As Recordset = New Recordset
                ' Looks for the highest five-character code containing digits, ordered numerically
                ' by the cast. If the highest is "00042", the code below becomes giust(43, "0",
                ' 5), and with no such code the result is "00001".
                riscodice.Open("select * from magazz where codice REGEXP '[0-9]+' and  LENGTH(codice)=5 order by cast(codice as UNSIGNED) desc limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If riscodice.BOF Then
                    bar = "00001"
                Else
                    ' Once 99999 is taken, numbers from 100000 upward are tried one by one. The
                    ' first code not found in magazz is used.
                    If Val(riscodice.Fields("codice").Value) < 99999 Then
                        bar = giust(Val(riscodice.Fields("codice").Value) + 1, "0", 5)
                    Else
                        Dim n As Integer = 99999
                        Do
                            n += 1
                            Dim va = giust(n, "0", 5)
                            riscodice2.Open("select * from magazz where codice='" & Rp(va) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                            If riscodice2.BOF Then
                                bar = va
                                riscodice2.Close()
                                Exit Do
                            End If
                            riscodice2.Close()
                        Loop
                    End If

                End If
                riscodice.Close()

                ' A code already typed in the line's codice cell replaces the generated one. If an
                ' article with that code exists, the check at 147 stops the creation.
                If String.IsNullOrWhiteSpace(griglia.CurrentRow.Cells("codice").Value) = False Then
                    bar = griglia.CurrentRow.Cells("codice").Value.ToString()
                End If


                Dim resultquery = db.Magazzs.Where(Function(x) x.Codice = bar).FirstOrDefault
                If resultquery IsNot Nothing Then
                    MsgBox("Codice articolo già esistente", MsgBoxStyle.Exclamation)

                    Exit Sub
                End If
                If resultquery Is Nothing Then
                    Dim newartico As New Welvovik0.Magazz
                    newartico.Codice = bar
                    ' The same code fills the article code, the supplier code and the barcode.
                    newartico.CodArtFornitore = bar

                    newartico.Descrizione = griglia.CurrentRow.Cells("descrizione").Value
                    newartico.CodiceBarre = bar
                    newartico.UM1 = griglia.CurrentRow.Cells("um").Value
                    newartico.Esistenza1 = 0
                    newartico.Esistenza2 = 0
                    newartico.Esistenza3 = 0
                    ' A sale list (TipoOperazioneV_A 1) stores the line price as Prezzo1; any
                    ' other list stores it as Costo.
                    If TipoOperazioneV_A = 1 Then
                        newartico.Prezzo1 = CdblX(griglia.CurrentRow.Cells("prezzo_unitario").Value)
                    Else
                        newartico.Costo = CdblX(griglia.CurrentRow.Cells("prezzo_unitario").Value)
                    End If
                    newartico.CodiceIva = CdblX(griglia.CurrentRow.Cells("aliquota").Value)

                    db.Magazzs.AddOrUpdate(newartico)
                    ' The article is saved before Id is read at 177, so the link uses the stored
                    ' article's Id.
                    db.SaveChanges()

                    Dim blist As Double = CdblX(griglia.CurrentRow.Cells("idpos").Value)
                    ' Finds the list line through its idpos. The grid cells are then set to the
                    ' saved values, so the grid needs no reload.
                    Dim varproformadettaglio = db.Venditas.Where(Function(x) x.IdPos = blist).FirstOrDefault

                    If varproformadettaglio IsNot Nothing Then
                        varproformadettaglio.IdArticolo = newartico.Id
                        varproformadettaglio.Codice = newartico.Codice
                        db.Venditas.AddOrUpdate(varproformadettaglio)
                        db.SaveChanges()
                        griglia.CurrentRow.Cells("idarticolo").Value = varproformadettaglio.IdArticolo
                        griglia.CurrentRow.Cells("codice").Value = varproformadettaglio.Codice
                        griglia.CurrentRow.DefaultCellStyle.BackColor = Color.White
                    End If
                End If
                ' This message also appears when no vendite row matched the idpos; in that case
                ' only the article was created.
                MsgBox("Articolo creato con successo", MsgBoxStyle.Exclamation)
            Else
                Exit Sub
            End If
        End Using


    End Sub

    Private Sub AssegnaPrezzoVenditaDaListaAdAnagraficaToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub griglia_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellClick

    End Sub

    Private Sub AssegnaPrezzoVenditaDaListaAdAnagraficaToolStripMenuItem1_Click(sender As Object, e As EventArgs)

    End Sub


    Private Sub griglia_CellLeave(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellLeave
    End Sub


    Private Sub griglia_LostFocus(sender As Object, e As EventArgs) Handles griglia.LostFocus
        PictureBox1.Visible = False
    End Sub

    ' The picture of the article of the current line (its card's file in docum), as the article
    ' list shows it; a line without one hides the box.
    Private Sub griglia_SelectionChanged(sender As Object, e As EventArgs) Handles griglia.SelectionChanged
        PictureBox1.Visible = False
        If griglia.CurrentRow Is Nothing OrElse Not griglia.Columns.Contains("magazz") Then Exit Sub
        Dim art As Welvovik0.Magazz = TryCast(griglia.CurrentRow.Cells("magazz").Value, Welvovik0.Magazz)
        If art Is Nothing OrElse NullotoVuoto(art.documentofile) = "" Then Exit Sub
        ' Only the last three characters are checked, so a four-letter extension such as "jpeg"
        ' never shows.
        If Not {"JPG", "BMP", "PNG", "GIF"}.Contains(Microsoft.VisualBasic.Right(art.documentofile, 3).ToUpper) Then Exit Sub
        Dim percorso As String = PercorsoArchivio & "\docum\" & art.documentofile
        If Not System.IO.File.Exists(percorso) Then Exit Sub
        Dim vecchia As System.Drawing.Image = PictureBox1.Image
        ' The picture is copied into a new Bitmap before the Using block closes the stream and
        ' image. The box therefore holds no open file on the archive.
        Using fs As New System.IO.FileStream(percorso, System.IO.FileMode.Open, System.IO.FileAccess.Read), letta As System.Drawing.Image = System.Drawing.Image.FromStream(fs)
            PictureBox1.Image = New Bitmap(letta)
        End Using
        ' The old image is disposed only after the box holds the new one, so the box never paints
        ' a disposed image.
        If vecchia IsNot Nothing Then vecchia.Dispose()
        PictureBox1.Visible = True
    End Sub

    ' A click on the picture puts it away.
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        PictureBox1.Visible = False
        ' Focus goes back to Chiave, which keeps a LostFocus-style hide from leaving the grid in
        ' an odd state.
        Chiave.Focus()
    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    ' The list keeps the order of its lines (the sorts are in the menu).
    Private Sub griglia_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles griglia.ColumnHeaderMouseClick

    End Sub

    ' Cancelling suppresses the grid's default error dialog; the cell stays in edit for a valid value.
    Private Sub griglia_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles griglia.DataError
        e.Cancel = True
    End Sub


    ''' <summary>
    ''' For a sale list, writes each line's prezzo_unitario into prezzo1 of the article whose id is
    ''' the line's idarticolo. Lines with a blank codice are skipped.
    ''' </summary>
    Private Sub PrezzoDiVenditaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrezzoDiVenditaToolStripMenuItem.Click
        Dim magazz As Recordset = New Recordset
        Dim myco As Recordset = New Recordset
        Dim myw As String = ""
        Dim statement As String
        If TipoOperazioneV_A = 1 Then
            magazz.Open("select * from Vendite where trim(codice)<>'' and tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Else
            ' A purchase list is refused here; its costs go through CostoDacquisto instead.
            MsgBox("Lista acquisto non attiva", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' Both confirmations must be answered Yes; either No closes the recordset and leaves
        ' magazz unchanged.
        If MsgBox("Confermi l'aggiornamenti prezzi anagrafica da lista scarico?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            magazz.Close()
            Exit Sub
        End If
        If MsgBox("Ulteriore conferma per l'aggiornamenti prezzi anagrafica da lista scarico?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            magazz.Close()
            Exit Sub
        End If


        While magazz.EOF = False
            ' One update runs per line in idpos order. If an article sits on several lines, the
            ' price of the last line wins; with prices 4 then 6, prezzo1 ends at 6.
            statement = "update magazz set prezzo1=" & RValuta(magazz.Fields("prezzo_unitario").Value) & "  where id=" & magazz.Fields("idarticolo").Value
            Conn.Execute(statement)
            magazz.MoveNext()

        End While
        magazz.Close()
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' The purchase-list counterpart of the price update: writes each coded line's prezzo_unitario
    ''' into costo of the linked article. It reads the SottocassaCn lines and exits without a
    ''' message when the active list is not a purchase list.
    ''' </summary>
    Private Sub CostoDacquistoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CostoDacquistoToolStripMenuItem.Click
        Dim origine As Recordset = New Recordset
        Dim myco As Recordset = New Recordset
        Dim myw As String = ""
        Dim statement As String
        If TipoOperazioneV_A = 2 Then
            origine.Open("select * from Vendite where trim(codice)<>'' and tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn & " order by idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Else
            Exit Sub
        End If
        If MsgBox("Confermi l'aggiornamenti costi anagrafica da lista carico?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            origine.Close()
            Exit Sub
        End If
        If MsgBox("Ulteriore conferma per l'aggiornamenti costi anagrafica da lista carico?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            origine.Close()
            Exit Sub
        End If
        ' As with prices, the last line by idpos decides the cost of an article that appears more
        ' than once.
        While origine.EOF = False
            statement = "update magazz set costo=" & RValuta(origine.Fields("prezzo_unitario").Value) & "  where id=" & origine.Fields("idarticolo").Value
            Conn.Execute(statement)
            origine.MoveNext()
        End While
        origine.Close()
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Sets esistenza1 to zero for the article of every line in the active list, sale or purchase.
    ''' Unlike the price commands, there is no filter on codice here.
    ''' </summary>
    Private Sub Esistenza1A0ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Esistenza1A0ToolStripMenuItem.Click
        Dim origine As Recordset = New Recordset
        Dim myco As Recordset = New Recordset
        Dim myw As String = ""
        Dim statement As String
        origine.Open("select * from Vendite where tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn) & " order by idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        If MsgBox("Confermi l'aggiornamenti esistenza1 a zero?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            origine.Close()
            Exit Sub
        End If

        If MsgBox("Ulteriore conferma per l'aggiornamenti esistenza1 a zero?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            origine.Close()
            Exit Sub
        End If

        ' Each line is one update keyed on its idarticolo value, so an article on several lines is
        ' simply zeroed again.
        While origine.EOF = False
            statement = "update magazz set esistenza1=0 where id=" & origine.Fields("idarticolo").Value
            Conn.Execute(statement)
            origine.MoveNext()
        End While
        origine.Close()
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub
    ''' <summary>
    ''' Sets each linked article's esistenza1 to the quantità of its line in the active list,
    ''' replacing the stored value instead of adding to it.
    ''' </summary>
    Private Sub Esistenza1AQuantitàToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Esistenza1AQuantitàToolStripMenuItem.Click
        Dim origine As Recordset = New Recordset
        Dim myco As Recordset = New Recordset
        Dim myw As String = ""
        Dim statement As String
        origine.Open("select * from Vendite where tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn) & " order by idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If MsgBox("Confermi l'aggiornamenti esistenza1 a quantità da lista?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            origine.Close()
            Exit Sub
        End If
        If MsgBox("Ulteriore conferma per l'aggiornamenti esistenza1 a quantità da lista?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            origine.Close()
            Exit Sub
        End If
        While origine.EOF = False

            ' Values are assigned, not summed: an article on two lines with quantities 3 and 5
            ' ends with esistenza1 = 5, the later line by idpos.
            statement = "update magazz set esistenza1=" & RValuta(CdblX(origine.Fields("quantità").Value)) & " where id=" & origine.Fields("idarticolo").Value
            Conn.Execute(statement)
            origine.MoveNext()

        End While
        origine.Close()
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Sends the article of the current grid line to InserisciinDaOrdinare with the argument 1. It
    ''' shows the returned message, with an information icon when Item1 is True and a critical icon
    ''' otherwise.
    ''' </summary>
    Private Sub ToolStripMenuItem41_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem41.Click
        If IsNothing(griglia.CurrentRow) = False Then
            ' An idpos of zero means the grid line has no stored vendite row, so there is nothing
            ' to look up.
            If CdblX(griglia.CurrentRow.Cells("idpos").Value) <> 0 Then
                Dim dettaglio As Recordset = New Recordset
                dettaglio.Open("Select * from vendite where idpos=" & CdblX(griglia.CurrentRow.Cells("idpos").Value), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If dettaglio.BOF = False Then
                    ' The article id is read from the stored vendite row, not from the grid cell.
                    Dim l = InserisciinDaOrdinare(dettaglio.Fields("idarticolo").Value, 1)
                    MsgBox(l.Item2, If(l.Item1, MsgBoxStyle.Information, MsgBoxStyle.Critical))
                End If
                dettaglio.Close()
            End If

        End If
    End Sub

    Private Sub ToolStripMenuItem42_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem42.Click
        ' The clipboard text is typed into the focused control as keystrokes. SendKeys treats
        ' + ^ % ~ ( ) { } [ ] as control codes, so such characters are wrapped in braces to be
        ' typed literally.
        SendKeys.Send(EscapeSendKeys(Clipboard.GetText))
    End Sub


    Private Sub FlowAlti_Paint(sender As Object, e As PaintEventArgs) Handles FlowAlti.Paint

    End Sub

    ''' <summary>
    ''' Prints PrintDocumentSTf11 in portrait on the printer named in nomestampantef11 for this PC.
    ''' </summary>
    Private Sub ToolStripMenuItem43_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem43.Click
        Dim sql As Recordset = New Recordset
        sql.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim stampanteF11 As String = ""
        If sql.BOF = False Then stampanteF11 = sql.Fields("nomestampantef11").Value.ToString
        sql.Close()
        ' Unlike the handler at 18, nothing is printed when no printer is configured for this PC.
        If stampanteF11 <> "" Then
            PrintDocumentSTf11.DefaultPageSettings.Landscape = False
            PrintDocumentSTf11.DefaultPageSettings.PrinterSettings.PrinterName = stampanteF11

            PrintDocumentSTf11.Print()
        End If

    End Sub

End Class
