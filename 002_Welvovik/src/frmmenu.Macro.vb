Imports System.IO
Imports System.Net

''' <summary>
''' Comandi di Servizio (Macro su archivi, Altre macro, Download library, Ip pubblico/privato, ?)
''' e di Aggiorna Tabacchi che nessun gestore apriva.
''' </summary>
Partial Public Class frmmenu

    ''' <summary>Il segno dei movimenti di storico torna quello della loro causale (segno1).</summary>
    Private Sub ToolStripMenuItem49_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem49.Click
        EseguiMacroArchivi("update storico inner join causalimovimenti on causalimovimenti.id=storico.tipomov set storico.segno=causalimovimenti.segno1")
    End Sub

    ''' <summary>
    ''' Gli sconti dei movimenti di storico nati da una riga di documento tornano quelli della riga
    ''' (fatturearticoli), col prezzo scontato che la modifica della riga scrive in prezzou.
    ''' </summary>
    Private Sub ToolStripMenuItem41_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem41.Click
        EseguiMacroArchivi("update storico inner join fatturearticoli on fatturearticoli.idpos=storico.idfatturearticoli and fatturearticoli.numrecdati=storico.idnumberfattura set storico.scontov1=fatturearticoli.sconto1,storico.scontov2=fatturearticoli.sconto2,storico.scontov3=fatturearticoli.sconto3,storico.scontov4=fatturearticoli.sconto4,storico.prezzou=fatturearticoli.prezzo_unitario*(1-fatturearticoli.sconto1/100)*(1-fatturearticoli.sconto2/100)*(1-fatturearticoli.sconto3/100)*(1-fatturearticoli.sconto4/100)")
    End Sub

    ''' <summary>
    ''' Il numero completo di ogni documento nel formato con gli zeri, quello che AdeguaNumeroCompleto
    ''' scrive con giustificanumerifattura: lettera senza barre e numero su sette cifre.
    ''' </summary>
    Private Sub ToolStripMenuItem85_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem85.Click
        Dim f As New frmlogin1
        f.ShowDialog()
        f.Dispose()
        If Not LoginSucceeded Then Exit Sub
        If MsgBox("Confermi questa operazione?", vbYesNo + vbQuestion) = vbNo Then Exit Sub
        Dim rs As New ADODB.Recordset
        rs.Open("Select idnumber,lettera,numdoc from fatturedati", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not rs.EOF
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = Conn
            cmd.CommandText = "update fatturedati set nfattura_completo=? where idnumber=?"
            Dim numero As String = NullotoVuoto(rs.Fields("LETTERA").Value).Replace("/", "") & giust(rs.Fields("numdoc").Value, "0", 7)
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Len(numero), numero))
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, rs.Fields("idnumber").Value))
            cmd.Execute()
            rs.MoveNext()
        Loop
        rs.Close()
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ''' <summary>
    ''' Le ricariche fisse di ogni articolo con un costo prendono le ricariche attuali (come il carico
    ''' fa la prima volta con la ricarica bloccata).
    ''' </summary>
    Private Sub ToolStripMenuItem96_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem96.Click
        If MsgBox("Confermi questa operazione?", vbYesNo + vbQuestion) = vbNo Then Exit Sub
        Cursor = Cursors.WaitCursor
        Using mydb As New Welvovik0.DBWelvovik
            For Each art In mydb.Magazzs.Include("CodiceIva0").Where(Function(x) x.Costo <> 0).ToList
                art.RicaricaFissa1 = Int(art.RicaricaCalcolo1)
                art.RicaricaFissa2 = Int(art.RicaricaCalcolo2)
                art.RicaricaFissa3 = Int(art.RicaricaCalcolo3)
            Next
            mydb.SaveChanges()
        End Using
        Cursor = Cursors.Default
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ''' <summary>
    ''' Le immagini degli articoli (cartella docum) più grandi di 800 punti per lato sono ridotte in
    ''' proporzione e riscritte nello stesso formato.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem8.Click
        If MsgBox("Confermi la riduzione delle immagini della cartella docum?", vbYesNo + vbQuestion) = vbNo Then Exit Sub
        Dim cartella As String = My.Application.Info.DirectoryPath & "\docum"
        If Not Directory.Exists(cartella) Then Exit Sub
        Dim ridotte As Integer = 0
        Cursor = Cursors.WaitCursor
        For Each nomefile In Directory.GetFiles(cartella)
            If InStr(".PNG.JPG.BMP", Path.GetExtension(nomefile).ToUpper) = 0 Or Path.GetExtension(nomefile) = "" Then Continue For
            Dim immagine As Bitmap
            Using originale As New Bitmap(nomefile)
                Dim fattore As Double = 800 / Math.Max(originale.Width, originale.Height)
                If fattore >= 1 Then Continue For
                immagine = New Bitmap(originale, New Size(CInt(originale.Width * fattore), CInt(originale.Height * fattore)))
            End Using
            Dim formato = Imaging.ImageFormat.Jpeg
            If Path.GetExtension(nomefile).ToUpper = ".PNG" Then formato = Imaging.ImageFormat.Png
            If Path.GetExtension(nomefile).ToUpper = ".BMP" Then formato = Imaging.ImageFormat.Bmp
            immagine.Save(nomefile, formato)
            immagine.Dispose()
            ridotte += 1
        Next
        Cursor = Cursors.Default
        MsgBox("Immagini ridotte: " & ridotte, vbInformation)
    End Sub

    ''' <summary>Gli appuntamenti del planning: le chiamate perdono data e ore di appuntamento.</summary>
    Private Sub AzzeraAppuntamentiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AzzeraAppuntamentiToolStripMenuItem.Click
        EseguiMacroArchivi("update chiamate set dataappuntamento=null,orainizio='',orafine=''")
        RiempiAppuntamenti()
    End Sub

    ''' <summary>Tutti gli azzeramenti di Altre macro insieme.</summary>
    Private Sub AzzeraTuttiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AzzeraTuttiToolStripMenuItem.Click
        EseguiMacroArchivi("delete from vendite", "delete from storico", "delete from fatturedati", "delete from fatturearticoli",
                           "ALTER TABLE fatturedati AUTO_INCREMENT = 1", "ALTER TABLE fatturearticoli AUTO_INCREMENT = 1",
                           "update chiamate set dataappuntamento=null,orainizio='',orafine=''",
                           "delete from partitarioclienti", "delete from partitarioclientipag", "delete from valoridefault")
        RiempiAppuntamenti()
    End Sub

    ''' <summary>Gli articoli senza codice a barre ne ricevono uno libero (PrimoCodiceaBarredisponibile).</summary>
    Private Sub ToolStripMenuItem22_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem22.Click
        If MsgBox("Confermi questa operazione?", vbYesNo + vbQuestion) = vbNo Then Exit Sub
        Dim rs As New ADODB.Recordset
        Dim n As Integer = 0
        Cursor = Cursors.WaitCursor
        rs.Open("select id from magazz where ifnull(codicebarre,'')=''", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = Conn
            cmd.CommandText = "update magazz set codicebarre=? where id=?"
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 13, PrimoCodiceaBarredisponibile()))
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, rs.Fields("id").Value))
            cmd.Execute()
            n += 1
            rs.MoveNext()
        Loop
        rs.Close()
        Cursor = Cursors.Default
        MsgBox("Codici assegnati: " & n, vbInformation)
    End Sub

    ''' <summary>Nelle liste di vendita le quantità oltre il limite della vendita (999999) tornano 1.</summary>
    Private Sub ToolStripMenuItem47_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem47.Click
        EseguiMacroArchivi("update vendite set `quantità`=1 where abs(`quantità`)>999999")
    End Sub

    Private Sub XxxxxToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles XxxxxToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Scarica un file della libreria (indirizzo in UrlDownloadLibrary) dove il programma lo legge.
    ''' </summary>
    Private Sub ScaricaLibreria(nomefile As String, destinazione As String)
        Directory.CreateDirectory(Path.GetDirectoryName(destinazione))
        Cursor = Cursors.WaitCursor
        Using cli = New WebClient()
            cli.DownloadFile(My.Settings.UrlDownloadLibrary & nomefile, destinazione)
        End Using
        Cursor = Cursors.Default
        MsgBox("File scaricato: " & destinazione, vbInformation)
    End Sub

    Private Sub ToolStripMenuItem88_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem88.Click
        ScaricaLibreria("catalogo.html", My.Application.Info.DirectoryPath & "\catalogohtml\catalogo.html")
    End Sub

    Private Sub ToolStripMenuItem59_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem59.Click
        ScaricaLibreria("mysqldump.exe", My.Application.Info.DirectoryPath & "\mysqldump.exe")
    End Sub

    Private Sub ReportFatturaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportFatturaToolStripMenuItem.Click
        ScaricaLibreria("reportfattura.rdlc", My.Application.Info.DirectoryPath & "\assets\reportfattura.rdlc")
    End Sub

    Private Sub ToolStripMenuItem58_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem58.Click
        ScaricaLibreria("reportsollecito.rdlc", My.Application.Info.DirectoryPath & "\assets\reportsollecito.rdlc")
    End Sub

    Private Sub ApriPercorsoSoftwareToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ApriPercorsoSoftwareToolStripMenuItem.Click
        Process.Start(My.Application.Info.DirectoryPath)
    End Sub

    ''' <summary>Gli indirizzi IP di questo pc e quello pubblico (dal servizio in UrlIpPubblico).</summary>
    Private Sub ToolStripMenuItem39_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem39.Click
        Dim privati As String = String.Join(", ", Dns.GetHostAddresses(Dns.GetHostName()).Where(Function(x) x.AddressFamily = Sockets.AddressFamily.InterNetwork).Select(Function(x) x.ToString))
        Dim pubblico As String
        Using cli = New WebClient()
            pubblico = cli.DownloadString(My.Settings.UrlIpPubblico).Trim
        End Using
        MsgBox("Ip privato: " & privati & vbCrLf & "Ip pubblico: " & pubblico, vbInformation)
    End Sub

    ''' <summary>Nome, versione e ditta del programma.</summary>
    Private Sub ToolStripMenuItem56_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem56.Click
        MsgBox(My.Application.Info.Title & " " & My.Application.Info.Version.ToString & vbCrLf & ParametriObj.RagioneSoc, vbInformation)
    End Sub
End Class
