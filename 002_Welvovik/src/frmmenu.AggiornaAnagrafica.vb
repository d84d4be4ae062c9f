' Handlers for the main form's menu. Most open a dialog modally and dispose it. Three of them read
' connection parameters from 2parametrimysql2.txt in the application folder and open a second
' ADODB connection to another MySQL database. Two of those walk that database's magazz table and
' match each row to the local Conn by codice, then mark it with importdaaltratabella=1; the third
' clears that mark. Other handlers wipe invoice tables or zero price columns, but only after
' frmlogin1 sets LoginSucceeded and the user confirms.
Imports ADODB
Imports Microsoft.Office.Interop.Word
Imports System.IO
Partial Public Class frmmenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists the schemas visible through Conn in the FrmElenco grid. The wait cursor is set after
    ''' the query opens, so it covers only the grid fill by RiempiGrigliaFromRst.
    ''' </summary>
    Private Sub ToolStripMenuItem66_Click(sender As Object, e As EventArgs) Handles ListaSchemaToolStripMenuItem.Click
        Dim rs As New ADODB.Recordset
        Dim f As New FrmElenco
        rs.Open("SELECT SCHEMA_NAME FROM INFORMATION_SCHEMA.SCHEMATA", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Cursor = Cursors.WaitCursor
        RiempiGrigliaFromRst(rs, f.griglia)
        Cursor = Cursors.Default
        f.ShowDialog()
        f.Dispose()

    End Sub

    ''' <summary>
    ''' Dispose follows ShowDialog because WinForms does not dispose a form shown modally when it
    ''' closes. The next two handlers follow the same pattern.
    ''' </summary>
    Private Sub ToolStripMenuItem67_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem67.Click
        Dim f As New Frmtentatavendita
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub RiepilogoAgentiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RiepilogoAgentiToolStripMenuItem.Click
        Dim f As New frmpartitarioagenti
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub BrowserToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BrowserToolStripMenuItem.Click
        Dim F As New frmsendcopiaeincolla
        F.ShowDialog()
        F.Dispose()
    End Sub

    Private Sub ToolStripMenuItem68_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Full import from the other database. For every source magazz row it looks up a local row
    ''' with the same codice. If none exists, it creates one and copies the source row into it. If
    ''' one exists, it overwrites the barcode, description, cost, the three prices and esistenza2.
    ''' Each source row is then flagged in the source database, and a summary is shown at the end.
    ''' </summary>
    Private Sub AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem1.Click


        Dim rs As New ADODB.Recordset
        Dim rsborig As New ADODB.Recordset
        Dim cnorig As New ADODB.Connection
        Dim counter As Integer
        ' Without the parameter file the handler ends silently, before any prompt or change.
        If File.Exists(My.Application.Info.DirectoryPath & "\2parametrimysql2.txt") = False Then Exit Sub
        If MsgBox("Questa procedura importa l'anagrafica articoli da altro archivio e può richiedere diversi minuti. Continuare?", vbQuestion + vbYesNo) = vbNo Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' importschema.cmd in the application folder runs hidden. WaitForExit blocks the UI thread
        ' until the script ends, so everything below runs only after it has finished.
        Dim oPSI As New ProcessStartInfo

        oPSI.FileName = My.Application.Info.DirectoryPath & "\importschema.cmd"


        oPSI.RedirectStandardError = False
        oPSI.RedirectStandardOutput = False

        oPSI.UseShellExecute = False
        oPSI.CreateNoWindow = True
        oPSI.ErrorDialog = True

        Dim oP As New System.Diagnostics.Process
        oP.StartInfo = oPSI
        oP.Start()

        oP.WaitForExit()
        oP.Close()


        Dim NomeServerOrig As String
        Dim dbnameOrig As String

        Dim userNameMysqlOrig As String
        Dim NomeDriverOrig As String
        Dim PasswordOrig As String

        NomeServerOrig = ""
        dbnameOrig = ""

        userNameMysqlOrig = ""
        NomeDriverOrig = ""
        PasswordOrig = ""
        Dim valsplit() As String
        Dim StringaFile As String

        valsplit = File.ReadAllLines(My.Application.Info.DirectoryPath & "\2parametrimysql2.txt")
        StringaFile = ""

        For Each riga As String In valsplit
            StringaFile = StringaFile & riga & ";"

            Dim valp() As String
            ' Only lines with an "=" are used, and the value is everything after the first one.
            ' Keys are trimmed and lowercased but values are kept as written,
            ' and a later line for the same key overrides an earlier one.
            valp = riga.Split(New Char() {"="c}, 2)
            If valp.Length = 2 Then
                Select Case valp(0).Trim.ToLower

                    Case "driver"
                        NomeDriverOrig = valp(1)
                    Case "database"
                        dbnameOrig = valp(1)
                    Case "server"
                        NomeServerOrig = valp(1)
                    Case "user"
                        userNameMysqlOrig = valp(1)
                    Case "password"
                        PasswordOrig = valp(1)

                End Select
            End If
        Next riga
        ' Builds the connection string in a fixed key order with the port fixed at 3306. A key
        ' missing from the file leaves an empty value. For example, a file holding only
        ' "server=db1" gives "driver=;server=db1;user=;database=;port=3306;password=". The result
        ' goes into the shared StringaConnessioneMySql, so code that reads it later sees this
        ' other database's string.
        StringaConnessioneMySql = ""

        StringaConnessioneMySql = StringaConnessioneMySql & "driver=" & NomeDriverOrig & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "server=" & NomeServerOrig & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "user=" & userNameMysqlOrig & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "database=" & dbnameOrig & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "port=3306;"
        StringaConnessioneMySql = StringaConnessioneMySql & "password=" & PasswordOrig

        ' With a client-side cursor the source recordset is static, which lets RecordCount below
        ' return the real row count for the progress bar.
        cnorig.CursorLocation = CursorLocationEnum.adUseClient
        cnorig.Open(StringaConnessioneMySql)

        Dim idc As Long
        counter = 0
        Dim inseriti As Integer
        Dim aggiornati As Integer
        inseriti = 0
        aggiornati = 0
        rsborig.Open("select id,descrizione,codice,codicebarre,costo,prezzo1,prezzo2,prezzo3,esistenza1 from magazz  ", cnorig, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' Maximum is one above the row count, so the final value of counter stays within range.
        ' For 250 rows Maximum is 251 and the last value is 250. With an empty table Maximum is 1
        ' and the loop never runs.
        ProgressBar1.Maximum = rsborig.RecordCount + 1
        ProgressBar1.Value = 0

        Do While Not rsborig.EOF
            counter = counter + 1
            ProgressBar1.Value = counter
            ' rs is reused on every pass, so it must be closed at the end of the loop before it is
            ' reopened. The source codice passes through Rp before it is placed between quotes.
            rs.Open("Select * from magazz where codice='" & Rp(rsborig.Fields("codice").Value) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' BOF on a freshly opened recordset means no local row has this codice. When several
            ' local rows share the codice, only the first one's id is used in the update branch.
            If rs.BOF Then
                inseriti = inseriti + 1
                ' The value returned by RecordVuotoMysql becomes the id of the target row.
                ' CopiaRecordMySql then fills that row from the source row with the matching id.
                idc = RecordVuotoMysql("magazz", Conn, "id", 0)
                Call CopiaRecordMySql("magazz", "magazz", cnorig, "id", rsborig.Fields("id").Value, idc, "id", Conn)
                ' Overrides the copied stock: local esistenza1 and esistenza3 become 0, and the
                ' source esistenza1 goes into esistenza2.
                Conn.Execute("update magazz set esistenza1=0,esistenza2=" & RValuta(rsborig.Fields("esistenza1").Value) & ",esistenza3=0 where id=" & idc)
            Else
                aggiornati = aggiornati + 1

                ' Every fragment begins with a comma, and Substring(1) below drops the first one.
                ' For example, ",codicebarre='A',descrizione='B'" becomes
                ' "codicebarre='A',descrizione='B'".
                Dim strvariazione As String
                strvariazione = ""

                strvariazione = strvariazione & ",codicebarre='" & Rp(rsborig.Fields("codicebarre").Value) & "'"
                strvariazione = strvariazione & ",descrizione='" & Rp(rsborig.Fields("descrizione").Value) & "'"
                strvariazione = strvariazione & ",costo=" & RValuta(rsborig.Fields("costo").Value)
                strvariazione = strvariazione & ",prezzo1=" & RValuta(rsborig.Fields("prezzo1").Value)
                strvariazione = strvariazione & ",prezzo2=" & RValuta(rsborig.Fields("prezzo2").Value)
                strvariazione = strvariazione & ",prezzo3=" & RValuta(rsborig.Fields("prezzo3").Value)
                strvariazione = strvariazione & ",esistenza2=" & RValuta(rsborig.Fields("esistenza1").Value)


                Conn.Execute("update magazz set " & strvariazione.Substring(1) & " where id=" & rs.Fields("id").Value)


            End If
            rs.Close()
            ' The flag is set for inserted and updated rows alike. This import does not filter on
            ' it, so each run processes every source row again. The flag is read only by the
            ' new-articles import further down.
            cnorig.Execute("update magazz set importdaaltratabella=1 where id=" & rsborig.Fields("id").Value)
            rsborig.MoveNext()
        Loop

        rsborig.Close()
        cnorig.Close()
        Cursor = Cursors.Default
        ' counter always equals inseriti plus aggiornati, because each row takes exactly one
        ' branch.
        MsgBox("Articoli elaborati: " & counter & vbNewLine & "Articoli inseriti: " & inseriti & vbNewLine & "Articoli aggiornati: " & aggiornati, vbInformation)
    End Sub

    ''' <summary>
    ''' Sets importdaaltratabella back to 0 on every source magazz row, so the new-articles import
    ''' will consider all of them again. Unlike the full import, it does not run importschema.cmd
    ''' and never touches the local Conn.
    ''' </summary>
    Private Sub ResetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetToolStripMenuItem.Click
        Dim rs As New ADODB.Recordset
        Dim rsb As New ADODB.Recordset
        Dim cnorig As New ADODB.Connection
        If File.Exists(My.Application.Info.DirectoryPath & "\2parametrimysql2.txt") = False Then Exit Sub
        If MsgBox("Condermi l'operazione di reset 'Articoli importati'?", vbQuestion + vbYesNo) = vbNo Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim NomeServerOrig As String
        Dim dbnameOrig As String

        Dim userNameMysqlOrig As String
        Dim NomeDriverOrig As String
        Dim PasswordOrig As String

        NomeServerOrig = ""
        dbnameOrig = ""

        userNameMysqlOrig = ""
        NomeDriverOrig = ""
        PasswordOrig = ""
        Dim valsplit() As String
        Dim StringaFile As String

        valsplit = File.ReadAllLines(My.Application.Info.DirectoryPath & "\2parametrimysql2.txt")
        StringaFile = ""

        For Each riga As String In valsplit
            StringaFile = StringaFile & riga & ";"

            Dim valp() As String
            valp = riga.Split(New Char() {"="c}, 2)
            If valp.Length = 2 Then
                Select Case valp(0).Trim.ToLower

                    Case "driver"
                        NomeDriverOrig = valp(1)
                    Case "database"
                        dbnameOrig = valp(1)
                    Case "server"
                        NomeServerOrig = valp(1)
                    Case "user"
                        userNameMysqlOrig = valp(1)
                    Case "password"
                        PasswordOrig = valp(1)

                End Select
            End If
        Next riga
        StringaConnessioneMySql = ""

        StringaConnessioneMySql = StringaConnessioneMySql & "driver=" & NomeDriverOrig & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "server=" & NomeServerOrig & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "user=" & userNameMysqlOrig & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "database=" & dbnameOrig & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "port=3306;"
        StringaConnessioneMySql = StringaConnessioneMySql & "password=" & PasswordOrig

        cnorig.CursorLocation = CursorLocationEnum.adUseClient
        cnorig.Open(StringaConnessioneMySql)



        cnorig.Execute("update magazz set importdaaltratabella=0")

        cnorig.Close()
        Cursor = Cursors.Default
        MsgBox("Operazione completata", vbInformation)

    End Sub

    ''' <summary>
    ''' New-articles-only import. It reads source rows with importdaaltratabella=0 and
    ''' nonvisibile=0. Codici already present locally are only counted. New ones are copied together
    ''' with their sizes and document file. Every row read, new or not, is flagged, so a later run
    ''' skips it until the reset handler clears the flags.
    ''' </summary>
    Private Sub ToolStripMenuItem68_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem68.Click
        Dim rs As New ADODB.Recordset
        Dim rsborig As New ADODB.Recordset
        Dim rsc As New ADODB.Recordset
        Dim cnorig As New ADODB.Connection
        Dim counter As Integer
        Dim inseriti As Integer
        Dim presenti As Integer
        If File.Exists(My.Application.Info.DirectoryPath & "\2parametrimysql2.txt") = False Then Exit Sub
        If MsgBox("Questa procedura importa l'anagrafica articoli da altro archivio e può richiedere diversi minuti. Continuare?", vbQuestion + vbYesNo) = vbNo Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim NomeServerOrig As String
        Dim dbnameOrig As String

        Dim userNameMysqlOrig As String
        Dim NomeDriverOrig As String
        Dim PasswordOrig As String

        NomeServerOrig = ""
        dbnameOrig = ""

        userNameMysqlOrig = ""
        NomeDriverOrig = ""
        PasswordOrig = ""
        Dim valsplit() As String
        Dim StringaFile As String
        valsplit = File.ReadAllLines(My.Application.Info.DirectoryPath & "\2parametrimysql2.txt")
        StringaFile = ""

        For Each riga As String In valsplit
            StringaFile = StringaFile & riga & ";"

            Dim valp() As String
            valp = riga.Split(New Char() {"="c}, 2)
            If valp.Length = 2 Then
                Select Case valp(0).Trim.ToLower

                    Case "driver"
                        NomeDriverOrig = valp(1)
                    Case "database"
                        dbnameOrig = valp(1)
                    Case "server"
                        NomeServerOrig = valp(1)
                    Case "user"
                        userNameMysqlOrig = valp(1)
                    Case "password"
                        PasswordOrig = valp(1)

                End Select
            End If
        Next riga
        StringaConnessioneMySql = ""

        StringaConnessioneMySql = StringaConnessioneMySql & "driver=" & NomeDriverOrig & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "server=" & NomeServerOrig & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "user=" & userNameMysqlOrig & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "database=" & dbnameOrig & ";"
        StringaConnessioneMySql = StringaConnessioneMySql & "port=3306;"
        StringaConnessioneMySql = StringaConnessioneMySql & "password=" & PasswordOrig

        cnorig.CursorLocation = CursorLocationEnum.adUseClient
        cnorig.Open(StringaConnessioneMySql)

        Dim idc As Long
        counter = 0
        inseriti = 0
        presenti = 0
        ' Unlike the full import, this query also reads documentofile, which is needed for the
        ' file copy.
        rsborig.Open("select id,descrizione,codice,codicebarre,costo,prezzo1,prezzo2,prezzo3,esistenza1,documentofile from magazz where importdaaltratabella=0 and nonvisibile=0 ", cnorig, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ProgressBar1.Maximum = rsborig.RecordCount + 1
        ProgressBar1.Value = 0
        Dim strSqlTag As String
        Do While Not rsborig.EOF
            counter = counter + 1
            ProgressBar1.Value = counter
            rs.Open("Select * from magazz where codice='" & Rp(rsborig.Fields("codice").Value) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If rs.BOF Then
                inseriti = inseriti + 1
                idc = RecordVuotoMysql("magazz", Conn, "id", 0)
                Call CopiaRecordMySql("magazz", "magazz", cnorig, "id", rsborig.Fields("id").Value, idc, "id", Conn)
                Conn.Execute("update magazz set esistenza1=0,esistenza2=" & RValuta(rsborig.Fields("esistenza1").Value) & ",esistenza3=0 where id=" & idc)
                ' Sizes are looked up by the source article id, in id order, and re-inserted under
                ' the new local id idc. Only the taglia value is carried over.
                strSqlTag = "select * from magazztaglie "
                strSqlTag = strSqlTag & " where idarticolo=" & rsborig.Fields("id").Value
                strSqlTag = strSqlTag & " order by  id"
                rsc.Open(strSqlTag, cnorig, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                While Not rsc.EOF
                    Conn.Execute("Insert into magazztaglie (idarticolo,taglia) values (" & idc & ",'" & Rp(rsc.Fields("taglia").Value) & "')")
                    rsc.MoveNext()
                End While
                rsc.Close()

                ' The document is taken from the welvoviknmysql\docum folder beside the archive
                ' folder. It is copied only when it exists there and not locally, so a local file
                ' is never replaced.
                If File.Exists(PercorsoArchivio & "\..\welvoviknmysql\docum\" & rsborig.Fields("documentofile").Value) Then
                    If Not File.Exists(PercorsoArchivio & "\docum\" & rsborig.Fields("documentofile").Value) Then
                        File.Copy(PercorsoArchivio & "\..\welvoviknmysql\docum\" & rsborig.Fields("documentofile").Value, PercorsoArchivio & "\docum\" & rsborig.Fields("documentofile").Value)
                    End If
                End If


            Else

                ' Existing local articles keep all their fields. They are still flagged at the end
                ' of the pass, so later runs will not revisit them.
                presenti = presenti + 1

            End If




            rs.Close()

            cnorig.Execute("update magazz set importdaaltratabella=1 where id=" & rsborig.Fields("id").Value)
            rsborig.MoveNext()
        Loop

        rsborig.Close()
        cnorig.Close()
        Cursor = Cursors.Default
        ' counter equals inseriti plus presenti. Rows hidden with nonvisibile or already flagged
        ' never enter the count.
        MsgBox("Articoli elaborati: " & counter & vbNewLine & "Articoli inseriti nuovi: " & inseriti & vbNewLine & "Articoli esistenti non aggiornati: " & presenti, vbInformation)
    End Sub

    Private Sub ExportPrestashopToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportPrestashopToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Returns its argument unchanged, with no encoding step.
    ''' </summary>
    Public Function StringAsUtf8Bytes(ByVal strData As String) As String
        Return strData
    End Function



    ''' <summary>
    ''' After login and confirmation, deletes every row of fatturedati and fatturearticoli and
    ''' resets both AUTO_INCREMENT counters to 1. Because the tables are now empty, MySQL accepts
    ''' the value and new ids restart from 1. The four statements run one by one on Conn with no
    ''' enclosing transaction.
    ''' </summary>
    Private Sub ToolStripMenuItem70_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem70.Click
        Dim f As New frmlogin1
        f.ShowDialog()
        f.Dispose()
        ' LoginSucceeded is read after the login dialog has been disposed. Cancelling the login
        ' skips the whole operation.
        If LoginSucceeded Then
            If MsgBox("Confermi questa operazione di eliminazione archivio?", vbYesNo + vbQuestion) = vbYes Then
                Conn.Execute("delete from fatturedati")
                Conn.Execute("delete from fatturearticoli")
                Conn.Execute("ALTER TABLE fatturedati AUTO_INCREMENT = 1")
                Conn.Execute("ALTER TABLE fatturearticoli AUTO_INCREMENT = 1")
                MsgBox("Fatto", vbInformation)
            End If


        End If

    End Sub

    ''' <summary>
    ''' After login and confirmation, sets prezzointero to 0 on every local magazz row, with no
    ''' filter.
    ''' </summary>
    Private Sub ToolStripMenuItem71_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem71.Click
        Dim f As New frmlogin1
        f.ShowDialog()
        f.Dispose()
        If LoginSucceeded Then
            If MsgBox("Confermi questa operazione?", vbYesNo + vbQuestion) = vbYes Then
                Conn.Execute("update magazz set prezzointero=0")
                MsgBox("Operazione completata", vbInformation)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same as the previous handler but for prezzofidelity, again on every local magazz row.
    ''' </summary>
    Private Sub ToolStripMenuItem72_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem72.Click
        Dim f As New frmlogin1
        f.ShowDialog()
        f.Dispose()
        If LoginSucceeded Then
            If MsgBox("Confermi questa operazione?", vbYesNo + vbQuestion) = vbYes Then
                Conn.Execute("update magazz set prezzofidelity=0")
                MsgBox("Operazione completata", vbInformation)
            End If

        End If
    End Sub

    Private Sub ToolStripMenuItem73_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem73.Click
        Dim f As New FrmCambioPassword
        f.ShowDialog()
        f.Close()
    End Sub

    Private Sub ToolStripMenuItem69_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem69.Click
        Dim F As New frmFitosanitariregistro
        F.ShowDialog()
        F.Dispose()
    End Sub
End Class
