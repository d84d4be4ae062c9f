Imports System.ComponentModel
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Newtonsoft.Json

''' <summary>
''' Servizio > Database (archivio su cloud, monta schema, database su altro server, duplica schema)
''' e i lavori in background di frmmenu: copia sul cloud, archivio fidelity, ascolto TCP del PDA.
''' </summary>
Partial Public Class frmmenu

    ''' <summary>
    ''' Copia lo schema corrente in quello di destinazione, tabella per tabella, con mysqldump e
    ''' mysql (pacchetto mariadb-client) come la copia di sicurezza; il worker, se c'è, riceve
    ''' l'avanzamento in percento. Restituisce le tabelle copiate.
    ''' </summary>
    Function CopiaSchema(destinazione As Welvovik0.MysqlParametri, Optional worker As BackgroundWorker = Nothing) As Integer
        Dim p As Welvovik0.MysqlParametri = GetParametriMySql(StringaConnessione)
        ' The port is read from the connection string separately from the other parameters, and an
        ' empty value falls back to MySQL's default 3306.
        Dim porta As String = EstraiElementoStringaConnessione("PORT")
        If porta = "" Then porta = "3306"
        Dim tabelle As New List(Of String)
        Using cn As New MySqlConnection(ConnBuilder.ConnectionString)
            cn.Open()
            ' Only base tables of the current schema are listed, so views are not copied; each
            ' listed table then gets its own dump-and-load pair in the loop below.
            Using cmd As New MySqlCommand("select table_name from information_schema.tables where table_schema=database() and table_type='BASE TABLE'", cn), rd = cmd.ExecuteReader()
                Do While rd.Read()
                    tabelle.Add(rd(0).ToString)
                Loop
            End Using
        End Using
        ' Tables are copied one at a time, and a failure throws out of the loop, so the tables
        ' before it remain in the destination while the later ones are not copied.
        For i As Integer = 0 To tabelle.Count - 1
            ' mysqldump's default output drops and recreates the table before inserting its rows,
            ' so a table of the same name in the destination is replaced rather than merged.
            Dim dump As New ProcessStartInfo("mysqldump", "--host=" & p.Server & " --port=" & porta & " --user=" & p.Username & " " & NomeSchemaMySql & " " & tabelle(i)) With {
                .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True}
            ' The password is passed through the MYSQL_PWD environment variable, which both client
            ' tools read, so it does not appear in the command arguments.
            dump.EnvironmentVariables("MYSQL_PWD") = p.Password
            ' The destination port follows the same rule as the source: empty means 3306.
            Dim carica As New ProcessStartInfo("mysql", "--host=" & destinazione.Server & " --port=" & If(String.IsNullOrEmpty(destinazione.Port), "3306", destinazione.Port) & " --user=" & destinazione.Username & " " & destinazione.Database) With {
                .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardError = True, .CreateNoWindow = True}
            carica.EnvironmentVariables("MYSQL_PWD") = destinazione.Password
            Dim errore As String
            ' Both processes run at the same time, and the dump's standard output is piped byte
            ' for byte into mysql's standard input, so no intermediate file is written.
            Using pd As Process = Process.Start(dump), pc As Process = Process.Start(carica)
                pd.StandardOutput.BaseStream.CopyTo(pc.StandardInput.BaseStream)
                ' Closing mysql's input marks the end of the script; without it mysql would keep
                ' waiting for more statements and WaitForExit would not return.
                pc.StandardInput.Close()
                ' Standard error is read only after the copy ends, and both texts are joined so
                ' the exception can show either tool's message.
                errore = pd.StandardError.ReadToEnd() & pc.StandardError.ReadToEnd()
                pd.WaitForExit()
                pc.WaitForExit()
                ' Either exit code other than zero throws, naming the table and the combined error
                ' text.
                If pd.ExitCode <> 0 Or pc.ExitCode <> 0 Then Throw New Exception("Copia della tabella " & tabelle(i) & " non riuscita: " & errore)
            End Using
            ' Progress is cumulative: for example, after 3 of 8 tables, CInt(37.5) reports 38. It
            ' is sent only when a worker is passed, and the direct menu calls pass none.
            If worker IsNot Nothing Then worker.ReportProgress(CInt((i + 1) * 100 / tabelle.Count))
        Next
        ' An empty schema returns 0 without reporting any progress.
        Return tabelle.Count
    End Function

    ''' <summary>
    ''' Upload archivio su cloud: la copia dell'archivio va nel database del cloud dei parametri
    ''' (Parametri Profimax cloud, ConnectionString), in background.
    ''' </summary>
    Private Sub UploadArchivioSuCloudToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UploadArchivioSuCloudToolStripMenuItem.Click
        ' A click while a copy is already running is ignored.
        If BackgroundWorkerArchivioSuCloud.IsBusy Then Exit Sub
        Dim cloud As ParametriProfimaxCloud = JsonConvert.DeserializeObject(Of ParametriProfimaxCloud)(NullotoVuoto(ParametriObjB.ParametriProfimaxCloud))
        ' A stored value that deserializes to Nothing, or one without a connection string, stops
        ' here with a message.
        If cloud Is Nothing OrElse String.IsNullOrEmpty(cloud.ConnectionString) Then
            MsgBox("Parametri del cloud non impostati", vbCritical)
            Exit Sub
        End If
        If MsgBox("Confermi la copia dell'archivio sul cloud?", vbYesNo + vbQuestion) = vbNo Then Exit Sub
        ProgressBar1.Maximum = 100
        ProgressBar1.Value = 0
        ' The destination string is parsed here on the UI thread, and the resulting parameters
        ' reach DoWork as e.Argument.
        BackgroundWorkerArchivioSuCloud.RunWorkerAsync(GetParametriMySql(cloud.ConnectionString))
    End Sub

    Private Sub BackgroundWorkerArchivioSuCloud_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorkerArchivioSuCloud.DoWork
        ' This runs on the worker thread. The count returned by CopiaSchema becomes e.Result, and
        ' any exception it throws arrives as e.Error in RunWorkerCompleted.
        e.Result = CopiaSchema(e.Argument, BackgroundWorkerArchivioSuCloud)
    End Sub

    Private Sub BackgroundWorkerArchivioSuCloud_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BackgroundWorkerArchivioSuCloud.ProgressChanged
        ' This is raised on the UI thread, so the bar can be updated here, and percentages from 0
        ' to 100 match the Maximum set before the start.
        ProgressBar1.Value = e.ProgressPercentage
    End Sub

    Private Sub BackgroundWorkerArchivioSuCloud_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorkerArchivioSuCloud.RunWorkerCompleted
        ' The bar is reset whether the copy succeeded or failed.
        ProgressBar1.Value = 0
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, vbCritical)
        Else
            MsgBox("Archivio copiato sul cloud: tabelle " & e.Result, vbInformation)
        End If
    End Sub

    ''' <summary>L'altro archivio, quello di 2parametrimysql2.txt; Nothing se il file non c'è.</summary>
    Private Function AltroDatabase() As Welvovik0.MysqlParametri
        ' A missing file yields Nothing, which callers treat as a silent stop.
        If File.Exists(My.Application.Info.DirectoryPath & "\2parametrimysql2.txt") = False Then Return Nothing
        ' Each line of the file is one element of the connection string, and the lines are joined
        ' with semicolons before parsing.
        Return GetParametriMySql(Join(File.ReadAllLines(My.Application.Info.DirectoryPath & "\2parametrimysql2.txt"), ";"))
    End Function

    ''' <summary>L'archivio corrente copiato sull'altro server (2parametrimysql2.txt).</summary>
    Private Sub AggiornaDatabaseSuAltroServerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AggiornaDatabaseSuAltroServerToolStripMenuItem.Click
        Dim altro = AltroDatabase()
        If altro Is Nothing Then Exit Sub
        If MsgBox("L'archivio " & altro.Database & " su " & altro.Server & " sarà sostituito da questo. Continuare?", vbYesNo + vbQuestion) = vbNo Then Exit Sub
        Cursor = Cursors.WaitCursor
        ' The copy runs synchronously on the UI thread without a worker, so the form does not
        ' respond until every table is copied.
        Dim n = CopiaSchema(altro)
        Cursor = Cursors.Default
        MsgBox("Tabelle copiate: " & n, vbInformation)
    End Sub

    ''' <summary>Duplica schema: un nuovo schema sullo stesso server con la copia di questo.</summary>
    Private Sub DuplicaArchivioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaArchivioToolStripMenuItem.Click
        ' A cancelled or blank InputBox gives an empty string and stops here.
        Dim nome As String = Trim(InputBox("Nome del nuovo schema", "Duplica schema"))
        If nome = "" Then Exit Sub
        ' Backticks are stripped before the name is quoted, and the same stripped name becomes the
        ' copy target below, so the created schema and the target match. With if not exists, an
        ' existing schema is reused and its tables of the same name are replaced.
        Conn.Execute("create database if not exists `" & nome.Replace("`", "") & "`")
        Dim p As Welvovik0.MysqlParametri = GetParametriMySql(StringaConnessione)
        p.Database = nome.Replace("`", "")
        ' An empty port is turned into 3306 inside CopiaSchema.
        p.Port = EstraiElementoStringaConnessione("PORT")
        Cursor = Cursors.WaitCursor
        ' Server and credentials are those of the current archive; only the database differs.
        Dim n = CopiaSchema(p)
        Cursor = Cursors.Default
        MsgBox("Schema " & p.Database & " creato, tabelle copiate: " & n, vbInformation)
    End Sub

    ''' <summary>Monta schema: una copia di sicurezza (file .sql di copiamag) caricata in questo archivio.</summary>
    Private Sub MontaSchemaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MontaSchemaToolStripMenuItem.Click
        OpenFileDialog1.Filter = "Copia di sicurezza|*.sql"
        OpenFileDialog1.Multiselect = False
        If Directory.Exists(PercorsoCopimag) Then OpenFileDialog1.InitialDirectory = PercorsoCopimag
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        ' A cancelled dialog leaves the FileName cleared above, so the existence check fails and
        ' nothing happens.
        If Not File.Exists(OpenFileDialog1.FileName) Then Exit Sub
        Dim f As New frmlogin1
        f.ShowDialog()
        f.Dispose()
        ' Loading proceeds only after frmlogin1 sets LoginSucceeded.
        If Not LoginSucceeded Then Exit Sub
        If MsgBox("Le tabelle dell'archivio saranno sostituite da quelle della copia. Continuare?", vbYesNo + vbQuestion) = vbNo Then Exit Sub
        Dim p As Welvovik0.MysqlParametri = GetParametriMySql(StringaConnessione)
        Dim porta As String = EstraiElementoStringaConnessione("PORT")
        If porta = "" Then porta = "3306"
        ' mysql is pointed at the current schema, so the statements in the chosen .sql file run
        ' against this archive.
        Dim carica As New ProcessStartInfo("mysql", "--host=" & p.Server & " --port=" & porta & " --user=" & p.Username & " " & NomeSchemaMySql) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardError = True, .CreateNoWindow = True}
        carica.EnvironmentVariables("MYSQL_PWD") = p.Password
        Dim errore As String
        Dim esito As Integer
        Cursor = Cursors.WaitCursor
        Using pc As Process = Process.Start(carica), origine As FileStream = File.OpenRead(OpenFileDialog1.FileName)
            ' The whole file is streamed into mysql's input, and closing the input on the next
            ' line ends the script.
            origine.CopyTo(pc.StandardInput.BaseStream)
            pc.StandardInput.Close()
            errore = pc.StandardError.ReadToEnd()
            pc.WaitForExit()
            ' The exit code is saved before the process is disposed at End Using.
            esito = pc.ExitCode
        End Using
        Cursor = Cursors.Default
        If esito <> 0 Then
            MsgBox("Caricamento non riuscito: " & errore, vbCritical)
        Else
            MsgBox("Copia caricata: " & OpenFileDialog1.FileName, vbInformation)
        End If
    End Sub

    ''' <summary>
    ''' Aggiorna archivio fidelity: schede e movimenti delle carte dell'altro archivio
    ''' (2parametrimysql2.txt) che qui mancano, in background.
    ''' </summary>
    Private Sub AggiornaArchivioFidelityToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AggiornaArchivioFidelityToolStripMenuItem.Click
        Dim altro = AltroDatabase()
        ' A missing second archive or a worker that is still busy stops the command.
        If altro Is Nothing Or BackgroundWorkerFidelity.IsBusy Then Exit Sub
        If MsgBox("Questa procedura aggiorna l'archivio fidelity dall'altro archivio. Continuare?", vbQuestion + vbYesNo) = vbNo Then Exit Sub
        ' The worker receives the raw connection string rather than parsed parameters, because
        ' DoWork opens it with ADODB.
        BackgroundWorkerFidelity.RunWorkerAsync(Join(File.ReadAllLines(My.Application.Info.DirectoryPath & "\2parametrimysql2.txt"), ";"))
    End Sub

    Private Sub BackgroundWorkerFidelity_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorkerFidelity.DoWork
        ' The source is read through ADODB with a client-side cursor, while the destination is the
        ' current archive through its own MySqlConnection opened on the worker thread.
        Dim cnorig As New ADODB.Connection
        Dim rsorig As New ADODB.Recordset
        cnorig.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        cnorig.Open(e.Argument)
        Using cn As New MySqlConnection(ConnBuilder.ConnectionString)
            cn.Open()
            rsorig.Open("select barcode,telefono,cap,nominativo,email from fidelityanagrafica", cnorig, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not rsorig.EOF
                ' A card is inserted only when no row with its barcode exists, so a rerun adds new
                ' cards but never updates existing ones.
                Using cmd As New MySqlCommand("insert into fidelityanagrafica (barcode,telefono,cap,nominativo,email) select @barcode,@telefono,@cap,@nominativo,@email from dual " &
                                              "where not exists (select 1 from fidelityanagrafica where barcode=@barcode)", cn)
                    For Each campo In {"barcode", "telefono", "cap", "nominativo", "email"}
                        cmd.Parameters.AddWithValue("@" & campo, NullotoVuoto(rsorig.Fields(campo).Value))
                    Next
                    cmd.ExecuteNonQuery()
                End Using
                rsorig.MoveNext()
            Loop
            rsorig.Close()
            rsorig.Open("select data,barcode,importo,punti,noperazione,puntovendita,puntiutilizzati from fidelity", cnorig, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Do While Not rsorig.EOF
                Using cmd As New MySqlCommand("insert into fidelity (data,barcode,importo,punti,noperazione,puntovendita,puntiutilizzati) select @data,@barcode,@importo,@punti,@noperazione,@puntovendita,@puntiutilizzati from dual " &
                                              "where not exists (select 1 from fidelity where data<=>@data and barcode=@barcode and noperazione=@noperazione and puntovendita=@puntovendita)", cn)
                    For Each campo In {"data", "barcode", "importo", "punti", "noperazione", "puntovendita", "puntiutilizzati"}
                        cmd.Parameters.AddWithValue("@" & campo, rsorig.Fields(campo).Value)
                    Next
                    cmd.ExecuteNonQuery()
                End Using
                rsorig.MoveNext()
            Loop
            rsorig.Close()
        End Using
        cnorig.Close()
    End Sub

    ''' <summary>
    ''' Ascolto TCP del PDA (Abilita TCP listener nei parametri di questo pc): sulla porta del server
    ''' Json (PortaServerJson) ogni collegamento riceve l'anagrafica degli articoli in JSON.
    ''' </summary>
    Private Sub BackgroundWorkerTCPListner_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorkerTCPListner.DoWork
        ' The port arrives as the worker argument, and IPAddress.Any listens on every local
        ' interface.
        Dim ascolto As New TcpListener(IPAddress.Any, CInt(e.Argument))
        ascolto.Start()
        Do Until BackgroundWorkerTCPListner.CancellationPending
            ' Pending is polled every 100 ms so the loop can notice CancellationPending;
            ' AcceptTcpClient alone would block until a client connects.
            If Not ascolto.Pending Then
                Threading.Thread.Sleep(100)
                Continue Do
            End If
            ' Clients are served one at a time. Each gets a single JSON document, and the
            ' connection closes at End Using. UTF8Encoding(False) omits the byte order mark, so
            ' the stream starts directly with JSON.
            Using client = ascolto.AcceptTcpClient(), w As New StreamWriter(client.GetStream(), New System.Text.UTF8Encoding(False))
                ' The articles are queried again for every connection, so each client gets current
                ' data.
                w.Write(AnagraficaJson())
            End Using
        Loop
        ' Stopping the listener after cancellation releases the port.
        ascolto.Stop()
    End Sub
End Class
