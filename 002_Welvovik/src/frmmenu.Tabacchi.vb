' Refreshes the magazz article table from tobacco price lists through several menu commands, and
' each import command quits silently unless TipoUtente is 1. Two commands pass an Excel workbook
' to ImportaTabacchiExcel: one downloads it from a URL in My.Settings after showing its
' Last-Modified date, and the other uses a file the user picks. A third command downloads a zip,
' extracts an Access database and copies each active article, its price, its derived cost and its
' barcodes into magazz and articolibarre, using ApriPerCodice for parameterised lookups in the
' Access file. Both importers look an article up by code, take its id or one from
' RecordVuotoMysql, and then write the fields with a single UPDATE, so new and existing rows
' follow the same path. A last command exports magazz to a semicolon-separated CSV with the
' server's SELECT INTO OUTFILE.
Imports System.Net
Partial Public Class frmmenu
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem21_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem21.Click
        Dim rs = New ADODB.Recordset
        Dim sql = ""
        Dim Ricerca_Nome = ""

        ' Users of any other type get no message at all.
        If TipoUtente <> 1 Then Exit Sub
        Dim Path As String = ""
        Dim apppath As String = ""
        Ricerca_Nome = "aggt.xlsx"

        Path = My.Application.Info.DirectoryPath & "\assets\" & Ricerca_Nome
        Dim urlAddress = My.Settings.UrlArchivioTabacchiExcel
        Dim response As System.Net.HttpWebResponse = Nothing
        Dim dataUltimoAggiornamento As Date
        Try
            ' This first request only reads the Last-Modified header, so the user sees the date of
            ' the remote archive before confirming; the file itself is fetched afterwards by
            ' WebClient.
            Dim request As System.Net.HttpWebRequest = DirectCast(System.Net.HttpWebRequest.Create(urlAddress), System.Net.HttpWebRequest)
            response = DirectCast(request.GetResponse(), System.Net.HttpWebResponse)
            dataUltimoAggiornamento = response.Headers("Last-Modified")
        Finally
            If response IsNot Nothing Then
                response.Close()
            End If
        End Try


        If MsgBox("Confermi l'aggiornamento dell'archivio articoli? (Database disponibile: " & dataUltimoAggiornamento.ToShortDateString() & ")", vbYesNo + vbQuestion) = vbNo Then Exit Sub
        Cursor = Cursors.WaitCursor
        Using cli = New Net.WebClient()
            ' DownloadFile overwrites any earlier aggt.xlsx in the assets folder.
            cli.DownloadFile(urlAddress, Path)
        End Using
        If Not IO.File.Exists(Path) Then
            Cursor = Cursors.Default
            MsgBox("Archivio non trovato", vbCritical)
            Exit Sub
        End If

        ' The wait cursor set above is reset by ImportaTabacchiExcel when it finishes.
        ImportaTabacchiExcel(Path)
    End Sub

    ''' <summary>
    ''' Import del foglio aggt.xlsx (codice in B, descrizione in C, prezzo in E, dati dalla riga 4),
    ''' da Via FTP Excel dopo il download e da Via File Excel con il file scelto.
    ''' </summary>
    Private Sub ImportaTabacchiExcel(Path As String)
        ' The Excel instance is started before the Try block so that the Finally block can always
        ' close its workbooks and quit it, even when opening the file fails.
        Dim objexcel As Microsoft.Office.Interop.Excel.Application
        Dim objwb As Microsoft.Office.Interop.Excel.Workbook
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet
        Dim rs = New ADODB.Recordset
        objexcel = New Microsoft.Office.Interop.Excel.Application
        Dim aggiunti = 0
        Dim aggiornati = 0
        Dim prezzi = 0
        Try
        objwb = objexcel.Workbooks.Open(Path)
        objexcel.Visible = False
        objwb.Activate()
        ws = objwb.Worksheets(1)
        ws.Activate()
        ' Activating the first worksheet makes it the active sheet that is read.
        ws = objexcel.ActiveSheet

        ' valore starts as an empty string rather than Nothing so that both While conditions hold;
        ' Convert.ToString never yields Nothing, so both loops actually end through Exit Do on an
        ' empty cell in column A.
        Dim valore = ""
        ' Rows 1 to 3 are headers, and riga is incremented before each read, so the first row read
        ' is 4.
        Dim riga = 3

        Cursor = Cursors.WaitCursor
        ' This first pass only finds the progress maximum: with data in rows 4 to 10, it stops at
        ' riga 11, and the second loop also sets the bar to 11 before exiting, so the value never
        ' exceeds the maximum.
        Do While Not IsNothing(valore)
            riga = riga + 1
            If IsNothing(ws.Cells(riga, 1).value) Then Exit Do
        Loop
        ProgressBar1.Maximum = riga
        ProgressBar1.Value = 0

        riga = 3
        Dim ID As Long = 0

        Conn.Execute("Delete from magazz where codice=''")
        Do While Not IsNothing(valore)

            riga = riga + 1
            ProgressBar1.Value = riga
            If IsNothing(ws.Cells(riga, 1).value) Then Exit Do
            ' Column B holds the code. A row with column A filled but column B blank is skipped,
            ' but it still advances the progress bar.
            valore = Convert.ToString(ws.Cells(riga, 2).value).Trim()
            If valore <> "" Then
                rs.Open("select * from magazz where codice='" & Rp(valore) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' BOF on a freshly opened recordset means that no magazz row has this code.
                If Not rs.BOF Then
                    aggiornati = aggiornati + 1

                    ID = rs.Fields("ID").Value
                    ' Only existing articles whose Prezzo1 differs from column E count as price
                    ' changes; new articles are never counted here.
                    If rs.Fields("Prezzo1").Value <> CdblX(ws.Cells(riga, 5).value) Then
                        prezzi = prezzi + 1
                    End If
                    Dim sqt As String = ""
                    sqt = sqt & ",codice='" & Rp(ws.Cells(riga, 2).value.ToString()) & "'"

                    sqt = sqt & ",descrizione='" & Rp(CStr(ws.Cells(riga, 3).value)).ToUpper & "'"
                    ' Cost is the list price less the aggiotabacchi percentage from Parametri; for
                    ' example, 5.00 with aggio 10 gives 5.00 × 0.9 = 4.50, which is passed to
                    ' Arrot with step 0.001.
                    sqt = sqt & ",costo=" & RValuta(Arrot((CdblX(ws.Cells(riga, 5).value) * (1 - Parametri.Fields("aggiotabacchi").Value / 100)), 0.001, 0))
                    sqt = sqt & ",prezzo1=" & RValuta(CdblX(ws.Cells(riga, 5).value))

                    sqt = sqt & ",um1='PZ'"
                    sqt = sqt & ",codiceiva=0"
                    sqt = sqt & ",categoria='TAB'"
                    ' Each fragment starts with a comma, and Substring(1) drops the leading one.
                    Conn.Execute("update magazz set " & sqt.Substring(1) & " where id=" & ID)
                Else

                    ' A new code gets its id from RecordVuotoMysql and is then filled by the same
                    ' UPDATE as an existing row; this branch differs only in writing um1 as 'pz'.
                    ID = RecordVuotoMysql("magazz", Conn, "id")
                    aggiunti = aggiunti + 1

                    Dim sqt As String = ""
                    sqt = sqt & ",codice='" & Rp(ws.Cells(riga, 2).value.ToString()) & "'"

                    sqt = sqt & ",descrizione='" & Rp(CStr(ws.Cells(riga, 3).value)).ToUpper & "'"
                    sqt = sqt & ",costo=" & RValuta(Arrot((CdblX(ws.Cells(riga, 5).value) * (1 - Parametri.Fields("AGGIOTABACCHI").Value / 100)), 0.001, 0))
                    sqt = sqt & ",prezzo1=" & RValuta(CdblX(ws.Cells(riga, 5).value))


                    sqt = sqt & ",um1='pz'"
                    sqt = sqt & ",codiceiva=0"
                    sqt = sqt & ",categoria='TAB'"
                    Conn.Execute("update magazz set " & sqt.Substring(1) & " where id=" & ID)

                End If
                ' rs is reused for every row, so it must be closed before the next Open.
                rs.Close()

            End If
        Loop
        Finally
            ' When a row throws, Excel is still closed here, but the exception propagates, so the
            ' cursor stays on wait and no summary appears.
            objexcel.Workbooks.Close()
            objexcel.Quit()
        End Try
        Cursor = Cursors.Default
        MsgBox("Operazione completata:" & vbCrLf & "Anagrafiche create: " & aggiunti & vbCrLf & "Anagrafiche già esistenti: " & aggiornati & vbCrLf & "Prezzi aggiornati: " & prezzi, vbInformation)
    End Sub

    Private Sub ViaFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViaFileToolStripMenuItem.Click
        If TipoUtente <> 1 Then Exit Sub
        OpenFileDialog1.Filter = "File XLSX|*.xlsx"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        ' Cancelling the dialog leaves FileName empty, so File.Exists is false and nothing
        ' happens.
        If Not IO.File.Exists(OpenFileDialog1.FileName) Then Exit Sub
        If MsgBox("Confermi l'aggiornamento dell'archivio articoli dal file " & OpenFileDialog1.FileName & "?", vbYesNo + vbQuestion) = vbNo Then Exit Sub
        Cursor = Cursors.WaitCursor
        ImportaTabacchiExcel(OpenFileDialog1.FileName)
    End Sub

#Region "TABACCHI"
    Private Sub ToolStripMenuItem24_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem24.Click
        Dim SQL = ""

        If TipoUtente <> 1 Then Exit Sub

        If MsgBox("Confermi l'aggiornamento dell'archivio articoli tabacchi?", vbYesNo + vbQuestion) = vbNo Then Exit Sub

        Cursor = Cursors.WaitCursor

        Dim Path = My.Application.Info.DirectoryPath & "\tabacchi"
        If Not System.IO.Directory.Exists(Path) Then
            System.IO.Directory.CreateDirectory(Path)
        End If
        Dim di As New System.IO.DirectoryInfo(Path)

        ' Only files are deleted, and the folder is emptied on every run because
        ' ExtractToDirectory throws when a target file already exists.
        For Each fl As System.IO.FileInfo In di.GetFiles()
            fl.Delete()
        Next

        Dim inputfile = ""

        Dim Riga = ""
        Dim outPath = ""
        Dim client = New Net.WebClient
        ' The URL comes from Parametri, and a built-in default is used when it is empty.
        Dim urlaggiornamento As String = Parametri.Fields("urlArchivioTabacchi").Value
        If urlaggiornamento = "" Then urlaggiornamento = "https://supportopossistemi.zucchetti.it/tabacchi.zip"
        InputFile = Path & "\tabacchi.zip"
        If System.IO.File.Exists(InputFile) Then System.IO.File.Delete(InputFile)
        client.DownloadFile(urlaggiornamento, InputFile)
        If Not System.IO.File.Exists(InputFile) Then
            Cursor = Cursors.Default
            MsgBox("Errore server", vbCritical)
            Exit Sub
        End If

        ' The zip is expected to contain aggt.mdb, which is opened with the ACE OLE DB provider
        ' after extraction.
        outPath = Path & "\aggt.mdb"

        System.IO.Compression.ZipFile.ExtractToDirectory(InputFile, Path)

        ' This second confirmation comes after the download but before any change to magazz.
        If MsgBox("Attenzione, le schede anagrafiche degli articoli verranno aggiornate secondo un file esterno. Continuare?", vbYesNo + vbQuestion) = vbNo Then
            Cursor = Cursors.Default
            Exit Sub
        End If

        Dim connteca As New ADODB.Connection
        connteca.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & outPath & ";Persist Security Info=False;")

        Dim aggiunti = 0
        Dim aggiornati = 0

        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim rs2 As New ADODB.Recordset
        Dim rs3 As New ADODB.Recordset
        Try
        ' Only articles with a non-blank codfornitore that are not radiato are imported; the
        ' static cursor makes RecordCount usable for the progress bar.
        rs.Open("Select * from articoli where trim(codfornitore)<>'' and not codfornitore is null and  not radiato", connteca, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ProgressBar1.Maximum = rs.RecordCount
        ProgressBar1.Value = 0
        Dim contatore = 0
        Do While Not rs.EOF
            contatore = contatore + 1
            ProgressBar1.Value = contatore

            Dim ID As Long = 0
            ' The magazz code is PrefissoCodiceTabacchi followed by codfornitore, so it matches
            ' the codice written a few lines below.
            rs1.Open("Select * from magazz where codice='" & ParametriObj.PrefissoCodiceTabacchi & Rp(rs.Fields("codfornitore").Value) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rs1.BOF Then
                ID = rs1.Fields("id").Value
            End If
            Dim sqt As String = ""
            If rs1.BOF Then
                aggiunti = aggiunti + 1
                ID = RecordVuotoMysql("magazz", Conn, "id")

            Else
                ' Existing articles are always rewritten, but aggiornati counts only those whose
                ' Prezzov differs from the stored prezzo1.
                If rs1.Fields("prezzo1").Value <> rs.Fields("Prezzov").Value Then
                    aggiornati = aggiornati + 1
                End If
            End If

            sqt = sqt & ",codice='" & ParametriObj.PrefissoCodiceTabacchi & Rp(rs.Fields("codfornitore").Value) & "'"
            sqt = sqt & ",descrizione='" & Rp(rs.Fields("descrizione").Value & " " & rs.Fields("confezione").Value) & "'"
            sqt = sqt & ",um1='PZ'"
            sqt = sqt & ",um2='KG'"
            ' conver12 is the reciprocal of the unit weight between PZ and KG; for example, pesou
            ' 0.02 gives 50. When pesou is zero, the field is left unchanged.
            If rs.Fields("pesou").Value <> 0 Then
                sqt = sqt & ",conver12=" & RValuta(1 / rs.Fields("pesou").Value)
            End If
            sqt = sqt & ",codiceiva=0"
            sqt = sqt & ",codiceivacarico=0"
            sqt = sqt & ",note='" & Rp(rs.Fields("confezione").Value) & "'"
            sqt = sqt & ",categoria='TAB'"

            sqt = sqt & ",prezzo1=" & RValuta(rs.Fields("Prezzov").Value)
            ' Unlike the Excel import, the cost here is not passed through Arrot.
            sqt = sqt & ",costo=" & RValuta(rs.Fields("Prezzov").Value * (1 - Parametri.Fields("aggiotabacchi").Value / 100))
            ' Only the first barcode row this recordset returns goes into magazz.codicebarre; rs2
            ' is closed before it is reopened below.
            ApriPerCodice(rs2, "barcode", rs.Fields("codice"), connteca)

            If Not rs2.BOF Then
                sqt = sqt & ",codicebarre='" & Rp(rs2.Fields("barcode").Value) & "'"

            End If
            rs2.Close()
            Conn.Execute("update magazz set " & sqt.Substring(1) & " where id=" & ID)
            rs1.Close()


            ' Every barcode of the article is then written to articolibarre: an existing row with
            ' the same barcode is relinked to this ID, and otherwise a new row is created.
            ApriPerCodice(rs2, "barcode", rs.Fields("codice"), connteca)
            Do While Not rs2.EOF
                rs3.Open("Select * from articolibarre where codicebarre='" & Rp(rs2.Fields("barcode").Value) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Dim IDA As Long = 0
                If rs3.BOF Then
                    IDA = RecordVuotoMysql("articolibarre", Conn, "id")
                Else
                    IDA = rs3.Fields("id").Value
                End If
                sqt = ""
                sqt = sqt & ",idarticolo=" & ID
                sqt = sqt & ",codicebarre='" & Rp(rs2.Fields("barcode").Value) & "'"
                Conn.Execute("update articolibarre set " & sqt.Substring(1) & " where id=" & IDA)
                rs3.Close()
                rs2.MoveNext()
            Loop
            rs2.Close()


            ' The same step runs for barcode_campiincrociati, whose barcode is read from the field
            ' named "1".
            ApriPerCodice(rs2, "barcode_campiincrociati", rs.Fields("codice"), connteca)
            Do While Not rs2.EOF
                rs3.Open("Select * from articolibarre where codicebarre='" & Rp(rs2.Fields("1").Value) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Dim IDA As Long = 0
                If rs3.BOF Then
                    IDA = RecordVuotoMysql("articolibarre", Conn, "id")
                Else
                    IDA = rs3.Fields("id").Value
                End If
                sqt = ""
                sqt = sqt & ",idarticolo=" & ID
                sqt = sqt & ",codicebarre='" & Rp(rs2.Fields("1").Value) & "'"
                Conn.Execute("update articolibarre set " & sqt.Substring(1) & " where id=" & IDA)
                rs3.Close()
                rs2.MoveNext()
            Loop
            rs2.Close()


            rs.MoveNext()
        Loop
        Finally
            ' Only recordsets still open are closed, since an exception can leave any of them open
            ' or closed; the Access connection is closed last.
            If rs3.State <> ADODB.ObjectStateEnum.adStateClosed Then rs3.Close()
            If rs2.State <> ADODB.ObjectStateEnum.adStateClosed Then rs2.Close()
            If rs1.State <> ADODB.ObjectStateEnum.adStateClosed Then rs1.Close()
            If rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
            connteca.Close()
        End Try

        Cursor = Cursors.Default
        MsgBox("Operazione completata" & vbCrLf & "Articoli nuovi: " & aggiunti & vbCrLf & "Articoli aggiornati: " & aggiornati, vbInformation)
    End Sub

    ''' <summary>
    ''' Opens rsDest on the rows of tabella whose codice equals the value of the given field; the
    ''' parameter takes its type and size from that field. Callers pass literal table names and must
    ''' close rsDest before reusing it.
    ''' </summary>
    Private Sub ApriPerCodice(rsDest As ADODB.Recordset, tabella As String, codice As ADODB.Field, cn As ADODB.Connection)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = cn
        cmd.CommandText = "Select * from " & tabella & " where codice=?"
        cmd.Parameters.Append(cmd.CreateParameter("codice", codice.Type, ADODB.ParameterDirectionEnum.adParamInput, codice.DefinedSize, codice.Value))
        rsDest.Open(cmd, , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
    End Sub
#End Region


    Private Sub MAgazzToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MAgazzToolStripMenuItem.Click
        Dim SQL = ""
        ' The old export is deleted first because INTO OUTFILE refuses to overwrite an existing
        ' file.
        If IO.File.Exists(My.Application.Info.DirectoryPath & "\assets\magazz.csv") Then IO.File.Delete(My.Application.Info.DirectoryPath & "\assets\magazz.csv")
        SQL = SQL & " Select * From magazz"
        ' Backslashes are doubled because MySQL treats a backslash as an escape inside string
        ' literals; the file is written by the database server to this path.
        SQL = SQL & " INTO OUTFILE '" & My.Application.Info.DirectoryPath.Replace("\", "\\") & "\\assets\\magazz.csv'"
        SQL = SQL & " Fields ENCLOSED BY '""'"
        SQL = SQL & " TERMINATED BY ';'"
        ' The quote character also serves as the escape character, so quotes inside values are
        ' escaped with a quote.
        SQL = SQL & " ESCAPED BY '""'"
        SQL = SQL & " LINES TERMINATED BY '\r\n'"
        Conn.Execute(SQL)
        MsgBox("Operazione completata", vbInformation)

    End Sub
End Class
