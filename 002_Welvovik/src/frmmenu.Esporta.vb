Imports System.IO
Imports Newtonsoft.Json

''' <summary>
''' Comandi di Utility (export dell'anagrafica articoli in Excel e csv, upload sull'FTP del PDA,
''' chat) che nessun gestore apriva.
''' </summary>
Partial Public Class frmmenu

    ''' <summary>Il file scelto con SaveFileDialog1, "" se la scelta è annullata.</summary>
    Private Function FileDaSalvare(filtro As String) As String
        SaveFileDialog1.Filter = filtro
        SaveFileDialog1.FileName = ""
        SaveFileDialog1.ShowDialog()
        Return SaveFileDialog1.FileName
    End Function

    ''' <summary>L'anagrafica degli articoli visibili, tutte le colonne, in Excel con EsportaExcel.</summary>
    Private Sub ToolStripMenuItem82_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem82.Click
        EsportaAnagraficaExcel("select * from magazz where not nonvisibile order by codice")
    End Sub

    ''' <summary>
    ''' Come l'export in Excel, gli articoli dal più venduto nell'ultimo anno (storico, tipomov 1),
    ''' con la quantità venduta.
    ''' </summary>
    Private Sub ToolStripMenuItem19_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem19.Click
        EsportaAnagraficaExcel("select magazz.*,(select sum(quantita) from storico where tipomov=1 and storico.idarticolo=magazz.id and data > DATE_ADD(curdate(), INTERVAL -365 DAY)) as venduto " &
                               "from magazz where not nonvisibile order by venduto desc, codice")
    End Sub

    Private Sub EsportaAnagraficaExcel(sql As String)
        Dim nomefile As String = FileDaSalvare("File XLSX|*.xlsx")
        If nomefile = "" Then Exit Sub
        Cursor = Cursors.WaitCursor
        Dim rs As New ADODB.Recordset
        rs.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Using dgv As New DataGridView
            dgv.AllowUserToAddRows = False
            RiempiGrigliaFromRst(rs, dgv)
            Call New ClassiVarie().EsportaExcel(dgv, nomefile)
        End Using
        rs.Close()
        Cursor = Cursors.Default
        MsgBox("Esportazione completata: " & nomefile, vbInformation)
    End Sub

    ''' <summary>
    ''' L'anagrafica degli articoli visibili in csv come la scrive Crea CSV Magazz: campi tra
    ''' virgolette separati da punto e virgola, le virgolette interne raddoppiate.
    ''' </summary>
    Private Sub ExportAnagraficaArticoloToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportAnagraficaArticoloToolStripMenuItem.Click
        Dim nomefile As String = FileDaSalvare("File CSV|*.csv")
        If nomefile = "" Then Exit Sub
        Cursor = Cursors.WaitCursor
        Dim rs As New ADODB.Recordset
        rs.Open("select * from magazz where not nonvisibile order by codice", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Using w As New StreamWriter(nomefile, False, System.Text.Encoding.UTF8)
            Do Until rs.EOF
                Dim campi As New List(Of String)
                For i As Integer = 0 To rs.Fields.Count - 1
                    campi.Add("""" & Convert.ToString(rs.Fields(i).Value).Replace("""", """""") & """")
                Next
                w.Write(String.Join(";", campi) & vbCrLf)
                rs.MoveNext()
            Loop
        End Using
        rs.Close()
        Cursor = Cursors.Default
        MsgBox("Esportazione completata: " & nomefile, vbInformation)
    End Sub

    ''' <summary>Gli articoli visibili in JSON, come li serve anche l'ascolto TCP del PDA.</summary>
    Private Function AnagraficaJson() As String
        Dim tabella As New DataTable
        Using cn As New MySqlConnection(ConnBuilder.ConnectionString)
            Using da As New MySqlDataAdapter("select id,codice,codicebarre,descrizione,um1,prezzo1,prezzo2,prezzo3,esistenza1 from magazz where not nonvisibile order by codice", cn)
                da.Fill(tabella)
            End Using
        End Using
        Return JsonConvert.SerializeObject(tabella)
    End Function

    ''' <summary>Carica il file nella cartella del PDA sull'FTP dei parametri (PDAFTP...).</summary>
    Private Sub CaricaSuFtpPda(nomefile As String)
        Dim Ftp As New Welvovik.Utilities.FTP.FTPclient
        Ftp.Username = nomeutenteftp
        Ftp.Hostname = indirizzoftp
        Ftp.Password = passwordftp
        Cursor = Cursors.WaitCursor
        Ftp.Upload(nomefile, NullotoVuoto(ParametriObj.PDAFtpCartellaDestinazione) & "/" & Path.GetFileName(nomefile), ProgressBar1)
        Cursor = Cursors.Default
        MsgBox("File inviato: " & Path.GetFileName(nomefile), vbInformation)
    End Sub

    Private Sub UploadAnagraficaJsonToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UploadAnagraficaJsonToolStripMenuItem.Click
        Dim nomefile As String = My.Application.Info.DirectoryPath & "\assets\anagrafica.json"
        Directory.CreateDirectory(Path.GetDirectoryName(nomefile))
        File.WriteAllText(nomefile, AnagraficaJson())
        CaricaSuFtpPda(nomefile)
    End Sub

    Private Sub UploadFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UploadFileToolStripMenuItem.Click
        OpenFileDialog1.Filter = "Tutti i file|*.*"
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If Not File.Exists(OpenFileDialog1.FileName) Then Exit Sub
        CaricaSuFtpPda(OpenFileDialog1.FileName)
    End Sub

    ''' <summary>
    ''' Un messaggio nella chat della schermata iniziale: a una postazione (Cassan) o, vuoto, alla
    ''' propria lista.
    ''' </summary>
    Private Sub ToolStripMenuItem43_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem43.Click
        Dim testo As String = InputBox("Messaggio", "Chat")
        If Trim(testo) = "" Then Exit Sub
        Dim a As String = InputBox("Postazione destinataria (vuoto: nessuna)", "Chat")
        Using cn As New MySqlConnection(ConnBuilder.ConnectionString)
            cn.Open()
            Using cmd As New MySqlCommand("insert into chathome (da, a, dataora, utente, testo) values (@da, @a, @dataora, @utente, @testo)", cn)
                cmd.Parameters.AddWithValue("@da", Cassan)
                cmd.Parameters.AddWithValue("@a", If(IsNumeric(a), CObj(CInt(a)), DBNull.Value))
                cmd.Parameters.AddWithValue("@dataora", Now)
                cmd.Parameters.AddWithValue("@utente", nomeutente)
                cmd.Parameters.AddWithValue("@testo", testo)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        RiempiChatHome()
    End Sub
End Class
