' Bulk-loads vendite rows from two sources, the first worksheet of an Excel file and electronic
' invoice XML or .p7m files, and also copies the sales list with barcodes to the clipboard. Both
' imports take an idpos from mylibreria.RecordVuotoMysql and fill that row with an UPDATE. The
' UPDATE is built from comma-prefixed "col=value" fragments, and Substring(1) removes the first
' comma. Text values are passed as ? parameters through EseguiSqlParametri, added in the same
' order as their placeholders. Every imported row also gets tipooperazione, cassan and sottocassan
' from form state.
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Imports the first worksheet of a chosen Excel file into vendite, with row 1 as the header.
    ''' Each vendite column, except those excluded below, is compared without case against header
    ''' cells in columns 1 to 50. Every match becomes a CampoTipoColonnaExcel holding the field
    ''' name, its ADO type and the sheet column. Each data row then fills one vendite row.
    ''' </summary>
    Private Sub ToolStripMenuItem46_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem46.Click
        Dim xlApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet

        Dim rscolonne As New ADODB.Recordset

        Dim rs As New ADODB.Recordset

        Dim co2 As New List(Of CampoTipoColonnaExcel)
        ' These columns are never matched: idpos picks the row to update, and the till columns are
        ' written from form state.
        Dim clistaolddacercare As New List(Of String)({"IDPOS", "CASSAN", "SOTTOCASSAN", "SOTTOCASSACN"})
        OpenFileDialog1.Filter = "File Excel|*.xlsx;*.xls"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        Dim filen As String = OpenFileDialog1.FileName
        Dim filen1 As String = OpenFileDialog1.SafeFileName
        If Not IO.File.Exists(filen) Then Exit Sub
        xlApp = New Microsoft.Office.Interop.Excel.ApplicationClass()
        xlWorkBook = xlApp.Workbooks.Open(filen)
        xlApp.Visible = False

        xlWorkBook.Activate()
        xlWorkSheet = xlWorkBook.Worksheets(1)
        xlWorkSheet.Activate()
        xlWorkSheet = xlApp.ActiveSheet

        Dim totalerow As Integer = 0
        Dim nrow As Integer = 0
        Dim ncol As Integer = 0
        Dim nr1 As Integer = 0
        Dim nc1 As Integer = 0
        Dim xx As Long = 0


        Me.Cursor = Cursors.WaitCursor
        rscolonne.Open("select * from vendite limit 1", Conn)

        Dim lista_colonne_trovate As String = ""

        Dim tottrovate As Integer = 0
        For Each campo As ADODB.Field In rscolonne.Fields


            If Not clistaolddacercare.Contains(campo.Name.ToUpper) Then

                Dim ncol1 As Integer = 1
                ' A header that appears in two sheet columns adds two entries for the same field.
                While ncol1 <= 50

                    If Not IsNothing(xlWorkSheet.Cells(1, ncol1).value) Then
                        If campo.Name.ToUpper = xlWorkSheet.Cells(1, ncol1).value.ToString.ToUpper Then

                            Dim vc1 As New CampoTipoColonnaExcel
                            vc1.CampoNome = campo.Name
                            vc1.CampoType = campo.Type
                            vc1.NColonnaExcel = ncol1
                            co2.Add(vc1)
                            lista_colonne_trovate &= campo.Name.ToUpper & " "

                        End If
                    End If

                    ncol1 += 1
                End While
            End If

        Next

        rscolonne.Close()
        If co2.Count = 0 Then
            Me.Cursor = Cursors.Default
            ' Marking the workbook saved lets Quit close Excel without a save prompt, since the
            ' file is only read.
            xlWorkBook.Saved = True
            xlApp.Workbooks.Close()
            xlApp.Quit()
            MsgBox("Nessuna colonna trovata da importare", MsgBoxStyle.Exclamation)
            Exit Sub


        End If
        ' Rows are counted down the first matched column to its first empty cell, so a blank there
        ' ends the data even if other columns go on. With a header and three data rows, rows 1 to
        ' 4 are filled, the loop stops at nrow = 5, and the message shows 5 - 2 = 3.
        nrow = 1
        While Not IsNothing(xlWorkSheet.Cells(nrow, co2(0).NColonnaExcel).value)
            nrow += 1
        End While
        If MsgBox("Numero righe da importare " & nrow - 2 & vbCrLf & "Colonne trovate da importare" & vbCrLf & lista_colonne_trovate.Trim & vbCrLf & "Continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            Me.Cursor = Cursors.Default
            xlWorkBook.Saved = True
            xlApp.Workbooks.Close()
            xlApp.Quit()
            Exit Sub
        End If
        ' The loop sets Value up to the last data row index, so Maximum must be at least nrow - 1.
        ProgressBar1.Maximum = nrow + 1
        ProgressBar1.Value = 0

        ' Resetting to 1 makes the loop below start on row 2, the first data row.
        nrow = 1
        xx = 0

        ' The check looks at the next row, then the body moves on and reads that row, so row 1
        ' is never imported.
        While Not IsNothing(xlWorkSheet.Cells(nrow + 1, co2(0).NColonnaExcel).value)

            nrow += 1
            Dim sqlu1 As String = ""
            Dim valori1 As New List(Of String)
            ' An empty cell adds no assignment, so that column keeps the value the row already
            ' had.
            For Each v As CampoTipoColonnaExcel In co2
                If Not IsNothing(xlWorkSheet.Cells(nrow, v.NColonnaExcel).value) Then

                    ' And binds tighter than Or, so this accepts type 131 or types 2 through 6
                    ' (adNumeric, adSmallInt, adInteger, adSingle, adDouble, adCurrency). Those
                    ' values go through mylibreria.RValuta, and all other types are bound as the
                    ' cell's string form.
                    If v.CampoType = 131 Or v.CampoType >= 2 And v.CampoType <= 6 Then
                        Dim vr As String = mylibreria.RValuta(xlWorkSheet.Cells(nrow, v.NColonnaExcel).value)
                        sqlu1 &= "," & v.CampoNome & "=?"
                        valori1.Add(vr)
                    Else
                        sqlu1 &= "," & v.CampoNome & "=?"
                        valori1.Add(CStr(xlWorkSheet.Cells(nrow, v.NColonnaExcel).value))

                    End If

                End If

            Next
            ' These values are concatenated rather than bound. sottocassan takes Sottocassan when
            ' TipoOperazioneV_A is 1 and SottocassaCn otherwise.
            sqlu1 &= ",tipooperazione=" & TipoOperazioneV_A

            sqlu1 &= ",cassan=" & Cassan


            sqlu1 &= ",sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn)
            ' RecordVuotoMysql supplies the idpos of the row that this sheet row is written into.
            totalerow = mylibreria.RecordVuotoMysql("vendite", Conn, "idpos", 0)
            EseguiSqlParametri("Update vendite set " & sqlu1.Substring(1) & " where idpos=" & totalerow, valori1)

            xx = nrow

            ' Value stays within Maximum because nrow never passes the last data row counted
            ' above.
            ProgressBar1.Value = nrow
        End While


        xlWorkBook.Saved = True
        xlApp.Workbooks.Close()
        xlApp.Quit()

        AssegnaIdarticoloDaCodiceToolStripMenuItem_Click(sender, e)

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copia lista con multi-barcode: the list on the clipboard as tab-separated text, one row for
    ''' each barcode of the line's article (its own and those of articolibarre).
    ''' </summary>
    Private Sub ToolStripMenuItem47_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem47.Click
        ' The header line and each data line have the same five tab-separated columns, so the text
        ' pastes into a spreadsheet as a table.
        Dim testo As New StringBuilder
        testo.AppendLine(String.Join(vbTab, "Codice", "Codice a barre", "Descrizione", "Quantità", "Prezzo"))
        Using db As New Welvovik0.DBWelvovik
            For Each v In RigheListaVendite(db)
                Dim id As Integer = Nulloto0(v.IdArticolo)
                Dim barre As New List(Of String)
                Dim m = db.Magazzs.FirstOrDefault(Function(x) x.Id = id)
                If m IsNot Nothing AndAlso NullotoVuoto(m.CodiceBarre) <> "" Then barre.Add(m.CodiceBarre)
                ' ToList runs the query, and the filter then runs in memory. It drops empty
                ' barcodes and any barcode already in the list, so one repeated from magazz is not
                ' listed twice.
                barre.AddRange(db.ArticoloBarres.Where(Function(x) x.IdArticolo = id).Select(Function(x) x.CodiceBarre).ToList.Where(Function(x) NullotoVuoto(x) <> "" And Not barre.Contains(x)))
                ' A line with no barcode still gives one row, with an empty barcode cell. An
                ' article with its own barcode plus two in articolibarre gives three rows with the
                ' same code, description, quantity and price.
                If barre.Count = 0 Then barre.Add("")
                For Each b In barre
                    ' Quantity shows up to three decimals without trailing zeros: 2.5 prints with
                    ' one decimal and 3 with none.
                    testo.AppendLine(String.Join(vbTab, v.Codice, b, v.Descrizione, Format(v.Quantità, "0.###"), Format(v.Prezzo_Unitario, SFormatop)))
                Next
            Next
        End Using
        Clipboard.Clear()
        Clipboard.SetText(testo.ToString)
    End Sub

    Private Sub FlowBottoni_Paint(sender As Object, e As PaintEventArgs) Handles FlowBottoni.Paint

    End Sub



    ''' <summary>
    ''' Imports electronic invoices into vendite. Each selected file is reduced to XML text and
    ''' deserialized into FatturaElettronicaObj.FatturaElettronica. It is then written as one
    ''' summary row followed by one row per detail line of the first body. The grid is refreshed
    ''' once, after all files.
    ''' </summary>
    Private Sub LeggiXmlFatturaElettronicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LeggiXmlFatturaElettronicaToolStripMenuItem.Click
        Dim rs As New ADODB.Recordset
        ' The dialog opens in a folder for the current year under FatturaElettronicaXML on the
        ' desktop.
        Dim pt As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\FatturaElettronicaXML\" & Today.Year
        OpenFileDialog1.InitialDirectory = pt
        OpenFileDialog1.Filter = "XML|*.xml;*.p7m"
        OpenFileDialog1.Title = "Seleziona la fattura elettronica"
        OpenFileDialog1.Multiselect = True
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()

        Dim filen() As String = OpenFileDialog1.FileNames
        Me.Cursor = Cursors.WaitCursor
        For Each filename As String In filen
            ' A missing file or an empty result from XmlDaP7m ends the whole import, so later
            ' files in the selection are not read and the grid is not refreshed.
            If Not IO.File.Exists(filename) Then Exit Sub
            Dim filename1 As String = filename
            Dim xmlfile As String = XmlDaP7m(filename)
            If xmlfile = "" Then Exit Sub
            ' Every file passes through the same assets\xmlfromp7m.xml, overwritten each time, so
            ' the deserializer always reads plain XML. filename1 keeps the original path for the
            ' description.
            IO.File.WriteAllText(My.Application.Info.DirectoryPath & "\assets\xmlfromp7m.xml", xmlfile)
            filename = My.Application.Info.DirectoryPath & "\assets\xmlfromp7m.xml"


            Dim drec As New FatturaElettronicaObj.FatturaElettronica
            Dim writer2 As New System.Xml.Serialization.XmlSerializer(GetType(FatturaElettronicaObj.FatturaElettronica))

            Dim sr As System.IO.StreamReader = New System.IO.StreamReader(filename)
            Try
                drec = writer2.Deserialize(sr)
            Finally
                sr.Close()
            End Try

            Dim xmlString1 As String
            Using stringwriter = New StringWriter()
                writer2.Serialize(stringwriter, drec)
                xmlString1 = stringwriter.ToString()
            End Using
            Dim nr As Integer = 0
            ' Each party's name joins Denominazione, Cognome and Nome with spaces, so either a
            ' company name or a surname and first name fits, with the unused parts left blank.
            Dim rag_soc_forn As String = drec.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.Anagrafica.Denominazione
            Dim rag_soc_forn1 As String = drec.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.Anagrafica.Nome
            Dim rag_soc_forn2 As String = drec.FatturaElettronicaHeader.CedentePrestatore.DatiAnagrafici.Anagrafica.Cognome
            Dim rag_soc_forn_full As String = rag_soc_forn & " " & rag_soc_forn2 & " " & rag_soc_forn1


            rag_soc_forn = drec.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.Anagrafica.Denominazione

            rag_soc_forn1 = drec.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.Anagrafica.Nome
            rag_soc_forn2 = drec.FatturaElettronicaHeader.CessionarioCommittente.DatiAnagrafici.Anagrafica.Cognome
            Dim rag_soc_cli As String = rag_soc_forn & " " & rag_soc_forn2 & " " & rag_soc_forn1

            ' Only the first FatturaElettronicaBody is read, so a file with several bodies
            ' contributes only its first.
            Dim dataDoc1 As String = drec.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento.Data
            Dim numDoc1 As String = drec.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento.Numero
            Dim tot1 As Decimal = drec.FatturaElettronicaBody.First.DatiGenerali.DatiGeneraliDocumento.ImportoTotaleDocumento


            ' The summary row carries only text: file name, supplier (CedentePrestatore), client
            ' (CessionarioCommittente), date, number and total. Quantity, price and rate are zero.
            Dim idposprov As Long = mylibreria.RecordVuotoMysql("vendite", Conn, "idpos", 0)
            Dim sqlu As String = ""
            sqlu &= ",tipooperazione=" & TipoOperazioneV_A
            sqlu &= ",cassan=" & Cassan

            sqlu &= ",sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn)
            sqlu &= ",codice=''"

            Dim valori As New List(Of String)
            sqlu &= ",descrizione=?"
            valori.Add(System.IO.Path.GetFileName(filename1) & vbCrLf & "Fornitore: " & rag_soc_forn_full & vbCrLf & "Cleinte: " & rag_soc_cli & vbCrLf & "Data doc. " & dataDoc1 & " num. " & numDoc1 & " Tot. " & Format(tot1, SFormato))
            sqlu &= ",um=''"

            sqlu &= ",quantità=0"
            sqlu &= ",prezzo_unitario=0 "

            sqlu &= ",aliquota=0"

            EseguiSqlParametri("update vendite set " & sqlu.Substring(1) & " where idpos=" & idposprov, valori)
            For Each detl In drec.FatturaElettronicaBody.First.DatiBeniServizi.DettaglioLinee

                Dim numlin As String = detl.NumeroLinea
                Dim descr As String = detl.Descrizione
                Dim um As String = detl.UnitaMisura
                Dim qta As Single = detl.Quantita
                ' A quantity of zero is stored as 1.
                If detl.Quantita = 0 Then qta = 1
                Dim pru As Single = detl.PrezzoUnitario
                Dim totdet As Single = detl.PrezzoTotale
                Dim aliq As Single = detl.AliquotaIVA
                Dim codart As String = ""
                If Not IsNothing(detl.CodiceArticolo) Then
                    ' Only the first CodiceArticolo value is used as the line's code.
                    codart = detl.CodiceArticolo.FirstOrDefault.CodiceValore
                End If


                idposprov = mylibreria.RecordVuotoMysql("vendite", Conn, "idpos", 0)

                Dim sqlu1 As String = ""
                sqlu1 &= ",tipooperazione=" & TipoOperazioneV_A

                sqlu1 &= ",cassan=" & Cassan

                sqlu1 &= ",sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn)

                ' The code is looked up in magazz. When a row is found, its id goes to idarticolo;
                ' otherwise idarticolo is left unset.
                rs = EseguiSqlParametri("Select * from magazz where codice=?", New List(Of String)({codart}))


                If Not rs.BOF Then

                    sqlu1 &= ",idarticolo=" & rs.Fields("id").Value
                End If

                ' codice, descrizione and um are added in this order to match the order of their ?
                ' placeholders.
                Dim valori1 As New List(Of String)
                sqlu1 &= ",codice=?"
                valori1.Add(codart)


                sqlu1 &= ",descrizione=?"
                valori1.Add(descr)
                sqlu1 &= ",um=?"
                valori1.Add(um)

                sqlu1 &= ",quantità=" & mylibreria.RValuta(qta)
                sqlu1 &= ",prezzo_unitario=" & mylibreria.RValuta(pru)
                Dim nSconto As Integer = 0

                ' Each non-zero percentage fills the next numbered column, so discounts of 10% and
                ' 5% give sconto1=10 and sconto2=5. A non-zero Importo sets scontovalore, and a
                ' later one overwrites an earlier one.
                If Not IsNothing(detl.ScontoMaggiorazione) Then
                    For Each sc In detl.ScontoMaggiorazione
                        Dim perc As Single = 0
                        Dim importosc As Single = 0
                        perc = sc.Percentuale
                        importosc = sc.Importo
                        If Not perc = 0 Then
                            nSconto += 1

                            sqlu1 &= ",sconto" & nSconto & "=" & mylibreria.RValuta(perc)

                        End If
                        If Not importosc = 0 Then
                            sqlu1 &= ",scontovalore=" & mylibreria.RValuta(importosc)
                        End If


                    Next


                End If


                ' The VAT rate is appended as the Single's default string form.
                sqlu1 &= ",aliquota=" & aliq

                EseguiSqlParametri("update vendite set " & sqlu1.Substring(1) & " where idpos=" & idposprov, valori1)
                rs.Close()
            Next

        Next

        RiempiGrigliaVendite()
        Me.Cursor = Cursors.Default
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Binds each string of valori, in list order, to the ? placeholders of sql, so callers must
    ''' add values in placeholder order. Values go in as adVarWChar input parameters; Nothing
    ''' becomes an empty string, and the size is at least 1. Returns the Recordset from Execute,
    ''' which SELECT callers read and UPDATE callers ignore.
    ''' </summary>
    Private Function EseguiSqlParametri(ByVal sql As String, ByVal valori As List(Of String)) As ADODB.Recordset
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = sql
        For Each valore As String In valori
            Dim testo As String = If(valore, "")
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, testo.Length), testo))
        Next
        Return cmd.Execute()
    End Function

    ''' <summary>
    ''' Shows the print dialog of the WebBrowser that raised the event, once its document has
    ''' finished loading.
    ''' </summary>
    Private Sub WebBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        Dim br As WebBrowser = DirectCast(sender, WebBrowser)
        br.ShowPrintDialog()
    End Sub

    ''' <summary>
    ''' Returns the XML indented with nested elements on their own lines, or an empty string when
    ''' the input is not well-formed XML.
    ''' </summary>
    Private Shared Function PrettyXML(ByVal XML As String) As String

        Dim Result As String = ""

        Dim MS As New MemoryStream()
        Dim W As New XmlTextWriter(MS, Encoding.Unicode)
        Dim D As New XmlDocument()

        Try
            ' Load the XmlDocument with the XML.
            D.LoadXml(XML)

            W.Formatting = Formatting.Indented
            D.WriteContentTo(W)
            W.Flush()
            MS.Flush()

            ' Have to rewind the MemoryStream in order to read
            ' its contents.
            MS.Position = 0

            ' Read MemoryStream contents into a StreamReader.
            Dim SR As New StreamReader(MS)
            ' Extract the text from the StreamReader.

            Result = SR.ReadToEnd()

        Catch ex As XmlException
        End Try

        ' The stream and the writer are closed both on success and after a caught XmlException.
        MS.Close()
        W.Close()

        Return Result

    End Function

End Class
