Imports System.IO

''' <summary>
''' Comandi di Servizio (copie di sicurezza, macro su archivi, azzeramenti, attivazione),
''' Anagrafica > Presenze personale e Utility > Prestashop, che nessun gestore apriva.
''' </summary>
Partial Public Class frmmenu

    ''' <summary>
    ''' Copia di sicurezza del database con mysqldump (pacchetto mariadb-client) nella cartella
    ''' copiamag; server, porta, utente e password sono quelli di parametrimysql.txt.
    ''' </summary>
    Sub CopiaDiSicurezza(opzioni As String, Optional tabelle As String = "")
        ' Server, user and password come from the connection string. The port is read separately
        ' and falls back to 3306 when the string has none.
        Dim p As Welvovik0.MysqlParametri = GetParametriMySql(StringaConnessione)
        Dim porta As String = EstraiElementoStringaConnessione("PORT")
        If porta = "" Then porta = "3306"
        ' CreateDirectory does nothing if copiamag already exists.
        Directory.CreateDirectory(PercorsoCopimag)
        ' The name follows schema_yyyyMMdd_HHmmss.sql. File.Create overwrites, so two copies
        ' started in the same second share one file.
        Dim nomefile As String = PercorsoCopimag & "\" & NomeSchemaMySql & "_" & Format(Now, "yyyyMMdd_HHmmss") & ".sql"
        ' Options go before the schema name and tables after it. An empty tabelle dumps the whole
        ' schema, while "storico" limits the dump to that table. UseShellExecute must be False for
        ' the redirects and the environment variable to take effect.
        Dim psi As New ProcessStartInfo("mysqldump", "--host=" & p.Server & " --port=" & porta & " --user=" & p.Username & " " & opzioni & " " & NomeSchemaMySql & " " & tabelle) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True, .CreateNoWindow = True}
        ' mysqldump reads the password from MYSQL_PWD, so it is not placed among the command-line
        ' arguments.
        psi.EnvironmentVariables("MYSQL_PWD") = p.Password
        Dim errore As String
        Dim esito As Integer
        Cursor = Cursors.WaitCursor
        Using processo As Process = Process.Start(psi), destinazione As FileStream = File.Create(nomefile)
            ' Copying the raw byte stream writes the dump exactly as mysqldump produced it, with
            ' no text decoding. Error text is collected only after the output has been read.
            processo.StandardOutput.BaseStream.CopyTo(destinazione)
            errore = processo.StandardError.ReadToEnd()
            ' ExitCode can be read only after WaitForExit has returned.
            processo.WaitForExit()
            esito = processo.ExitCode
        End Using
        Cursor = Cursors.Default
        ' The Using block has already closed the file here, so a failed dump's partial file can be
        ' deleted. mysqldump's error text is then shown to the user.
        If esito <> 0 Then
            File.Delete(nomefile)
            MsgBox("Copia di sicurezza non riuscita: " & errore, MsgBoxStyle.Critical)
            Exit Sub
        End If
        MsgBox("Copia di sicurezza eseguita: " & nomefile, MsgBoxStyle.Information)
        ' ControlloFileCopia runs only after a successful copy, and it receives this form.
        Call New ClassiVarie().ControlloFileCopia(Me)
    End Sub

    Private Sub CopiaDiSicurezzaIntegraleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopiaDiSicurezzaIntegraleToolStripMenuItem.Click
        ' Empty options and no table list give a dump of every table in the schema.
        CopiaDiSicurezza("")
    End Sub

    Private Sub CopiaDiSicurezzaUltimi365GgToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopiaDiSicurezzaUltimi365GgToolStripMenuItem.Click
        ' --ignore-table needs the schema.table form, so the storico table is left out of the
        ' dump.
        CopiaDiSicurezza("--ignore-table=" & NomeSchemaMySql & ".storico")
    End Sub

    Private Sub CopiaDiSicurezzaSoloStoricoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopiaDiSicurezzaSoloStoricoToolStripMenuItem.Click
        CopiaDiSicurezza("", "storico")
    End Sub

    ''' <summary>
    ''' Come Aggiorna anagrafica da altro database: l'altro archivio è in 2parametrimysql2.txt; la
    ''' sua esistenza1 diventa l'esistenza2 dell'articolo con lo stesso codice.
    ''' </summary>
    Private Sub AggiornaEsistenza2DaAltroDatabaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AggiornaEsistenza2DaAltroDatabaseToolStripMenuItem.Click
        ' When 2parametrimysql2.txt is missing, the command ends without any message.
        If File.Exists(My.Application.Info.DirectoryPath & "\2parametrimysql2.txt") = False Then Exit Sub
        If MsgBox("Questa procedura aggiorna l'esistenza 2 degli articoli dall'altro archivio. Continuare?", vbQuestion + vbYesNo) = vbNo Then Exit Sub
        Dim cnorig As New ADODB.Connection
        Dim rsorig As New ADODB.Recordset
        Dim rs As New ADODB.Recordset
        Dim aggiornati As Integer = 0
        Cursor = Cursors.WaitCursor
        cnorig.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' Each line of the file is one part of the connection string, and the lines are joined
        ' with ";".
        cnorig.Open(Join(File.ReadAllLines(My.Application.Info.DirectoryPath & "\2parametrimysql2.txt"), ";"))
        rsorig.Open("select codice,esistenza1 from magazz", cnorig, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not rsorig.EOF
            ' ApriPerCodice opens rs on the local article with the same codice. An empty result
            ' (BOF) means no match, and that article is neither updated nor counted.
            ApriPerCodice(rs, "magazz", rsorig.Fields("codice"), Conn)
            If Not rs.BOF Then
                rs.Fields("esistenza2").Value = rsorig.Fields("esistenza1").Value
                rs.Update()
                aggiornati += 1
            End If
            ' rs is closed on every pass so it can be reopened for the next code.
            rs.Close()
            rsorig.MoveNext()
        Loop
        rsorig.Close()
        cnorig.Close()
        Cursor = Cursors.Default
        MsgBox("Articoli aggiornati: " & aggiornati, vbInformation)
    End Sub

    Private Sub PresenzePersonaleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PresenzePersonaleToolStripMenuItem.Click
        With New frmpreenzedipendenti
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub EseguiSelectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EseguiSelectToolStripMenuItem.Click
        With New frmQueryDatabase
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ConversioneCodiciIvaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConversioneCodiciIvaToolStripMenuItem.Click
        With New frmCambioCodiceIva
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ToolStripMenuItem28_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem28.Click
        With New frmlistiniimport
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ToolStripMenuItem74_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem74.Click
        With New frmImportAccoding
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub AnalisiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnalisiToolStripMenuItem.Click
        With New frmprestashopAnalisi
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub InviaSuPrestashopToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InviaSuPrestashopToolStripMenuItem.Click
        With New frmprestashoppanel
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Con la gestione Prestashop dinamica (avviato da frmmenu_Load) porta sul negozio prezzo e
    ''' quantità degli articoli già inviati, con la scheda FRMprestashop come l'aggiornamento del
    ''' pannello: il prezzo è il campo scelto nel pannello (e.Argument), senza iva.
    ''' </summary>
    Private Sub BackgroundWorkerUploadPrestashop_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerUploadPrestashop.DoWork
        Dim scheda As New FRMprestashop
        ' A connection result of "KO" ends the worker before any database work starts.
        If scheda.connect = "KO" Then Exit Sub
        Dim cn As New ADODB.Connection
        cn.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        cn.Open(StringaConnessione)
        Dim rec As New ADODB.Recordset
        ' Only articles with a nonzero idprodottoprestashop are sent. The left join with ifnull
        ' treats a missing VAT code as 0%, so the price is divided by 1.
        rec.Open("select magazz.*,ifnull(tab_iva.aliquota,0) as aliquotaprestashop from magazz left join tab_iva on tab_iva.codice=magazz.codiceiva where idprodottoprestashop<>0", cn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do While Not rec.EOF
            scheda.idprodotto.Text = rec.Fields("idprodottoprestashop").Value
            scheda.quantitaweb.Text = rec.Fields("esistenza1").Value
            ' The net price is the gross price divided by (1 + rate/100). For example, 122 at 22%
            ' gives 122 / 1.22 = 100.
            scheda.prezzoweb.Text = rec.Fields(e.Argument).Value / (rec.Fields("aliquotaprestashop").Value / 100 + 1)
            ' The button handler of the hidden form runs once per article, sending the id,
            ' quantity and price just set in its fields.
            scheda.btn_aggiornaquantita_Click(sender, e)
            rec.MoveNext()
        Loop
        rec.Close()
        cn.Close()
        scheda.Dispose()
    End Sub

    ''' <summary>
    ''' Apre la maschera di attivazione: la chiave la dà il fornitore, qui non se ne crea alcuna.
    ''' </summary>
    Private Sub ToolStripMenuItem30_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem30.Click
        With New FrmProtez1
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ToolStripMenuItem35_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem35.Click
        ' All three stock quantities are set to zero, including positive ones.
        EseguiMacroArchivi("update magazz set esistenza1=0,esistenza2=0,esistenza3=0")
    End Sub

    Private Sub ToolStripMenuItem42_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem42.Click
        ' Only negative quantities become 0; positive stock is left as it is.
        EseguiMacroArchivi("update magazz set esistenza1=0 where esistenza1<0", "update magazz set esistenza2=0 where esistenza2<0", "update magazz set esistenza3=0 where esistenza3<0")
    End Sub

    Private Sub AzzeraStoricoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AzzeraStoricoToolStripMenuItem.Click
        EseguiMacroArchivi("delete from storico")
    End Sub

    Private Sub AzzeraPartitarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AzzeraPartitarioToolStripMenuItem.Click
        EseguiMacroArchivi("delete from partitarioclienti", "delete from partitarioclientipag")
    End Sub

    Private Sub AzzeraArchivioVenditaAcquistoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AzzeraArchivioVenditaAcquistoToolStripMenuItem.Click
        EseguiMacroArchivi("delete from vendite")
    End Sub

    Private Sub ToolStripMenuItem64_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem64.Click
        EseguiMacroArchivi("delete from valoridefault")
    End Sub

    Private Sub ToolStripMenuItem40_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem40.Click
        ' Deletes the articles whose nonvisibile flag is set.
        EseguiMacroArchivi("delete from magazz where nonvisibile")
    End Sub

    Private Sub ToolStripMenuItem53_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem53.Click
        ' Articles whose codice never appears in storico become hidden.
        EseguiMacroArchivi("update magazz set nonvisibile=1 where codice not in (select codice from storico)")
    End Sub

    Private Sub ToolStripMenuItem33_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem33.Click
        If MsgBox("Confermi questa operazione?", vbYesNo + vbQuestion) = vbYes Then
            Cursor = Cursors.WaitCursor
            Call New ClassiVarie().AdeguaBarcode()
            Cursor = Cursors.Default
            MsgBox("Operazione completata", vbInformation)
        End If
    End Sub

    ''' <summary>
    ''' Ricerca anomalie bar-code: gli articoli il cui codice a barre è anche su un altro articolo.
    ''' </summary>
    Private Sub ToolStripMenuItem75_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem75.Click
        Call New ClassiVarie().ElencoCodiciBarreDoppi()
    End Sub

    Private Sub ToolStripMenuItem51_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem51.Click
        With New FrmGestioneArchivi
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    ''' <summary>
    ''' Ripara tabelle: REPAIR TABLE su ogni tabella dello schema, scorse come in Elimina null.
    ''' </summary>
    Private Sub ToolStripMenuItem61_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem61.Click
        Dim rsN As New ADODB.Recordset
        Cursor = Cursors.WaitCursor
        ' database() limits the list to the schema of the current connection.
        rsN.Open("SELECT table_name FROM INFORMATION_SCHEMA.TABLES where table_schema=database()", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rsN.EOF
            ' Backticks let table names that are reserved words or contain special characters pass
            ' to REPAIR TABLE.
            Conn.Execute("repair table `" & rsN!table_name.Value & "`")
            rsN.MoveNext()
        Loop
        rsN.Close()
        Cursor = Cursors.Default
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ''' <summary>
    ''' Come gli altri comandi di Macro su archivi: password di amministratore, conferma, esecuzione.
    ''' </summary>
    Private Sub EseguiMacroArchivi(ParamArray comandi() As String)
        ' LoginSucceeded is read after the login dialog closes. A failed or cancelled login ends
        ' the command without asking for confirmation.
        Dim f As New frmlogin1
        f.ShowDialog()
        f.Dispose()
        If LoginSucceeded Then
            If MsgBox("Confermi questa operazione?", vbYesNo + vbQuestion) = vbYes Then
                ' Commands run one at a time in the order given, so callers list deletions before
                ' the AUTO_INCREMENT resets. If one fails, the commands before it stay applied.
                For Each comando In comandi
                    Conn.Execute(comando)
                Next
                MsgBox("Operazione completata", vbInformation)
            End If
        End If
    End Sub

End Class
