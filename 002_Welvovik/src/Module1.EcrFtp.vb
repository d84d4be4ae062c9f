' Sends lists of command strings to a cash register over a serial port or TCP, taking the settings
' from the per-PC parameters, and logs the bytes the register sends back; it also merges PDF
' files, uploads files by FTP and picks a daily random number. SendDataToEcr reads the
' parametriperpc row for IdentificativoPc and checks its seriale and ethernet flags. By those
' flags it writes to the serial port or passes the list to one of three TCP paths, two of which
' are the other send methods here. While the port is open, its DataReceived handler appends a hex
' log. The FTP credentials, the Parametri recordset and ParametriPerPCObj must be filled in before
' the methods that read them run.
Imports System.IO
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Threading
Imports ADODB
Imports Newtonsoft.Json

Partial Friend Module Module1

    ''' <summary>
    ''' Warehouse number used to filter the storico history in Calcoloscontrinovincente.
    ''' </summary>
    Public MagazzinoMain As Integer

    ''' <summary>
    ''' Default FTP host, user and password for both upload functions; PDAftpInviofile may replace
    ''' them per call.
    ''' </summary>
    Public indirizzoftp As String

    Public nomeutenteftp As String

    Public passwordftp As String

    ''' <summary>
    ''' In-memory copy of the per-PC parameters, read by SendDataToEcrEth instead of the database
    ''' row; it must be loaded before that method runs.
    ''' </summary>
    Public ParametriPerPCObj As Welvovik0.ParametriPerPC

    ''' <summary>
    ''' Must already be open and positioned on a record, since the PDA FTP override and the daily
    ''' draw read fields from it without opening it.
    ''' </summary>
    Public Parametri As ADODB.Recordset

    ''' <summary>
    ''' Declared WithEvents so MScomm1_DataReceived runs whenever bytes arrive while SendDataToEcr
    ''' has the port open.
    ''' </summary>
    Private WithEvents mscomm1 As New System.IO.Ports.SerialPort

    ''' <summary>
    ''' The serial and ethernet blocks are separate Ifs, so a row with both flags set sends the same
    ''' command list over both links, serial first.
    ''' </summary>
    Public Sub SendDataToEcr(ByVal ListaComandi As List(Of String))

        Dim rsp As New Recordset
        Dim PorteCOMM() As String
        Dim Trascorso, D As TimeSpan
        Dim XX As Integer
        rsp.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        Dim ParametriPerPCObjB As New Welvovik0.ParametriPerPCB
        ' The parametriperpcB column holds JSON; its flags choose the TCP variant and its
        ' RitardoInvioECR sets the delay between commands.
        ParametriPerPCObjB = JsonConvert.DeserializeObject(Of Welvovik0.ParametriPerPCB)(rsp.Fields("parametriperpcB").Value.ToString)

        If rsp.Fields("seriale").Value Then
            ' An empty result from PortaCommValida is treated as "no port configured" and ends the
            ' whole call, so the ethernet block is skipped too.
            If PortaCommValida((rsp.Fields("CommXonXoffPorta").Value.ToString.Trim)) = "" Then
                MsgBox("Nessuna porta com indicata", vbExclamation)
                rsp.Close()
                Exit Sub
            End If
            Dim ret As String
            ret = ""
            Dim buffer As String
            buffer = ""

            Try

                mscomm1.PortName = PortaCommValida((rsp.Fields("CommXonXoffPorta").Value.ToString.Trim))
                ' The speed field holds four comma-separated parts: baud, parity letter, data bits
                ' and stop bits, e.g. "9600,N,8,1". With only "9600,N,8", reading PorteCOMM(3)
                ' throws before Open, and the Catch below shows the message.
                PorteCOMM = Split(rsp.Fields("CommXonXoffVelocità").Value.ToString.Trim, ",")
                mscomm1.BaudRate = CInt(PorteCOMM(0))
                ' A parity letter other than N, E or O leaves the port's current parity setting
                ' unchanged.
                Select Case PorteCOMM(1)
                    Case "N"
                        mscomm1.Parity = System.IO.Ports.Parity.None
                    Case "E"
                        mscomm1.Parity = System.IO.Ports.Parity.Even
                    Case "O"
                        mscomm1.Parity = System.IO.Ports.Parity.Odd
                End Select
                mscomm1.DataBits = CInt(PorteCOMM(2))
                ' The fourth field is the stop bits.
                mscomm1.StopBits = CType(CInt(PorteCOMM(3)), System.IO.Ports.StopBits)
                mscomm1.Open()

                ' Clears any output still queued on the port so only this command list is
                ' transmitted.
                mscomm1.DiscardOutBuffer()

                For XX = 0 To ListaComandi.Count - 1
                    mscomm1.Write(ListaComandi.Item(XX))
                    ' With echo enabled, the register is listened to after each command for up to
                    ' 20 seconds, or until it stays silent for 100 ms.
                    If rsp.Fields("ecoecr").Value Then
                        D = My.Computer.Clock.LocalTime.TimeOfDay
                        Do
                            Trascorso = My.Computer.Clock.LocalTime.TimeOfDay.Subtract(D)
                            ' Elapsed time is rebuilt from minutes and seconds only, so the loop
                            ' ends once 20 whole seconds have passed since the command was
                            ' written.
                            If (Trascorso.Minutes * 60 + Trascorso.Seconds) >= 20 Then
                                Exit Do
                            End If
                            Thread.Sleep(20)
                            mscomm1.ReadTimeout = 100
                            Dim chargo As Integer 'Contiene il codice ascii del carattere letto
                            ' ReadChar waits at most 100 ms. If nothing arrives in that time
                            ' it throws TimeoutException: the register has gone quiet, so
                            ' listening ends and the next command is sent.
                            Try
                                chargo = mscomm1.ReadChar
                            Catch exTimeout As TimeoutException
                                Exit Do
                            End Try
                            ' Each arrival of character code 3, 7, 21 or 24 is answered at once
                            ' with a single character of code 6, and listening continues.
                            If chargo = 3 Or chargo = 7 Or chargo = 21 Or chargo = 24 Then mscomm1.Write(Chr(6))
                        Loop
                    End If
                Next
                mscomm1.Close()
            Catch ex As Exception
                ' Any failure while configuring, opening or writing closes the port, if it was
                ' opened, so the next call can open it again.
                If mscomm1.IsOpen Then mscomm1.Close()
                MsgBox(ex.Message, vbCritical)
            End Try
        End If

        If rsp.Fields("ethernet").Value Then
            Dim client As TcpClient = Nothing

            ' Three TCP variants: the JSON flag picks SendDataToEcrEthVersione1. Otherwise
            ' Unicaconnessioneecr false picks SendDataToEcrEth, and true uses the ECRPrinter path
            ' below.
            If ParametriPerPCObjB.SendDataToEcrEthVersione1 Then
                SendDataToEcrEthVersione1(ListaComandi)
            Else
                If Not rsp.Fields("Unicaconnessioneecr").Value Then
                    SendDataToEcrEth(ListaComandi)
                Else

                    If rsp.Fields("ipaddressecr").Value.ToString.Trim = "" Then
                        MsgBox("Nessun indirizzo IP indicato", vbExclamation)
                        rsp.Close()
                        Exit Sub
                    End If
                    If rsp.Fields("portaecr").Value.ToString.Trim = "" Then
                        MsgBox("Nessuna porta indicata", vbExclamation)
                        rsp.Close()
                        Exit Sub
                    End If
                    ' The address is pinged before the connection is tried, and an unreachable
                    ' register stops the call with a message.
                    If Not My.Computer.Network.Ping(rsp.Fields("ipaddressecr").Value) Then
                        MsgBox("Impossibile raggiungere l'indirizzo " & rsp.Fields("ipaddressecr").Value, vbExclamation)
                        rsp.Close()
                        Exit Sub
                    End If

                    Dim printer As New ECRPrinter(rsp.Fields("ipaddressecr").Value, CInt(rsp.Fields("portaecr").Value))
                    If printer.Connect() Then

                        Console.WriteLine("Connesso al registratore di cassa.")
                        For XX = 0 To ListaComandi.Count - 1
                            Dim B0 As String = ListaComandi.Item(XX)

                            ' Each command waits first: 500 ms by default, or RitardoInvioECR when
                            ' it isn't zero. For example, 200 with five commands sleeps 1 second
                            ' in total before the last one goes out.
                            Dim N1 As Integer = 500 '' in millisecondi
                            If Not ParametriPerPCObjB.RitardoInvioECR = 0 Then N1 = ParametriPerPCObjB.RitardoInvioECR
                            Call Thread.Sleep(N1)

                            If Not printer.SendCommand(B0) Then

                            End If
                        Next
                        printer.Close()
                    Else
                        Console.WriteLine("Impossibile connettersi al registratore di cassa.")
                    End If
                End If
            End If
        End If
        ' Runs on every path that reaches the end, including after the serial Catch, so the
        ' recordset is always released there.
        rsp.Close()

    End Sub

    ''' <summary>
    ''' Sends every command back to back as ASCII bytes, with no delay, no line ending added and no
    ''' reply read.
    ''' </summary>
    Public Sub SendDataToEcrEthVersione1(ByVal ListaComandi As List(Of String))

        Dim rsp As New Recordset
        Dim yy As Integer
        rsp.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        If rsp.Fields("ipaddressecr").Value.ToString.Trim = "" Then
            MsgBox("Nessun indirizzo IP indicato", vbExclamation)
            rsp.Close()
            Exit Sub
        End If
        If rsp.Fields("portaecr").Value.ToString.Trim = "" Then
            MsgBox("Nessuna porta indicata", vbExclamation)
            rsp.Close()
            Exit Sub
        End If

        Using client As New TcpClient()
            Try
                ' Lets the window handle pending messages before Connect blocks the UI thread.
                Application.DoEvents()
                client.Connect(rsp.Fields("ipaddressecr").Value, rsp.Fields("portaecr").Value)
            Catch ex As Exception
                MsgBox("Connessione fallita!" & vbCrLf & ex.Message, vbCritical, "Errore")
                rsp.Close()
                Exit Sub
            End Try

            ' Verifica se la connessione è stata stabilita
            If Not client.Connected Then
                MsgBox("Impossibile connettersi al ECR", vbCritical)
                rsp.Close()
                Exit Sub
            End If

            ' The ping runs only after the connection succeeded; if it fails, the Using blocks
            ' dispose of the open client.
            If Not My.Computer.Network.Ping(rsp.Fields("ipaddressecr").Value) Then
                MsgBox("Impossibile raggiungere l'indirizzo " & rsp.Fields("ipaddressecr").Value, vbExclamation)
                rsp.Close()
                Exit Sub
            End If

            Using stream As NetworkStream = client.GetStream()

                For yy = 0 To ListaComandi.Count - 1
                    ' ASCII encoding turns any character outside 0-127 into '?'.
                    Dim DA() As Byte = System.Text.Encoding.ASCII.GetBytes(ListaComandi(yy))
                    stream.Write(DA, 0, DA.Length)
                    stream.Flush()
                Next
            End Using
        End Using
        rsp.Close()
    End Sub
    ''' <summary>
    ''' Works from ParametriPerPCObj rather than re-reading the database, so settings changed in the
    ''' table after that object was loaded are not seen here.
    ''' </summary>
    Public Sub SendDataToEcrEth(ByVal ListaComandi As List(Of String))

        Dim ParametriPerPCObjB As New Welvovik0.ParametriPerPCB
        ParametriPerPCObjB = JsonConvert.DeserializeObject(Of Welvovik0.ParametriPerPCB)(ParametriPerPCObj.ParametriPerPCB)

        Dim yy As Integer

        If ParametriPerPCObj.ipaddressecr.Trim = "" Then
            MsgBox("Nessun indirizzo IP indicato", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        If ParametriPerPCObj.portaecr.Trim = "" Then
            MsgBox("Nessuna porta indicata", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Using client As New TcpClient()
            Try
                Application.DoEvents()
                ' portaecr is a string converted to a port number on the call, so a non-numeric
                ' value throws and is reported by the Catch.
                client.Connect(ParametriPerPCObj.ipaddressecr, ParametriPerPCObj.portaecr)
            Catch ex As Exception
                MsgBox("Connessione fallita!" & vbCrLf & ex.Message, vbCritical, "Errore")
                Exit Sub
            End Try

            ' Verifica se la connessione è stata stabilita
            If Not client.Connected Then
                MsgBox("Impossibile connettersi al ECR", vbCritical)
                Exit Sub
            End If

            If Not My.Computer.Network.Ping(ParametriPerPCObj.ipaddressecr) Then
                MsgBox("Impossibile raggiungere l'indirizzo " & ParametriPerPCObj.ipaddressecr, vbExclamation)
                Exit Sub
            End If

            Using stream As NetworkStream = client.GetStream()
                For yy = 0 To ListaComandi.Count - 1
                    '' IN MILLISECONDI
                    Dim N1 As Integer = 0

                    ' Unlike the ECRPrinter path in SendDataToEcr, the default delay here is 0, so
                    ' with RitardoInvioECR at 0 the commands go out with no pause.
                    If Not ParametriPerPCObjB.RitardoInvioECR = 0 Then N1 = ParametriPerPCObjB.RitardoInvioECR
                    Call Thread.Sleep(N1)
                    ' EnterEcr appends CR LF to each command before it is encoded.
                    Dim DA() As Byte = System.Text.Encoding.ASCII.GetBytes(ListaComandi(yy) & IIf(ParametriPerPCObj.EnterEcr, vbCrLf, ""))
                    stream.Write(DA, 0, DA.Length)
                    If ParametriPerPCObj.EcoEcr Then

                        ' The array's upper bound is 1024, so it holds 1025 bytes; a single Read
                        ' takes whatever is available up to that, and it blocks until the register
                        ' sends something or closes the connection.
                        Dim responseBytes As Byte() = New Byte(1024) {}
                        Dim responseString As String = String.Empty
                        Dim bytesRead As Integer = stream.Read(responseBytes, 0, responseBytes.Length)
                        If bytesRead > 0 Then
                            responseString = System.Text.Encoding.ASCII.GetString(responseBytes, 0, bytesRead)
                        End If
                    End If
                Next
            End Using
        End Using

    End Sub
    ''' <summary>
    ''' Text that isn't four dot-separated numeric parts is resolved through DNS, and only the first
    ''' address returned is kept. Dotted numeric text is parsed directly. Lookup or parse errors go
    ''' to the caller, since there's no Try here.
    ''' </summary>
    Public Function GetIPfromHostName(IPorHostName As String) As System.Net.IPAddress
        Dim returnAddress As Net.IPAddress
        If (IPorHostName.Split("."c).Count <> 4 OrElse Not IsNumeric(IPorHostName.Split("."c)(0)) OrElse Not IsNumeric(IPorHostName.Split("."c)(1)) OrElse Not IsNumeric(IPorHostName.Split("."c)(2))) _
                    OrElse Not IsNumeric(IPorHostName.Split("."c)(3)) Then
            'Get an IPHostEntry's IP address from the address list.
            'If you had a host name, this is how you'd get its IP.
            Dim hostInfo As Net.IPHostEntry
            hostInfo = Net.Dns.GetHostEntry(IPorHostName)
            returnAddress = hostInfo.AddressList(0)
        Else
            returnAddress = Net.IPAddress.Parse(IPorHostName)
        End If
        Return returnAddress
    End Function

    ''' <summary>
    ''' Appends one timestamp line and one line of space-separated hex byte values per event. It
    ''' uses file number 1 and opens and closes the file on each call.
    ''' </summary>
    Private Sub MScomm1_DataReceived(ByVal sender As Object,
                                 ByVal e As SerialDataReceivedEventArgs) Handles mscomm1.DataReceived

        Dim x As SerialPort = CType(sender, SerialPort)

        FileOpen(1, My.Application.Info.DirectoryPath & "\" & "assets" & "\" & "logecr.txt", OpenMode.Append, OpenAccess.Write)
        PrintLine(1, Now)

        Dim arrBytes As Short
        arrBytes = mscomm1.BytesToRead
        Dim Data() As Byte
        ' With BytesToRead at 0, ReDim Data(-1) makes an empty array, so only the timestamp and an
        ' empty line get written.
        ReDim Data(arrBytes - 1)
        Dim x0 As Integer
        mscomm1.Read(Data, 0, arrBytes)
        For x0 = 0 To Data.Length - 1
            Print(1, giust(Hex(Data(x0)), "0", 2) & " ")
        Next
        PrintLine(1, "") ' termina con un vbCrLf
        FileClose(1)

    End Sub

    ''' <summary>
    ''' Merges only when more than one path is given; with zero or one it returns False and creates
    ''' no output file.
    ''' </summary>
    Public Function MergePdfFiles(ByVal pdfFiles As String(), ByVal outputPath As String) As Boolean

        Dim stato_exe As Boolean = False
        Dim num_doc As Integer = 0
        Dim cont_doc As Integer = 0
        Dim nome_doc As String
        Dim rpdf_in As iTextSharp.text.pdf.PdfReader = Nothing
        Dim num_pagine As Integer = 0
        Dim rdoc As iTextSharp.text.Document = Nothing
        Dim rwriter As iTextSharp.text.pdf.PdfWriter = Nothing
        Dim rcontent As iTextSharp.text.pdf.PdfContentByte = Nothing
        Dim refpage As iTextSharp.text.pdf.PdfImportedPage = Nothing
        Dim rpagerotation As Integer = 0
        Dim fsOut As FileStream = Nothing

        Try

            num_doc = pdfFiles.Length

            If num_doc > 1 Then
                ' leggo il primo documento
                nome_doc = pdfFiles(cont_doc)
                rpdf_in = New iTextSharp.text.pdf.PdfReader(nome_doc)
                num_pagine = rpdf_in.NumberOfPages

                ' The first page of the first file sets the starting page size, with 18-point
                ' margins on every side.
                rdoc = New iTextSharp.text.Document(rpdf_in.GetPageSizeWithRotation(1), 18, 18, 18, 18)
                fsOut = New FileStream(outputPath, FileMode.Create)
                rwriter = iTextSharp.text.pdf.PdfWriter.GetInstance(rdoc, fsOut)
                With rdoc
                    .Open()
                End With
                rcontent = rwriter.DirectContent

                Do While cont_doc < num_doc

                    Dim pageNum As Integer = 0
                    Do While pageNum < num_pagine
                        pageNum = pageNum + 1

                        ' The size is set before NewPage so that each output page takes the size
                        ' of its source page, rotation included.
                        rdoc.SetPageSize(rpdf_in.GetPageSizeWithRotation(pageNum))
                        rdoc.NewPage()
                        refpage = rwriter.GetImportedPage(rpdf_in, pageNum)
                        rpagerotation = rpdf_in.GetPageRotation(pageNum)

                        ' Source pages rotated 90 or 270 degrees are placed with a turning
                        ' transform so their content keeps its orientation. Any other rotation is
                        ' copied unchanged.
                        If rpagerotation = 90 Then
                            ' Ruota di +90 gradi il contenuto della pagina
                            rcontent.AddTemplate(refpage, 0, -1, 1, 0, 0, rpdf_in.GetPageSizeWithRotation(pageNum).Height)
                        ElseIf rpagerotation = 270 Then
                            ' Ruota di -90 gradi il contenuto della pagina
                            rcontent.AddTemplate(refpage, 0, 1, -1, 0, rpdf_in.GetPageSizeWithRotation(pageNum).Width + 60, -30) ' ('+' 60 magheggio di tentativi!!!)
                        Else
                            ' Mantieni l'orientamento originale
                            rcontent.AddTemplate(refpage, 1, 0, 0, 1, 0, 0)
                        End If

                    Loop

                    cont_doc = cont_doc + 1
                    If cont_doc < num_doc Then
                        ' FreeReader writes out the data imported from the finished file before
                        ' its reader is closed and the next file is opened.
                        rwriter.FreeReader(rpdf_in)
                        rpdf_in.Close()
                        rpdf_in = Nothing
                        nome_doc = pdfFiles(cont_doc)
                        rpdf_in = New iTextSharp.text.pdf.PdfReader(nome_doc)
                        num_pagine = rpdf_in.NumberOfPages
                    End If

                Loop
                ' Closing the document completes the output PDF; success is reported only after
                ' every file has been copied.
                rdoc.Close()
                stato_exe = True
            End If

        Catch ex As Exception
            ' On any error, the open reader and output stream are closed and False is returned.
            If rpdf_in IsNot Nothing Then rpdf_in.Close()
            If fsOut IsNot Nothing Then fsOut.Close()
            Return False
        End Try

        Return stato_exe
    End Function

    ''' <summary>
    ''' Uses the module-level FTP settings. True means the local file existed and Upload returned
    ''' without throwing; a missing source file gives False with no connection made.
    ''' </summary>
    Public Function ftpInviofile(ByVal sourcefile As String, ByVal destinazione As String, Optional ByVal progressbar1 As ProgressBar = Nothing) As Boolean
        Dim remotepath1, remotepath2 As String
        Dim ftp1 As Utilities.FTP.FTPclient

        remotepath1 = ""
        remotepath2 = ""

        ftp1 = New Utilities.FTP.FTPclient
        ftp1.Username = nomeutenteftp
        ftp1.Hostname = indirizzoftp
        ftp1.Password = passwordftp

        If IO.File.Exists(sourcefile) Then
            ftp1.Upload(sourcefile, destinazione, progressbar1)
            Return True
        Else
            Return False
        End If
    End Function

    Public Function PDAftpInviofile(ByVal sourcefile As String, ByVal destinazione As String, Optional ByVal progressbar1 As ProgressBar = Nothing) As Boolean
        Dim remotepath1, remotepath2 As String
        Dim ftp1 As Utilities.FTP.FTPclient

        remotepath1 = ""
        remotepath2 = ""

        ftp1 = New Utilities.FTP.FTPclient
        ftp1.Username = nomeutenteftp
        ftp1.Hostname = indirizzoftp
        ftp1.Password = passwordftp

        ' A non-blank PDaFTPIndirizzo replaces host, user and password together; with it blank,
        ' the module-level settings stay in force.
        If Parametri.Fields("PDaFTPIndirizzo").Value.ToString.Trim <> "" Then
            ftp1.Hostname = Parametri.Fields("PDaFTPIndirizzo").Value.ToString.Trim
            ftp1.Username = Parametri.Fields("PDaFTPNomeUtente").Value.ToString.Trim
            ftp1.Password = Parametri.Fields("PDaFTPPassword").Value.ToString.Trim
        End If

        If IO.File.Exists(sourcefile) Then
            ftp1.Upload(sourcefile, destinazione, progressbar1)
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Stores today's random number in estrazionegiornaliera, drawn between dalnumero and the
    ''' maximum set in the parameters.
    ''' </summary>
    Public Sub Calcoloscontrinovincente(Optional dalnumero As Integer = 1)
        Dim rs As New Recordset
        Dim rs1 As New Recordset
        rs1.Open("Select * from estrazionegiornaliera where data=curdate()", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' Creates today's row with numero 0 when it's missing, so the update at the end always
        ' finds a row to change.
        If rs1.BOF Then Conn.Execute("insert into estrazionegiornaliera (data,numero) values(curdate(),0)")
        rs1.Close()
        ' Returns, for each of the last seven days before today that had sales in this warehouse,
        ' that day's highest operation number.
        rs.Open("select data,max(noperazione) as n from storico where magazzino=" & MagazzinoMain & " and data<curdate() and data<curdate() and  data>=DATE_ADD(curdate(),INTERVAL -7 DAY) and tipomov=1 group by data having max(noperazione)>0 ", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        Dim cont, mx, mass, x As Integer
        cont = 0
        x = 0
        mass = 0
        Do While Not rs.EOF
            x = x + 1
            mass = mass + rs.Fields("n").Value
            rs.MoveNext()
        Loop
        rs.Close()
        If x > 0 Then cont = mass / x
        If cont = 0 Then cont = 200
        If cont < dalnumero Then cont = dalnumero + 50
        ' The upper bound of the draw is taken from the parameters record.
        cont = Parametri.Fields("EstrazionescaricogiornalieroMaxNumero").Value
        Randomize()
        ' Rnd is in [0,1), so the result runs from dalnumero to cont. With dalnumero 10 and cont
        ' 50, 9 plus Int(Rnd*41+1) gives 10 to 50.
        mx = ((dalnumero - 1) + Int((Rnd() * (cont - (dalnumero - 1)) + 1)))
        Conn.Execute("update estrazionegiornaliera set numero=" & mx & "  where data=curdate()")

    End Sub
End Module
