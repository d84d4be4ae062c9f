' Imports supplier records from an Excel workbook into the clienti table. The click handler lets
' the user pick a file and opens it in a hidden Excel instance. It reads the header names from row
' 1, checks that the first two are CODICE and RAGIONE, counts the data rows and asks the user to
' confirm. Each data row is then mapped by header name onto address, tax, bank and contact fields,
' and the representative, payment and transport columns are folded into a note text. The row's
' code, offset by 6000, selects an existing clienti record or a new id, and a parameterized UPDATE
' writes the fields with tipo 'F'.
Imports ADODB

Partial Public Class FrmInventario
    Inherits System.Windows.Forms.Form

    Private Sub ImportFornitoriToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportFornitoriToolStripMenuItem.Click
        Dim xls As Microsoft.Office.Interop.Excel.Application
        Dim wb As Microsoft.Office.Interop.Excel.Workbook
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet
        ' rs is reused for the code lookup of every row, so it must be closed before the next
        ' Open.
        Dim rs As Recordset = New ADODB.RecordsetClass
        Dim rs1 As Recordset = New ADODB.RecordsetClass

        OpenFileDialog1.Filter = "File Excel|*.xlsx;*.xls"
        ' Clearing FileName first means a cancelled dialog leaves an empty path, which File.Exists
        ' rejects, so the handler returns before Excel is started.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        Dim NomeFileExcel As String = OpenFileDialog1.FileName
        Dim nome As String = OpenFileDialog1.SafeFileName
        If System.IO.File.Exists(NomeFileExcel) = False Then Return


        xls = New Microsoft.Office.Interop.Excel.Application
        Try
        wb = xls.Workbooks.Open(NomeFileExcel)
        xls.Visible = False
        wb.Activate()
        ws = wb.Worksheets.Item(1)                                        ' primo foglio
        ws.Activate()
        ws = xls.ActiveSheet
        Dim aa As String = ""
        Dim riga_xls As Integer = 0
        Dim i As Integer = 0
        Dim NumeroRigaOriginale As Integer = 0
        ' The wait cursor is reset on every exit path below, including the error handler.
        Me.Cursor = Cursors.WaitCursor
        Dim elenco_campi As New List(Of String)

        ' Row 1 is read as the header. Columns 1 to 50 always give 50 entries, so indexes 0 and 1
        ' exist for the format check even on an empty sheet. Blank or missing cells are stored as
        ' "", and names are upper-cased so the matches below ignore letter case. A column's index
        ' in this list is its column number minus one.
        For i = 1 To 50
            If Not IsNothing(ws.Cells(1, i).value) Then
                If ws.Cells(1, i).value <> "" Then
                    elenco_campi.Add(ws.Cells(1, i).value.ToString.ToUpper)
                Else
                    elenco_campi.Add("")
                End If
            Else
                elenco_campi.Add("")
            End If
        Next
        'verifica che sia il file corretto lo chiedo in base al codice posizione 0 codice, posizione 1 ragione
        If elenco_campi(0) <> "CODICE" Or elenco_campi(1) <> "RAGIONE" Then
            MsgBox("Attenzione, formato file Excel non valido. (Codice, Codicebarre, Descrizione,...)", MsgBoxStyle.Exclamation)
            xls.Quit()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Counting stops at the first row whose column A is empty. With a header and three data
        ' rows, rows 1 to 4 are filled, riga_xls ends at 5 and 5 - 2 = 3 rows are reported.
        riga_xls = 1
        While Not IsNothing(ws.Cells(riga_xls, 1).value) AndAlso ws.Cells(riga_xls, 1).value.ToString <> ""
            riga_xls = riga_xls + 1
        End While
        If MsgBox("Numero righe da importare " & riga_xls - 2 & vbCrLf & "Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            xls.Quit()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ProgressBar1.Maximum = riga_xls + 1
        ProgressBar1.Value = 0
        ' The test checks row riga_xls and the body advances before reading, so each pass reads
        ' the row after the one tested. The first pass tests the header and reads row 2. The last
        ' pass tests the final data row and reads the empty row after it, which yields an empty
        ' codice and is skipped.
        riga_xls = 1
        While Not IsNothing(ws.Cells(riga_xls, 1).value) AndAlso ws.Cells(riga_xls, 1).value.ToString <> ""
            riga_xls = riga_xls + 1
            ProgressBar1.Value = riga_xls
            Dim codice As String = ""
            Dim ragione As String = ""
            Dim indirizzo As String = ""
            Dim cap As String = ""
            Dim citta As String = ""
            Dim provincia As String = ""
            Dim mail As String = ""
            Dim telefono As String = ""
            Dim fax As String = ""
            Dim note As String = ""
            Dim partitaiva As String = ""
            Dim codicefiscale As String = ""
            Dim iban As String = ""
            Dim banca As String = ""

            ' Each cell is taken by matching its header name, so column order beyond the first two
            ' is free and unknown headers are ignored. Empty cells leave their field at "".
            For elem = 1 To elenco_campi.Count
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "CODICE" Then
                    ' CODICE has its asterisks removed and passes through mylibreria.CdblX before
                    ' being stored as text.
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then codice = mylibreria.CdblX(ws.Cells(riga_xls, elem).value.ToString.Replace("*", ""))
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "RAGIONE" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then ragione = ws.Cells(riga_xls, elem).value
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "INDIRIZZO" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then indirizzo = ws.Cells(riga_xls, elem).value
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "CAP" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then cap = ws.Cells(riga_xls, elem).value
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "CITTA" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then citta = ws.Cells(riga_xls, elem).value
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "PROVINCIA" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then provincia = ws.Cells(riga_xls, elem).value
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "PARTITAIVA" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then partitaiva = ws.Cells(riga_xls, elem).value
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "CODICEFISCALE" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then codicefiscale = ws.Cells(riga_xls, elem).value
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "MAIL" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then mail = ws.Cells(riga_xls, elem).value
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "TELEFONO" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then telefono = ws.Cells(riga_xls, elem).value
                End If
                ' BANCA fills both the banca field and, further down, a Banca line in note.
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "BANCA" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then banca = ws.Cells(riga_xls, elem).value
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "IBAN" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then iban = ws.Cells(riga_xls, elem).value
                End If
                ' These columns have no field of their own and are appended to note as labelled
                ' lines ending in CRLF, in the order of these tests rather than sheet order.
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "RAPPRESENTANTE" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then note &= "Rappresentante: " & ws.Cells(riga_xls, elem).value & vbCrLf
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "TELEFONORAPPRESENTANTE" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then note &= "Telefono rappresentante: " & ws.Cells(riga_xls, elem).value & vbCrLf
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "TELEFONORAPPRESENTANTE2" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then note &= "Telefono rappresentante: " & ws.Cells(riga_xls, elem).value & vbCrLf
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "FAXRAPPRESENTANTE" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then note &= "Fax rappresentante: " & ws.Cells(riga_xls, elem).value & vbCrLf
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "MAILRAPPRESENTANTE" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then note &= "Mail rappresentante: " & ws.Cells(riga_xls, elem).value & vbCrLf
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "PAGAMENTO" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then note &= "Pagamento: " & ws.Cells(riga_xls, elem).value & vbCrLf
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "BANCA" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then note &= "Banca: " & ws.Cells(riga_xls, elem).value & vbCrLf
                End If
                If IsNothing(elenco_campi(elem - 1)) = False AndAlso elenco_campi(elem - 1) = "TRASPORTO" Then
                    If Not IsNothing(ws.Cells(riga_xls, elem).value) Then note &= "Trasporto: " & ws.Cells(riga_xls, elem).value & vbCrLf
                End If

            Next

            'aggiornamento anagrafica   cliente /fornitore
            If codice = "" OrElse codice = 0 Then
                ' Rows without a code, or with code 0, are not written.
                Continue While
            Else
                ' The text code is added to 6000 numerically and stored back as text. A cell value
                ' of 15 becomes "6015", which is the code looked up and written.
                codice = codice + 6000
            End If


            Dim cod As Long = 0

            ' The first clienti record with this code supplies the id to update, whatever its
            ' tipo. If none exists, the id comes from mylibreria.RecordVuotoMysql.
            rs.Open("Select * from   CLIENTI WHERE codice=" & (mylibreria.RValuta(codice) & " limit 1"), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If rs.BOF = False Then
                cod = rs.Fields("id").Value
            End If
            rs.Close()
            If cod = 0 Then
                cod = mylibreria.RecordVuotoMysql("clienti", Conn, "id", 0)
            End If


            Dim SQL As String = ""

            ' Each fragment starts with a comma, and Substring(1) removes the first one. Only
            ' codice is embedded in the text. The other values are bound to the question marks by
            ' position, so the array below must keep the same order as these placeholders; mail
            ' goes to Indirizzoemail.
            SQL &= ",codice=" & mylibreria.RValuta(codice)
            SQL &= ",tipo='F'"
            SQL &= ",ragione=?"
            SQL &= ",indirizzo=?"
            SQL &= ",cap=?"
            SQL &= ",citta=?"
            SQL &= ",provincia=?"
            SQL &= ",partitaiva=?"
            SQL &= ",codicefiscale=?"
            SQL &= ",telefono=?"
            SQL &= ",banca=?"
            SQL &= ",iban=?"
            SQL &= ",Indirizzoemail=?"
            SQL &= ",note=?"
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = Conn
            cmd.CommandType = CommandTypeEnum.adCmdText
            cmd.CommandText = "Update clienti set " & SQL.Substring(1) & " where id=" & cod
            For Each valore As String In New String() {ragione, indirizzo, cap, citta, provincia, partitaiva, codicefiscale, telefono, banca, iban, mail, note}
                If valore Is Nothing Then valore = ""
                ' Nothing becomes "", and the size is kept at 1 or more, so empty text is still
                ' bound as a parameter of positive length.
                cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(1, valore.Length), valore))
            Next
            cmd.Execute()


        End While
        ' Marking the workbook as saved lets Close run without a save prompt in the hidden
        ' instance.
        wb.Saved = True
        xls.Workbooks.Close()
        xls.Quit()
        Me.Cursor = Cursors.Default
        MsgBox("Operazione completata", MsgBoxStyle.Information)
        Catch
            ' Close the hidden instance without prompting, then pass the error on.
            xls.DisplayAlerts = False
            xls.Workbooks.Close()
            xls.Quit()
            Me.Cursor = Cursors.Default
            Throw
        End Try
    End Sub

End Class
