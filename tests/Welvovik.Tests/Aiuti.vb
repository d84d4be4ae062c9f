Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Aiuti comuni alle classi di test: letture dal database, clic, messaggi e maschere modali.
''' </summary>
Friend Module Aiuti
    ' Primo campo del primo record della query; Nothing se non ne restituisce.
    Function Valore(sql As String) As Object
        Dim rs As New ADODB.Recordset
        rs.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim v As Object = If(rs.EOF, Nothing, rs.Fields(0).Value)
        rs.Close()
        Return v
    End Function

    ' parametrimysql.txt come lo scrive frmparametriMySql, verso il database di prova, nella cartella
    ' dove il programma lo legge (My.Application.Info.DirectoryPath di Welvovik); poi la connessione.
    Sub ApriArchivioDiProva()
        File.WriteAllLines(Path.Combine(Path.GetDirectoryName(GetType(frmLogin).Assembly.Location), "parametrimysql.txt"),
            {"driver={MySQL ODBC 5.1 Driver}", "server=127.0.0.1", "database=welvovik_test", "user=welvovik", "password=welvovik", "Port=3306", "Option=3"})
        ApriArchivio()
    End Sub

    ' Il testo delle pagine di un PDF, una per riga; compatto: senza spazi né a capo (le celle
    ' strette spezzano le parole).
    Function TestoPdf(percorso As String, Optional compatto As Boolean = False) As String
        Using pdf As New iText.Kernel.Pdf.PdfDocument(New iText.Kernel.Pdf.PdfReader(percorso))
            Dim testo = String.Join(vbLf, Enumerable.Range(1, pdf.GetNumberOfPages()).Select(Function(i) iText.Kernel.Pdf.Canvas.Parser.PdfTextExtractor.GetTextFromPage(pdf.GetPage(i), New iText.Kernel.Pdf.Canvas.Parser.Listener.SimpleTextExtractionStrategy())))
            Return If(compatto, testo.Replace(vbLf, "").Replace(" ", ""), testo)
        End Using
    End Function

    ' Il clic su un controllo come lo fa l'utente (anche se il controllo non è visibile).
    Sub Clic(c As Control)
        c.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ' L'uscita da un controllo come quando l'utente passa a un altro (LostFocus).
    Sub PerdeFuoco(c As Control)
        c.GetType().GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ' Punta il registratore di cassa di questo pc (parametriperpc, in rete) a un ascolto TCP su
    ' 127.0.0.1, esegue l'azione e restituisce quel che il programma ha mandato.
    Function DalRegistratore(azione As Action, Optional altriCampi As String = "") As String
        Dim ascolto As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ascolto.Start()
        Dim porta = CType(ascolto.LocalEndpoint, Net.IPEndPoint).Port
        Conn.Execute("update parametriperpc set seriale=0,ethernet=1,ipaddressecr='127.0.0.1',portaecr='" & porta & "',parametriperpcb='{}'" & altriCampi & " where identificativopc=" & IdentificativoPc)
        CaricaParametri()
        Dim ricevuto As New Text.StringBuilder
        Dim t = Tasks.Task.Run(Sub()
                                   Try
                                       Do
                                           Using c = ascolto.AcceptTcpClient(), r As New StreamReader(c.GetStream(), Text.Encoding.ASCII)
                                               Dim s = r.ReadToEnd()
                                               SyncLock ricevuto
                                                   ricevuto.Append(s)
                                               End SyncLock
                                           End Using
                                       Loop
                                   Catch ex As Exception
                                   End Try
                               End Sub)
        Try
            azione()
            Thread.Sleep(500)
        Finally
            ascolto.Stop()
            t.Wait(2000)
            Conn.Execute("update parametriperpc set ethernet=0,ipaddressecr='',portaecr='',custom=0,xonxoff=0 where identificativopc=" & IdentificativoPc)
        End Try
        SyncLock ricevuto
            Return ricevuto.ToString
        End SyncLock
    End Function

    ' Esegue l'azione rispondendo ai messaggi (MsgBox) con la risposta data e confermando la
    ' password di amministratore (frmlogin1); restituisce i testi dei messaggi.
    Function ConMessaggi(azione As Action, Optional risposta As DialogResult = DialogResult.OK) As List(Of String)
        Dim testi As New List(Of String)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each f In Application.OpenForms.Cast(Of Form).ToList
                                       If Not f.Visible Then Continue For
                                       If f.GetType.Name.Contains("MessageBox") Then
                                           testi.Add(Convert.ToString(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f)))
                                           f.DialogResult = risposta
                                       ElseIf TypeOf f Is frmlogin1 Then
                                           CType(f, frmlogin1).password.Text = ParametriObj.PasswordAmm & ""
                                           CType(f, frmlogin1).btn_conferma.PerformClick()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            azione()
        Finally
            timer.Dispose()
        End Try
        Return testi
    End Function

    ' Apre (con ShowDialog) quel che fa azione, e passa la maschera modale di tipo T a leggi, poi la chiude.
    Sub ConMaschera(Of T As Form)(azione As Action, leggi As Action(Of T))
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault
                                   If f Is Nothing Then Exit Sub
                                   timer.Stop()
                                   Try
                                       leggi(f)
                                   Finally
                                       f.Close()
                                   End Try
                               End Sub
        timer.Start()
        Try
            azione()
        Finally
            timer.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Esegue l'azione e chiude ogni maschera che apre, annotandone il tipo; frmlogin1 riceve la
    ''' password di amministratore (vuota nel database di prova).
    ''' </summary>
    Function MaschereAperte(azione As Action) As List(Of String)
        Dim aperte As New List(Of String)
        Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).ToList
                                   If Not f.Modal Then Continue For
                                   aperte.Add(f.GetType.Name)
                                   If TypeOf f Is frmlogin1 Then
                                       CType(f, frmlogin1).password.Text = ParametriObj.PasswordAmm & ""
                                       CType(f, frmlogin1).btn_conferma.PerformClick()
                                   Else
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            azione()
        Finally
            t.Dispose()
        End Try
        Return aperte
    End Function

    ''' <summary>Un server SMTP minimo: accetta un messaggio e ne restituisce il dialogo.</summary>
    Function RiceviMessaggio(ascolto As Net.Sockets.TcpListener) As String
        Dim testo As New Text.StringBuilder
        Using client = ascolto.AcceptTcpClient(), flusso = client.GetStream(), r As New StreamReader(flusso), w As New StreamWriter(flusso) With {.AutoFlush = True, .NewLine = vbCrLf}
            w.WriteLine("220 localhost SMTP")
            Do
                Dim riga = r.ReadLine()
                If riga Is Nothing Then Exit Do
                testo.AppendLine(riga)
                Dim comando = riga.ToUpperInvariant
                If comando = "DATA" Then
                    w.WriteLine("354 invio")
                    Do
                        riga = r.ReadLine()
                        If riga Is Nothing OrElse riga = "." Then Exit Do
                        testo.AppendLine(riga)
                    Loop
                    w.WriteLine("250 accettato")
                ElseIf comando = "QUIT" Then
                    w.WriteLine("221 ciao")
                    Exit Do
                Else
                    w.WriteLine("250 localhost")
                End If
            Loop
        End Using
        Return testo.ToString
    End Function
    ' Mostra la finestra di scelta file e la chiude con il file dato, mentre gira azione.
    Sub ConFile(dialogo As FileDialog, file As String, azione As Action)
        Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.GetType().Assembly Is GetType(Form).Assembly AndAlso Not x.GetType().Name.Contains("MessageBox"))
                               If d Is Nothing Then Exit Sub
                               t.Stop()
                               dialogo.FileName = file
                               d.DialogResult = DialogResult.OK
                               d.Close()
                           End Sub
        t.Start()
        Try
            azione()
        Finally
            t.Dispose()
        End Try
    End Sub

    ' Apre la lista dal pulsante Scarico-Emissione doc. (o Carico) di frmmenu (modale), vi esegue fai, poi la chiude.
    Sub DallaLista(fai As Action(Of frmArticoloscarico), Optional carico As Boolean = False)
        Dim menu As New frmmenu
        Dim errore As Exception = Nothing
        Dim fatto As Boolean = False
        Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               If fatto Then Exit Sub
                               Dim f = Application.OpenForms.OfType(Of frmArticoloscarico).FirstOrDefault(Function(x) x.Visible)
                               If f Is Nothing Then Exit Sub
                               fatto = True
                               Try
                                   fai(f)
                               Catch ex As Exception
                                   errore = ex
                               End Try
                               f.Close()
                           End Sub
        t.Start()
        If carico Then menu.ToolStripButton2.PerformClick() Else menu.ToolStripButton4.PerformClick()
        t.Dispose()
        menu.Dispose()
        If errore IsNot Nothing Then Throw New Exception(errore.ToString())
        Assert.True(fatto)
    End Sub

End Module
