Imports Microsoft.Office.Interop
Imports Welvovik.Welvovik0

''' <summary>
''' Comandi della maschera inventario che nessun gestore univa: variazione prezzi (Esegui),
''' sotto-scorta, impegnato, ordini a fornitore, sostituzione, eliminazione, filtri con F2.
''' </summary>
Partial Public Class FrmInventario

    ' Esegui: prezzo1 degli articoli filtrati aumentato della percentuale, dal prezzo o dal costo
    ' ivato, arrotondato al multiplo indicato.
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The count is taken with the same Creawhere() filter as the recordset opened below, so
        ' the number in the prompt is the set of articles the loop will visit.
        Dim n = PrimoCampoPrimoRecord("select count(*) from magazz where " & Creawhere(), Nothing)
        If MsgBox(n & " articoli da variare. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Dim rs As New ADODB.Recordset
        rs.Open("select magazz.id,magazz.costo,magazz.prezzo1,magazz.codiceiva from magazz where " & Creawhere(), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            Dim prezzo As Decimal = Nulloto0(rs.Fields("prezzo1").Value)
            ' When PartendoDalCosto is checked, the current prezzo1 is ignored and the start value
            ' is the cost plus the VAT code's value applied as a percentage: cost 10 with a code
            ' worth 22 gives 12.2.
            If PartendoDalCosto.Checked Then prezzo = Nulloto0(rs.Fields("costo").Value) * (1 + CercaCodiceIva(Nulloto0(rs.Fields("codiceiva").Value)) / 100)
            ' The percentage is applied to that start value, so 12.2 with 10 in Percentuale
            ' becomes 13.42; a negative percentage lowers the price.
            prezzo = prezzo * (1 + CDec(CdblX(Percentuale.Text)) / 100)
            ' The price is rounded to the nearest multiple of arrotondaa: 13.42 with a step of 0.5
            ' gives 26.84 steps, rounded to 27, so 13.5. Math.Round on Decimal rounds exact halves
            ' to the even step, so 26.5 steps become 26. A step of zero or less leaves the price
            ' unrounded.
            If CdblX(arrotondaa.Text) > 0 Then prezzo = Math.Round(prezzo / CDec(CdblX(arrotondaa.Text))) * CDec(CdblX(arrotondaa.Text))
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = Conn
            ' Each article gets its own parameterized command, with the new price and the id both
            ' passed as adDouble.
            cmd.CommandText = "update magazz set prezzo1=? where id=?"
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , prezzo))
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , rs.Fields("id").Value))
            cmd.Execute()
            rs.MoveNext()
        Loop
        rs.Close()
        MsgBox("Operazione completata", vbInformation)
    End Sub

    Private Sub FunzioneReplaceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FunzioneReplaceToolStripMenuItem.Click
        Dim f As New frmInventarioReplace
        ' The current filter string is handed to the replace form through mywhere before it opens.
        f.mywhere = Creawhere()
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub SottoscortaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SottoscortaToolStripMenuItem.Click
        ' The checkbox is set first so that running Button1's handler reloads the list with the
        ' under-stock filter on; the box stays checked afterwards.
        chk_sottoscorta.Checked = True
        Button1_Click(sender, e)
    End Sub

    ' Giacenza, impegnato sugli ordini aperti e quantità da integrare, in FrmElenco.
    Private Sub InventarioConImpegnatoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InventarioConImpegnatoToolStripMenuItem.Click
        Dim ff As New FrmElenco
        ff.Text = "Inventario con impegnato"
        ff.Flag = "anagraficaarticolo"
        ' The grid is bound before ShowDialog, so the figures are computed once, when the menu
        ' item is clicked.
        ff.griglia.DataSource = New ClassiVarie().CalcoloGiacenzaRealeImpegnata()
        ff.ShowDialog()
        ff.Dispose()
    End Sub

    ' Articoli filtrati sotto la scorta minima: la quantità fino alla scorta massima (o minima)
    ' va negli ordini a fornitore (Da ordinare).
    Private Sub CreaOrdiniAFornitoreDaInventarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreaOrdiniAFornitoreDaInventarioToolStripMenuItem.Click
        Dim rs As New ADODB.Recordset
        Dim n As Integer = 0
        ' Only filtered articles whose stock summed over the three warehouses is below a positive
        ' minimum are read. In SQL a NULL in any esistenza column or in scortaminima makes the
        ' comparison fail, so such articles are left out.
        rs.Open("select magazz.id,esistenza1+esistenza2+esistenza3 as esistenza,scortaminima,scortamassima from magazz where " & Creawhere() & " and esistenza1+esistenza2+esistenza3<scortaminima and scortaminima>0", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            Dim scorta As Decimal = Nulloto0(rs.Fields("scortamassima").Value)
            ' The target is the maximum stock, falling back to the minimum when the maximum is
            ' zero, negative or null.
            If scorta <= 0 Then scorta = Nulloto0(rs.Fields("scortaminima").Value)
            ' The quantity ordered is the target minus the current stock: stock 3 with minimum 5
            ' and maximum 20 orders 17, and with maximum 0 it orders 2. Only articles whose call
            ' returns True in Item1 are counted in the final message.
            If InserisciinDaOrdinare(rs.Fields("id").Value, scorta - Nulloto0(rs.Fields("esistenza").Value)).Item1 Then n += 1
            rs.MoveNext()
        Loop
        rs.Close()
        MsgBox("Articoli inseriti negli ordini a fornitore: " & n, vbInformation)
    End Sub

    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        For Each id In ListaIdDaSelezionatoFrmElenco
            ' Only the id is passed here and the return value is not read, so the completion
            ' message appears whatever each call returned.
            InserisciinDaOrdinare(id)
        Next
        MsgBox("Operazione completata", vbInformation)
    End Sub

    Private Sub EliminaArticoliSelezionatiInGrigliaToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EliminaArticoliSelezionatiInGrigliaToolStripMenuItem1.Click
        ' An empty selection ends the method without any message.
        If ListaIdDaSelezionatoFrmElenco.Count = 0 Then Exit Sub
        ' DefaultButton2 makes No the default answer, so pressing Enter does not delete.
        If MsgBox("Eliminare " & ListaIdDaSelezionatoFrmElenco.Count & " articoli?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then Exit Sub
        For Each id In ListaIdDaSelezionatoFrmElenco
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = Conn
            cmd.CommandText = "delete from magazz where id=?"
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , id))
            cmd.Execute()
        Next
        ' The selection is emptied after deleting, so later commands on the selection do not act
        ' on ids that are no longer in magazz.
        ListaIdDaSelezionatoFrmElenco.Clear()
        MsgBox("Operazione completata", vbInformation)
    End Sub

    Private Sub RiempimentoRapido_CheckedChanged(sender As Object, e As EventArgs) Handles RiempimentoRapido.CheckedChanged
        ' The state is saved for this PC on every change, including changes made in code, such as
        ' the one in Button9_Click.
        ScriviValoredefault("RiempimentoRapido", RiempimentoRapido.Checked, IdentificativoPc)
    End Sub

    Private Sub idcliente_TextChanged(sender As Object, e As EventArgs) Handles idcliente.TextChanged
        IdClienteModifica(sender, ragionecli)
    End Sub

    Private Sub idcliente_KeyDown(sender As Object, e As KeyEventArgs) Handles idcliente.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender, "")
    End Sub

    Private Sub Marca_KeyDown(sender As Object, e As KeyEventArgs) Handles Marca.KeyDown, Scaffale.KeyDown, categoriacatalogo.KeyDown, evidenziazioneofferta.KeyDown, flagofferta.KeyDown
        ' One handler serves five fields; the Name of the control that raised the key is passed
        ' next to the table name magazz.
        If e.KeyCode = Keys.F2 Then TabellaDistinct(sender, "magazz", sender.name, True, "", "")
    End Sub
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click, ToolStripMenuItem3.Click
        ' First() throws InvalidOperationException when no frmmenu is open, so this needs the main
        ' menu form to be loaded.
        Application.OpenForms.OfType(Of frmmenu).First().CatalogoWebToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        ' The With block keeps the new form only long enough to show it as a dialog and dispose
        ' it.
        With New frmprestashoppanel
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub EliminaProdottiSuPrestashopToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EliminaProdottiSuPrestashopToolStripMenuItem1.Click
        If MsgBox("Eliminare tutti i prodotti su Prestashop?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then Exit Sub
        Using f As New FRMprestashop
            ' Anything but the exact text "OK" from connect() ends the method before any product
            ' is deleted.
            If f.connect() <> "OK" Then
                MsgBox("Connessione a Prestashop non riuscita", vbExclamation)
                Exit Sub
            End If
            f.btn_azzeraprodotti_Click(sender, e)
        End Using
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ' Export totale: i prodotti del negozio si azzerano e si scrivono gli articoli filtrati.
    Private Sub ExportSuPrestashopToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ExportSuPrestashopToolStripMenuItem1.Click
        If MsgBox("I prodotti su Prestashop saranno sostituiti dagli articoli selezionati. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then Exit Sub
        Using f As New FRMprestashop
            If f.connect() <> "OK" Then
                MsgBox("Connessione a Prestashop non riuscita", vbExclamation)
                Exit Sub
            End If
            ' config() runs before the shop's products are cleared, and the clearing runs before
            ' any article is added.
            f.config()
            f.btn_azzeraprodotti_Click(sender, e)
            Dim rs As New ADODB.Recordset
            ' CreaQuery() must return the columns codice, codicebarre, descrizione,
            ' CATEGORIA_DESCRIZIONE, prezzo1 and esistenza1 that the loop reads.
            rs.Open(CStr(CreaQuery()), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Do Until rs.EOF
                ' The product id field is cleared for each row, so no id from the previous row
                ' remains in it when the add handler runs.
                f.idprodotto.Text = ""
                f.codice_txt.Text = NullotoVuoto(rs.Fields("codice").Value)
                f.ean_txt.Text = NullotoVuoto(rs.Fields("codicebarre").Value)
                f.nomeprodotto.Text = NullotoVuoto(rs.Fields("descrizione").Value)
                f.categoria_txt.Text = NullotoVuoto(rs.Fields("CATEGORIA_DESCRIZIONE").Value)
                ' Str() always writes a period as decimal separator and a leading space for
                ' non-negative numbers, so 12.5 becomes " 12.5" whatever the PC's culture. Only
                ' esistenza1, the first warehouse, is sent as the quantity.
                f.prezzoweb.Text = Str(Nulloto0(rs.Fields("prezzo1").Value))
                f.quantitaweb.Text = Str(Nulloto0(rs.Fields("esistenza1").Value))
                f.btn_aggiungiprodotto_click(sender, e)
                rs.MoveNext()
            Loop
            rs.Close()
        End Using
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ' Giacenze degli articoli filtrati all'Endpoint di ParametriTooEasyAPI (parametri del pc).
    Private Sub InviaGiacenzeAdAmazonToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InviaGiacenzeAdAmazonToolStripMenuItem.Click
        Dim par As ParametriTooEasyAPI
        Using db As New DBWelvovik
            ' A settings row for this PC must exist. The settings are JSON nested twice: the row's
            ' ParametriPerPCB text is parsed, then its ParametriTooEasyAPI text is parsed again to
            ' get endpoint and credentials.
            Dim pc = db.ParametriPerPCs.Where(Function(x) x.identificativopc = IdentificativoPc).FirstOrDefault
            Dim pcb = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ParametriPerPCB)(pc.ParametriPerPCB)
            par = Newtonsoft.Json.JsonConvert.DeserializeObject(Of ParametriTooEasyAPI)(pcb.ParametriTooEasyAPI)
        End Using
        Dim giacenze As New List(Of Object)
        Dim rs As New ADODB.Recordset
        rs.Open(CStr(CreaQuery()), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            ' Each article becomes one object, so the body is a JSON array such as
            ' [{"sku":"A1","ean":"800","quantity":5}], with the quantity from esistenza1 only.
            giacenze.Add(New With {.sku = NullotoVuoto(rs.Fields("codice").Value), .ean = NullotoVuoto(rs.Fields("codicebarre").Value), .quantity = Nulloto0(rs.Fields("esistenza1").Value)})
            rs.MoveNext()
        Loop
        rs.Close()
        Using wc As New Net.WebClient
            wc.Credentials = New Net.NetworkCredential(par.Username, par.Password)
            wc.Headers(Net.HttpRequestHeader.ContentType) = "application/json"
            ' UploadString throws a WebException on a failed request or error status, in which
            ' case the count message below is not shown.
            wc.UploadString(par.Endpoint, "POST", Newtonsoft.Json.JsonConvert.SerializeObject(giacenze))
        End Using
        MsgBox("Giacenze inviate: " & giacenze.Count, vbInformation)
    End Sub

    ' Esistenza di ogni magazzino = giacenza iniziale + movimenti dello storico dalla sua data.
    Private Sub AggiornaEsistenzaDaMovimentiDiMagazzinoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AggiornaEsistenzaDaMovimentiDiMagazzinoToolStripMenuItem.Click
        If MsgBox("Ricalcolare l'esistenza degli articoli selezionati dai movimenti di magazzino?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then Exit Sub
        For i = 1 To 3
            ' For each warehouse i from 1 to 3, esistenza i becomes the initial stock plus the
            ' signed movements of that warehouse dated on or after the initial-stock date, or all
            ' of them when the date is null. Initial 10 with movements of 5 at sign 1 and 3 at
            ' sign -1 gives 12. ifnull turns a missing initial stock or no movements into 0.
            Conn.Execute("update magazz set esistenza" & i & "=ifnull(giacenzainiziale" & i & ",0)+ifnull((select sum(quantita*segno) from storico where storico.idarticolo=magazz.id and storico.magazzino=" & i & " and (magazz.datagiacenzainiziale is null or storico.data>=magazz.datagiacenzainiziale)),0) where " & Creawhere())
        Next
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ' Codici a barre di 12 cifre: si aggiunge la cifra di controllo EAN-13.
    Private Sub AdeguaBarcodeACodiceEAN1213ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AdeguaBarcodeACodiceEAN1213ToolStripMenuItem.Click
        Dim rs As New ADODB.Recordset
        ' Only filtered articles whose barcode is exactly 12 characters, all digits, are read, so
        ' codes that already have 13 digits are never touched.
        rs.Open("select magazz.id,magazz.codicebarre from magazz where " & Creawhere() & " and length(magazz.codicebarre)=12 and magazz.codicebarre regexp '^[0-9]+$'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            Dim codice As String = rs.Fields("codicebarre").Value
            Dim somma As Integer = 0
            ' Digits at even 0-based positions weigh 1 and the others 3. For 400638133393 the
            ' weighted sum is 89, so the check digit is (10 - 9) Mod 10 = 1 and the stored code is
            ' 4006381333931.
            For k = 0 To 11
                somma += Val(codice(k)) * If(k Mod 2 = 0, 1, 3)
            Next
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = Conn
            cmd.CommandText = "update magazz set codicebarre=? where id=?"
            ' The outer Mod 10 turns a result of 10 into 0 when the sum is already a multiple of
            ' 10, so the new code always has 13 characters, matching the parameter size.
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 13, codice & ((10 - somma Mod 10) Mod 10)))
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , rs.Fields("id").Value))
            cmd.Execute()
            rs.MoveNext()
        Loop
        rs.Close()
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ' Codici a barre presenti in più di un articolo.
    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        Call New ClassiVarie().ElencoCodiciBarreDoppi()
    End Sub
    ' Gli articoli filtrati vanno nella griglia di vendita di questa cassa, quantità 1 al prezzo 1.
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        ' A single INSERT ... SELECT adds one sales line per filtered article at once, with
        ' operation type 1, quantity 1, unit price prezzo1, rate from codiceiva and the cost, all
        ' under this till's Cassan and Sottocassan.
        cmd.CommandText = "insert into vendite (cassan,sottocassan,tipooperazione,idarticolo,codice,descrizione,um,quantità,prezzo_unitario,aliquota,costo) select ?,?,1,magazz.id,magazz.codice,magazz.descrizione,magazz.um1,1,magazz.prezzo1,magazz.codiceiva,magazz.costo from magazz where " & Creawhere()
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , Cassan))
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , Sottocassan))
        cmd.Execute()
        MsgBox("Operazione completata", vbInformation)
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ArticoliVecchiDiAcquisto.Checked = True
        ' Checking RiempimentoRapido also raises its CheckedChanged handler, which saves the
        ' setting for this PC, but only if the box was unchecked before.
        RiempimentoRapido.Checked = True
        Button1_Click(sender, e)
    End Sub

    ' Crea o aggiorna le schede articoli dal file Excel (prima colonna Codice), come dalla lista di scarico.
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click, ToolStripMenuItem5.Click, ImportAnagrtaficaDiBaseToolStripMenuItem.Click, ToolStripMenuItem2.Click
        OpenFileDialog1.Filter = "File Excel|*.xlsx;*.xls"
        ' The file name is cleared first, so a cancelled dialog does not reuse the previous
        ' choice; the existence check then ends the method.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If Not System.IO.File.Exists(OpenFileDialog1.FileName) Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        CreaAnagraficaDaFileExcel(OpenFileDialog1.FileName, ProgressBar1)
        Me.Cursor = Cursors.Default
    End Sub

    ' Costo ed esistenza, codici a barre o quantità dal file Excel: le colonne riconosciute si
    ' scrivono nell'articolo con lo stesso codice (prima colonna Codice).
    Private Sub ImportCostoEdEsistenzaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportCostoEdEsistenzaToolStripMenuItem.Click, ImportCodiciABarreToolStripMenuItem.Click, ImportaQuantitàDaFileCSVToolStripMenuItem.Click, Button_inventarioda.Click
        OpenFileDialog1.Filter = "File Excel|*.xlsx;*.xls"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If Not System.IO.File.Exists(OpenFileDialog1.FileName) Then Exit Sub
        Dim App As New Excel.Application
        Dim Wb As Excel.Workbook = App.Workbooks.Open(OpenFileDialog1.FileName)
        Dim Ws As Excel.Worksheet = Wb.Worksheets(1)
        Dim colonne As New List(Of String)
        For j = 1 To Ws.UsedRange.Columns.Count
            ' Headers are upper-cased, and blank ones are kept as empty entries, so entry j-1
            ' always matches column j when passed to CreaQueryPerImportArticoli.
            colonne.Add(If(Ws.Cells(1, j).value Is Nothing, "", Ws.Cells(1, j).value.ToString.ToUpper))
        Next
        If colonne(0) <> "CODICE" Then
            MsgBox("Attenzione, formato file Excel non valido. (Codice, ...)", MsgBoxStyle.Exclamation)
            App.Quit()
            Exit Sub
        End If
        Dim n As Integer = 0
        For riga = 2 To Ws.UsedRange.Rows.Count
            ' Rows with an empty first cell are skipped; the code is trimmed before the lookup.
            If Ws.Cells(riga, 1).value Is Nothing Then Continue For
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = Conn
            cmd.CommandText = "select id from magazz where codice=? limit 1"
            Dim codice As String = Ws.Cells(riga, 1).value.ToString.Trim
            ' Math.Max keeps the declared size at least 1 even when the trimmed code is empty.
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, codice.Length), codice))
            Dim rs As ADODB.Recordset = cmd.Execute()
            If Not rs.EOF Then
                ' With "limit 1" only the first article with that code is updated. Substring(1)
                ' drops the first character of the built text, so that text must start with a
                ' separator before its first assignment. Codes not found are skipped and not
                ' counted.
                Conn.Execute("update magazz set " & CreaQueryPerImportArticoli(Ws, riga, colonne).Substring(1) & " where id=" & rs.Fields("id").Value)
                n += 1
            End If
            rs.Close()
        Next
        Wb.Saved = True
        App.Workbooks.Close()
        App.Quit()
        MsgBox("Articoli aggiornati: " & n, vbInformation)
    End Sub
    ' File DELFI: gli articoli filtrati in articoli.csv nella cartella PercorsoDelfi dei parametri.
    Private Sub ToolStripMenuItem12_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem12.Click
        Dim righe As New List(Of String) From {"codice;codicebarre;descrizione;um;prezzo1;esistenza1"}
        Dim rs As New ADODB.Recordset
        rs.Open(CStr(CreaQuery()), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            ' Semicolons in the description are turned into commas so each line keeps six fields.
            ' Format with "0.00" uses the current culture, so 12.5 is written as 12.50 or 12,50.
            righe.Add(String.Join(";", NullotoVuoto(rs.Fields("codice").Value), NullotoVuoto(rs.Fields("codicebarre").Value), NullotoVuoto(rs.Fields("descrizione").Value).Replace(";", ","), NullotoVuoto(rs.Fields("um1").Value), Format(Nulloto0(rs.Fields("prezzo1").Value), "0.00"), Nulloto0(rs.Fields("esistenza1").Value)))
            rs.MoveNext()
        Loop
        rs.Close()
        ' WriteAllLines replaces any existing articoli.csv in the folder read from PercorsoDelfi.
        System.IO.File.WriteAllLines(LeggiValoredefault("PercorsoDelfi", 0) & "\articoli.csv", righe)
        ' One is subtracted for the header line.
        MsgBox("File creato: " & righe.Count - 1 & " articoli", vbInformation)
    End Sub

    ' Verifica prezzi: file CSV codice;prezzo, in elenco gli articoli con prezzo 1 diverso.
    Private Sub ToolStripMenuItem8_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        OpenFileDialog1.Filter = "File CSV|*.csv;*.txt"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If Not System.IO.File.Exists(OpenFileDialog1.FileName) Then Exit Sub
        Dim ff As New FrmElenco
        ff.Text = "Verifica prezzi articoli"
        ff.Flag = "anagraficaarticolo"
        ' The columns are added in the same order as the values given to Rows.Add below; the
        ' hidden id column carries the article id for the grid.
        ff.griglia.Columns.Add("id", "Id")
        ff.griglia.Columns.Add("codice", "Codice")
        ff.griglia.Columns.Add("descrizione", "Descrizione")
        ff.griglia.Columns.Add("prezzo1", "Prezzo 1")
        ff.griglia.Columns.Add("prezzofile", "Prezzo file")
        ff.griglia.Columns("id").Visible = False
        For Each riga In System.IO.File.ReadAllLines(OpenFileDialog1.FileName)
            Dim campi = riga.Split(";"c)
            ' Lines with fewer than two fields or a non-numeric second field are skipped, which
            ' also drops a header line such as codice;prezzo.
            If campi.Length < 2 OrElse Not IsNumeric(campi(1)) Then Continue For
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = Conn
            cmd.CommandText = "select id,codice,descrizione,prezzo1 from magazz where codice=? limit 1"
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, campi(0).Trim.Length), campi(0).Trim))
            Dim rs As ADODB.Recordset = cmd.Execute()
            ' Only the first article with the trimmed code is compared. A line A1;13 against a
            ' stored prezzo1 of 12.5 is listed with both prices, and unknown codes or equal prices
            ' add no row.
            If Not rs.EOF AndAlso Nulloto0(rs.Fields("prezzo1").Value) <> CDec(CdblX(campi(1))) Then
                ff.griglia.Rows.Add(rs.Fields("id").Value, rs.Fields("codice").Value, rs.Fields("descrizione").Value, Format(rs.Fields("prezzo1").Value, SFormatop), Format(CdblX(campi(1)), SFormatop))
            End If
            rs.Close()
        Next
        ff.ShowDialog()
        ff.Dispose()
    End Sub
End Class
