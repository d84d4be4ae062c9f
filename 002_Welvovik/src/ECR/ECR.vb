' Turns a list of sale rows (Venditas) into command strings for a cash register and sends them
' over a serial port or TCP. There are three command dialects, each built by its own builder.
' PopolaVentitas reads the rows of one register and sub-register from the vendite table and maps
' each row's VAT code to a department. TotaleScontrino sums the rows minus the receipt discount,
' and the builders use it for fidelity points, total-only receipts and the cash check. A caller
' sets Venditas and the payment fields, calls one builder, then passes the resulting list to
' SendDataToEcr.
Imports System.Windows.Forms
Imports System.Data
Imports System.IO.Ports
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Data.Common
Imports Welvovik.ECR
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports System.Security.Cryptography

Namespace ECR
''' <summary>
''' Per-receipt state lives in public fields that callers fill before calling a builder. No method
''' here resets them, so values carry over to the next receipt unless the caller clears them.
''' </summary>
Public Class ECR
    ''' <summary>
    ''' Rows of the current receipt. When this is Nothing, every builder returns an empty list and
    ''' TotaleScontrino returns 0.
    ''' </summary>
    Public Venditas As List(Of Vendita)

    ''' <summary>
    ''' Cash tendered. StampaScontrinoDitron sends it as IMP only when above zero.
    ''' StampaScontrinoXonXoff sends it only when it exceeds the total. StampaScontrinoXonXoffPlus
    ''' always writes it into the payment record.
    ''' </summary>
    Public Contanti As Decimal = 0
    ''' <summary>
    ''' Receipt-level discount in currency units, subtracted in TotaleScontrino. Each builder treats
    ''' its sign differently; see the discount steps below.
    ''' </summary>
    Public Sconto As Decimal = 0
    Public CodiceFiscale As String = ""
    Public CodiceLotteria As String = ""
    ''' <summary>
    ''' Payment code. StampaScontrinoDitron maps it to its own numbering, while both XonXoff
    ''' builders write it unchanged.
    ''' </summary>
    Public TipoPagamento As Integer = 0


    Public Fidelity As String = ""
    Public PrefissoCodiceBarreFidelity As String = ""
    ''' <summary>
    ''' Used as a divisor: points equal the integer part of (total minus FidelitySpesaMinima)
    ''' divided by this value.
    ''' </summary>
    Public PuntoAssegnatoAEuroDiSpesa As Decimal = 0
    Public FidelitySpesaMinima As Decimal = 0
    ''' <summary>
    ''' Printed as the month total in the fidelity summary of StampaScontrinoXonXoff.
    ''' </summary>
    Public FidelityTotaleSpesaAccumulato As Decimal = 0

    Public PuntoVendita As String = ""
    ''' <summary>
    ''' Stored with each fidelity insert and sent to the web service as the receipt number.
    ''' </summary>
    Public NOperazione As Integer = 0

    Public Seriale As Boolean = False
    Public CommXonXoffPorta As String = ""
    ''' <summary>
    ''' Expected as "baud,parity,databits,stopbits". SendDataToEcr splits it on commas and reads
    ''' four fields.
    ''' </summary>
    Public CommXonXoffVelocita As String = "9600,n,8,1"
    ''' <summary>
    ''' When True, StampaScontrinoXonXoff emits a single generic line carrying the whole total
    ''' instead of the item lines.
    ''' </summary>
    Public ScontrinoTotaleEcr As Boolean = False
    ''' <summary>
    ''' When True, StampaScontrinoXonXoff prints the full price when it is higher and adds the
    ''' difference as a discount line.
    ''' </summary>
    Public ScontrinoaPrezziInteri As Boolean = False

    ''' <summary>
    ''' Checked after the serial path in SendDataToEcr, so with both flags set the same commands go
    ''' out on both transports.
    ''' </summary>
    Public Ethernet As Boolean = False
    Public IPAddressEcr As String = ""
    Public PortaEcr As Integer = 0


    ''' <summary>
    ''' Opened and closed within each SendDataToEcr call; it stays closed between calls.
    ''' </summary>
    Private WithEvents mscomm1 As New SerialPort

    '<summary>
    'XCollezione comandi User
    Public Function StampaScontrinoDitron() As List(Of String)
        ' Order of output: a header once, one VEND line per row with an optional per-row discount,
        ' the receipt discount, SUBT, CHIUS with payment, then fidelity attachment lines and a
        ' closing Clear.
        Dim Collezione As New List(Of String)
        Dim PrimoPassaggio As Boolean = False
        Dim xDes As String = ""
        Dim xReso As String = ""
        Dim Importo As Decimal
        Dim ImportoS As Decimal
        ' With an empty, non-Nothing list the loop never runs, so no header is written but SUBT
        ' and CHIUS are still added.
        If IsNothing(Venditas) Then Return Collezione
        For Each Riga As Vendita In Venditas
            ' The header is written on the first iteration even when that row is then skipped by
            ' the checks below.
            If PrimoPassaggio = False Then

                Collezione.Add("Clear")
                '----------
                'CF su Testata
                Collezione.Add("Chiave REG")
                Collezione.Add("INP TERM = TSAPCA")
                Collezione.Add("INP NUM = 1, TERM = TSOPER")

                ' Fiscal code and lottery code are each sent only when non-empty, as an input step
                ' followed by a quoted alphanumeric value.
                If CodiceFiscale <> "" Then
                    Collezione.Add("INP TERM=61")
                    Collezione.Add("INP ALFA ='" & CodiceFiscale & "', TERM = 49")
                End If
                If CodiceLotteria <> "" Then
                    Collezione.Add("INP TERM=167")
                    Collezione.Add("INP ALFA ='" & CodiceLotteria & "', TERM = 145")
                End If
            End If
            PrimoPassaggio = True

            ' Rows with zero price, zero department or zero quantity produce no command at all.
            If Riga.Prezzo = 0 Then Continue For
            If Riga.Reparto = 0 Or Riga.Quantita = 0 Then Continue For
            Dim xCarTes As String = ""
            ''-----------------------

            xCarTes = xCarTes & "VEND "


            xDes = Funzioni.RimuoviCaratteriSpeciali(Riga.Descrizione)

            ' A negative price is sent as a return with QTY=1 and the line total as PREZZO. For
            ' example, quantity 2 at -3.50 gives 7.00, which becomes 700 when SFormato yields two
            ' decimals.
            If Riga.Prezzo < 0 Then
                xReso = "1"
                Importo = Riga.Quantita * Riga.PrezzoScontato
                ' The formatted amount has its separators removed and is assigned back to a
                ' Decimal. A string such as "050" therefore ends up as 50, so the integer value is
                ' kept and leading zeros are dropped.
                ImportoS = Replace(Replace(Format(System.Math.Abs(Importo), SFormato), ",", ""), ".", "")
                xCarTes = xCarTes & "REP=" & Riga.Reparto & ",PREZZO=" & ImportoS & ",DES='" & xDes & "',RESO=1,QTY=1"
            ElseIf Riga.Quantita < 0 Then
                xReso = "1"
                Importo = Riga.PrezzoScontato
                ImportoS = Replace(Replace(Format(System.Math.Abs(Importo), SFormato), ",", ""), ".", "")
                xCarTes = xCarTes & "REP=" & Riga.Reparto & ",PREZZO=" & ImportoS & ",DES='" & xDes & "',RESO=1,QTY=" & Int(System.Math.Abs(Riga.Quantita))
            ElseIf Not (Int(Riga.Quantita) = Riga.Quantita) Then
                Importo = Arrot(Riga.PrezzoScontato, NDec, 0)
                ImportoS = Replace(Replace(Format(System.Math.Abs(Riga.Quantita * Importo), SFormato), ",", ""), ".", "")

                xCarTes = xCarTes & "REP=" & Riga.Reparto & ",PREZZO=" & ImportoS & ",DES='" & xDes & "'"
            Else
                Importo = Arrot(Riga.PrezzoScontato, NDec, 0)
                ImportoS = Replace(Replace(Format(Importo, SFormato), ",", ""), ".", "")

                xCarTes = xCarTes & ("REP=" & Riga.Reparto & ",PREZZO=" & ImportoS & ",DES='" & xDes & "'," & IIf(Int(Riga.Quantita) <> 1, "QTY=" & Int(Riga.Quantita), ""))
            End If
            Collezione.Add(xCarTes)
            '------------------
            If Riga.ScontoValore > 0 Then
                Importo = Arrot(Riga.ScontoValore, NDec, 0)
                ImportoS = Replace(Replace(Format(System.Math.Abs(Importo), SFormato), ",", ""), ".", "")
                Collezione.Add("Sconto val=" & ImportoS)
            End If
            ''------------------
        Next
        ' The absolute value is sent, so a negative Sconto is also printed as a discount on the
        ' subtotal.
        If Sconto <> 0 Then
            ImportoS = Replace(Replace(Format(System.Math.Abs(Sconto), SFormato), ",", ""), ".", "")

            Collezione.Add("SCONTO VAL=" & ImportoS & ",SUBTOT")
        End If

        Collezione.Add("ALLEG ON")
        Collezione.Add("SUBT")
        Dim ImpString As String = ""
        ' Uses n2 in the current culture and then strips both separators. For example, 1,234.50
        ' becomes 123450.
        If Contanti > 0 Then ImpString = ",IMP=" & Contanti.ToString("n2").Replace(".", "").Replace(",", "")
        Dim TipoPagamentoEcr As Integer = 1
        ' Mapping from TipoPagamento to the register code: 2→3, 3→5, 5→4, 6 and 7→2; 1, 4 and any
        ' other value go to 1.
        Select Case TipoPagamento
            Case 1
                TipoPagamentoEcr = 1
            Case 2
                TipoPagamentoEcr = 3
            Case 3
                TipoPagamentoEcr = 5
            Case 4
                TipoPagamentoEcr = 1

            Case 5
                TipoPagamentoEcr = 4
            Case 6
                TipoPagamentoEcr = 2

            Case 7
                TipoPagamentoEcr = 2

            Case Else
                TipoPagamentoEcr = 1

        End Select
        Collezione.Add("CHIUS T=" & TipoPagamentoEcr & ImpString)


        ' Points are awarded only when the prefix, a positive rate and a card code are all set.
        ' The total used is TotaleScontrino, which already has the receipt discount subtracted.
        If PrefissoCodiceBarreFidelity <> "" And PuntoAssegnatoAEuroDiSpesa > 0 And Fidelity <> "" Then
            Dim CodiceCard As String = Fidelity
            ' Example: a total of 57.30, a minimum spend of 10 and a rate of 5 give Int(47.30 / 5)
            ' = 9 points.
            Dim PuntiNow As Integer = Int(CdblX((TotaleScontrino() - FidelitySpesaMinima)) / PuntoAssegnatoAEuroDiSpesa)
            If PuntiNow > 0 Then
                ' The previous balance is read before the insert, so Formatta (new points plus
                ' previous) is the balance after this sale.
                Dim PuntiPrecedenti As Integer = CdblX(PrimoCampoPrimoRecord("select sum(punti-puntiutilizzati) as t from fidelity where barcode='" & Rp(Fidelity) & "'", Conn))

                ' The database insert happens while the list is being built, before anything
                ' reaches the register. Calling the builder twice records the points twice.
                Conn.Execute("insert into fidelity (data,barcode,importo,punti,noperazione,puntovendita) values (now(),'" & Rp(Fidelity) & "'," & RValuta(TotaleScontrino()) & "," & RValuta(PuntiNow) & "," & NOperazione & ",'" & Rp(PuntoVendita) & "')")
                Dim Formatta As Integer = 0

                Formatta = PuntiNow + PuntiPrecedenti

                Collezione.Add("ALLEG RIGA='CARD " & CodiceCard & "'")
                Collezione.Add("ALLEG RIGA='Punti assegnati.: " & PuntiNow & "'")
                Collezione.Add("ALLEG RIGA='Punti accumulati: " & Formatta.ToString() & "'")
            End If
        End If

        ' Runs the web-service step. Its outcome does not change the returned list.
        BloccoSISA()

        ' A blank attachment line and ALLEG FINE close the section opened by ALLEG ON; the final
        ' Clear ends the command set.
        Collezione.Add("ALLEG RIGA=' ',OPZ=1")
        Collezione.Add("ALLEG FINE")

        Collezione.Add("Clear")
        Return Collezione
    End Function


    Public Sub BloccoSISA()

        Dim StatoPromoshops As Boolean = True
        ' The web-service step runs only when assets\promoshop.ini exists under the application
        ' directory, an internet connection is reported, and both the point of sale and the card
        ' are set.
        If Not IO.File.Exists(My.Application.Info.DirectoryPath & "\assets\promoshop.ini") Then
            StatoPromoshops = False

        End If

        If HaveInternetConnection() And StatoPromoshops = True And PuntoVendita <> "" And Fidelity <> "" Then
            Dim AzSisa As String = ""
            Dim xCard As String = Fidelity
            Dim PWSisa As String = ""
            ' The date and time are sent as yyyy-MM-dd%20HH:mm with seconds fixed to :00; the
            ' space is pre-encoded because the URL is built by plain concatenation.
            Dim xDate As String = Format(Now, "yyyy-MM-dd HH:mm").Replace(" ", "%20") & ":00"
            Dim xOperazione As String = NOperazione
            ' Assigning the Decimal total to a String uses the current culture, so the decimal
            ' separator depends on system settings.
            Dim Importo As String = TotaleScontrino()

            Dim PromoshopsIniStrin() As String = IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\assets\promoshop.ini")

            ' Reads the az_http and password_http keys from the ini lines through LeggiFileIni.
            AzSisa = LeggiFileIni(PromoshopsIniStrin, "az_http")
            PWSisa = LeggiFileIni(PromoshopsIniStrin, "password_http")

            If AzSisa = "" Or PWSisa = "" Then StatoPromoshops = False

            'add punti

            Dim xAux As String = AzSisa & Today.ToShortDateString() & PWSisa & xCard
            Dim hash As String = ""


            ' The sec parameter comes from GetMd5Hash over the az code, today's short date in the
            ' current culture, the password and the card, concatenated in that order.
            Using md5Hash As MD5 = MD5.Create()

                hash = GetMd5Hash(md5Hash, xAux)

            End Using

            Dim s As String = ""

            ' The query carries the az code, card, date, a fixed register number of 1, the
            ' operation number, the total and the hash. Values are concatenated without URL
            ' encoding.
            s = "http://serv.promoshops.it/assegna_punti_test.asp?ver=3.2&az=" & AzSisa & "&card=" & xCard & "&data_ora=" & xDate & "&cassa=1&scontrino=" & xOperazione & "&importo=" & Importo & "&sec=" & hash

            Dim client As New WebClient()
            Dim reply As String = ""
            Try
                ' Any exception clears StatoPromoshops and leaves reply empty, so the parsing
                ' below is skipped.
                reply = client.DownloadString(s)

            Catch ex As Exception
                StatoPromoshops = False
            End Try

            Dim myOk As String = ""
            Dim myPunti As String = ""
            Dim myPuntiPrec As String = ""
            Dim myEuro As String = ""
            ' The parse drops the first and last characters, splits the rest on commas, and takes
            ' the text after the first colon of each field with quotes removed. Field 0 is the
            ' status, 2 the previous points, 3 the points and 4 the balance; field 1 is not read.
            If StatoPromoshops = True And reply.Length > 5 Then

                reply = Mid(reply, 2, reply.Length - 2)
                Dim ListaParamU As String() = reply.Split(","c)

                If ListaParamU.Length > 0 Then myOk = ListaParamU(0).Split(":"c)(1).Trim.Replace("""", "")
                If ListaParamU.Length > 2 Then myPuntiPrec = ListaParamU(2).Split(":"c)(1).Trim.Replace("""", "")
                If ListaParamU.Length > 3 Then myPunti = ListaParamU(3).Split(":"c)(1).Trim.Replace("""", "")
                If ListaParamU.Length > 4 Then myEuro = ListaParamU(4).Split(":"c)(1).Trim.Replace("""", "")



                If myOk = "OK" Then
                    Dim xstringa As String = ""
                    xstringa = xstringa & "ALLEG RIGA='CARD " & xCard & "'" & vbNewLine
                    xstringa = xstringa & "ALLEG RIGA='PUNTI'" & vbNewLine
                    xstringa = xstringa & "ALLEG RIGA='    Precedenti: " & myPuntiPrec & "'" & vbNewLine
                    xstringa = xstringa & "ALLEG RIGA='    Punti: " & myPunti & "'" & vbNewLine
                    xstringa = xstringa & "ALLEG RIGA='    Saldo: " & myEuro & "'" & vbNewLine


                End If

            End If

        End If
    End Sub

    Public Sub SendDataToEcr(ListaComandi As List(Of String))
        Dim dbRS As New ADODB.Recordset

        Dim Vel As String()
        Dim PortIN As String
        Dim Velocita As String


        ' The serial path writes each command in order. Any failure from port setup to writing
        ' closes the port and shows the message, so no exception reaches the caller.
        If Seriale = True Then

            ' PortaCommValida returns an empty string only when the machine lists no serial ports.
            ' Otherwise it returns a valid name, falling back to the first port, so this message
            ' appears only when there are no ports at all.
            If PortaCommValida(CommXonXoffPorta.Trim) = "" Then
                MsgBox("Nessuna porta com indicata", vbExclamation)
                Exit Sub
            End If
            PortIN = ""
            Velocita = ""
            Try
                mscomm1.PortName = PortaCommValida(CommXonXoffPorta.Trim)
                Vel = Split(CommXonXoffVelocita.Trim, ",")
                ' The baud rate and, below, the data bits are implicitly converted from the split
                ' strings. A non-numeric field throws and lands in the Catch.
                mscomm1.BaudRate = Vel(0)
                ' Parity is set only for N, E or O; any other value leaves the port's current
                ' parity.
                Select Case Vel(1)
                    Case "N"
                        mscomm1.Parity = Parity.None
                    Case "E"
                        mscomm1.Parity = Parity.Even
                    Case "O"
                        mscomm1.Parity = Parity.Odd
                End Select
                mscomm1.DataBits = Vel(2)
                ' The fourth field sets StopBits. Fewer than four fields throw, and the Catch shows
                ' the error in a message box.
                mscomm1.StopBits = CType(CInt(Vel(3)), StopBits)
                mscomm1.Open()

                ' Clears any pending output so stale bytes from an earlier attempt are not sent
                ' ahead of this receipt.
                mscomm1.DiscardOutBuffer()
                For xj = 0 To ListaComandi.Count - 1
                    ' Each command is written exactly as built, with nothing appended. Any
                    ' separator the register needs must already be inside the strings, as with the
                    ' vbNewLine in some XonXoff commands.
                    mscomm1.Write(ListaComandi(xj))

                Next xj
                mscomm1.Close()
            Catch ex As Exception
                If mscomm1.IsOpen Then mscomm1.Close()
                MsgBox(ex.Message, vbCritical)
            End Try
        End If
        ' Runs whether or not the serial path succeeded.
        If Ethernet = True Then
            SendDataToEcrEth(ListaComandi)
            Exit Sub
        End If

    End Sub


    Public Sub SendDataToEcrEth(ListaComandi As List(Of String))
        Dim tcpClient As TcpClient
        Dim networkStream As NetworkStream
        ' An empty address or a port of 0 stops the send with a message before any connection is
        ' attempted.
        If IPAddressEcr = "" Then
            MsgBox("Nessun indirizzo IP indicato", vbExclamation)

            Exit Sub
        End If
        If PortaEcr = 0 Then
            MsgBox("Nessuna porta indicata", vbExclamation)

            Exit Sub
        End If
        tcpClient = New TcpClient
        Try

            ' A connection failure shows the error, closes the client and returns without sending.
            tcpClient.Connect(IPAddressEcr, PortaEcr)

        Catch ex As Exception
            MsgBox("Connessione fallita!" & vbNewLine & ex.Message, vbCritical, "Errore")
            tcpClient.Close()

            Exit Sub
        End Try

        'Incomincio a comunicare
        If tcpClient.Connected = False Then
            MsgBox("Impossibile connettersi al ECR", vbCritical)
            tcpClient.Close()


            Exit Sub
        End If

        ' A failed ping aborts the send even though the TCP connection has already succeeded.
        If My.Computer.Network.Ping(IPAddressEcr) = False Then
            MsgBox("Impossibile raggiungere l'indirizzo " & IPAddressEcr, vbExclamation)
            tcpClient.Close()

            Exit Sub
        End If


        For xj = 0 To ListaComandi.Count - 1

            ' Commands are encoded as ASCII, so characters outside that range become question
            ' marks. GetStream returns the same stream on every iteration.
            Dim SendBytes As Byte() = Encoding.ASCII.GetBytes(ListaComandi(xj))
            networkStream = tcpClient.GetStream()

            networkStream.Write(SendBytes, 0, SendBytes.Length)
        Next


        tcpClient.Close()

    End Sub


    Public Function StampaScontrinoXonXoffPlus() As List(Of String)
        ' Builds slash-separated records: a "3/S/" sale or "3/R/" return per row, "4/" discount
        ' records, a "U/" subtotal and a closing "5/" payment record.
        Dim StringaBase As String = ""

        Dim BoolEsenze As Boolean = False
        Dim BoolNonEsenze As Boolean = False
        Dim Totale As Decimal = 0

        Dim Collezione As New List(Of String)
        If IsNothing(Venditas) Then Return Collezione
        For Each Riga As Vendita In Venditas
            StringaBase = ""
            ' Rows with zero VAT rate are not printed in this dialect, and neither are rows with
            ' zero quantity.
            If Riga.AliquotaIva = 0 Then BoolEsenze = True : Continue For
            If Riga.Quantita = 0 Then Continue For
            BoolNonEsenze = True
            Dim xDes As String = Funzioni.RimuoviCaratteriSpeciali(Riga.Descrizione)
            Dim Quantita As Single = Riga.Quantita

            ' Fractional quantities are rounded to three decimals. For example, 1.23456 becomes
            ' Int(1234.56 + 0.5) / 1000 = 1.235, and a value that rounds to 0, such as 0.0004,
            ' becomes 1.
            If Quantita <> Int(Quantita) Then
                Quantita = Int((Quantita * 1000) + 0.5) / 1000
                If Quantita = 0 Then Quantita = 1
            End If

            If Quantita = 0 Then Quantita = 1

            Dim ValoreUnitario As Double = Arrot(Riga.Prezzo, 0.0001, 0)

            ' When the row has a higher full price and a positive price, the full price is printed
            ' as the unit value. The gap is then added back as a discount further down.
            If Riga.PrezzoIntero > 0 Then
                If ValoreUnitario > 0 And Riga.PrezzoIntero > ValoreUnitario Then
                    ValoreUnitario = Riga.PrezzoIntero
                End If
            End If

            ' A negative quantity first emits a "U/" subtotal record, then a return record with
            ' the absolute quantity.
            If Quantita < 0 Then
                StringaBase = StringaBase & "U/"
                Collezione.Add(StringaBase)
                StringaBase = ""
                StringaBase = StringaBase & "3/R/"
                Quantita = System.Math.Abs(Quantita)

            Else
                StringaBase = StringaBase & "3/S/"
            End If

            Dim xQty As String = Quantita.ToString
            ' The quantity comes from the current culture's ToString, so a comma separator is
            ' turned into a dot. For example, 1,235 becomes 1.235.
            xQty = xQty.Replace(",", ".")
            StringaBase = StringaBase & xDes


            StringaBase = StringaBase & "//"


            StringaBase = StringaBase & xQty & "/"

            ' The "0.#0" format always gives two decimals. A record then looks like
            ' 3/S/PANE//2/1.50/1// for 2 units at 1.50 in department 1.
            StringaBase = StringaBase & Format(System.Math.Abs(ValoreUnitario), "0.#0").Replace(",", ".") & "/"


            StringaBase = StringaBase & Riga.Reparto & "/"
            StringaBase = StringaBase & "/"

            Collezione.Add(StringaBase)
            StringaBase = ""
            '-----------------

            'sconto
            Dim PrezzoSc As Single = Riga.Sconto1 * (1 + (Riga.Sconto2 / 100)) * (1 + (Riga.Sconto3 / 100)) * (1 + (Riga.Sconto4 / 100))

            ' The percentage is Sconto1 scaled by each later field, not chained. For example,
            ' Sconto1 10 and Sconto2 50 give 15%, and 2 units at 5.00 then yield
            ' 4/1.50/Sconto//0/0/1/.
            If PrezzoSc > 0 Then
                StringaBase = StringaBase & "4/"
                StringaBase = StringaBase & Format(((Quantita * ValoreUnitario * PrezzoSc) / 100), "0.#0").Replace(",", ".") & "/" & "Sconto"
                StringaBase = StringaBase & "//0/0/1"
                StringaBase = StringaBase & "/"
                Collezione.Add(StringaBase)
                StringaBase = ""
            End If

            ' ScontoValore is taken once per line. The full-price difference is per unit, so it is
            ' multiplied by the quantity.
            PrezzoSc = 0
            If Riga.ScontoValore > 0 Then
                PrezzoSc = PrezzoSc + Riga.ScontoValore
            End If
            If Riga.PrezzoIntero > 0 Then
                If Riga.PrezzoIntero > Riga.Prezzo Then
                    ' For example, ScontoValore 0.50 with full price 6 against price 5 at quantity
                    ' 2 gives a value discount of 0.50 + 2 = 2.50.
                    PrezzoSc = PrezzoSc + (Riga.PrezzoIntero - Riga.Prezzo) * Quantita
                End If
            End If

            If PrezzoSc > 0 Then
                StringaBase = StringaBase & "4/"
                StringaBase = StringaBase & Format(PrezzoSc, "0.#0").Replace(",", ".") & "/" & "Sconto"
                StringaBase = StringaBase & "//0/0/1"
                StringaBase = StringaBase & "/"
                Collezione.Add(StringaBase)
                StringaBase = ""
            End If

            Totale = Totale + Riga.Quantita * Riga.PrezzoScontato


        Next

        StringaBase = ""
        ' The subtotal record always follows the items, even when no row was printed.
        StringaBase = StringaBase & "U/"
        Collezione.Add(StringaBase)
        ' Only a positive receipt discount is emitted here; zero or negative values produce no
        ' record.
        If Sconto > 0 Then
            StringaBase = ""
            StringaBase = StringaBase & "4/"
            Dim xIsc As String = Format(Sconto, "0.#0").Replace(",", ".")
            StringaBase = StringaBase & xIsc & "/" & "Sconto"
            StringaBase = StringaBase & "//0/0/1"
            StringaBase = StringaBase & "/"
            Collezione.Add(StringaBase)
            StringaBase = ""
            Collezione.Add(StringaBase)
        End If
        StringaBase = ""
        ' The payment record is 5/ followed by the unmapped TipoPagamento, then Contanti with two
        ' decimals and a dot, then the empty trailing fields.
        StringaBase = StringaBase & "5/"

        StringaBase = StringaBase & TipoPagamento & "/"
        Dim xNumLotteria As String = ""


        xNumLotteria = Format(Contanti, "0.#0").Replace(",", ".")


        StringaBase = StringaBase & xNumLotteria & "/"
        StringaBase = StringaBase & "///"
        StringaBase = StringaBase & "//"
        Collezione.Add(StringaBase)

        StringaBase = ""

        Return Collezione

    End Function

    Public Function StampaScontrinoXonXoff() As List(Of String)
        ' Builds records of the form "description" qty* amount H department, with optional M
        ' suffixes, followed by "=", discounts, codes, cash and a payment record ending in T.
        Dim Collezione As New List(Of String)
        Dim Esito As Boolean = False
        Dim x As String = ""
        Dim BoolEsenze As Boolean = False
        Dim BoolNonEsenze As Boolean = False
        If IsNothing(Venditas) Then Return Collezione
        For Each Riga As Vendita In Venditas
            x = ""
            ' Rows with zero VAT rate are not printed in this dialect, and neither are rows with
            ' zero quantity.
            If Riga.AliquotaIva = 0 Then BoolEsenze = True : Continue For
            If Riga.Quantita = 0 Then Continue For
            BoolNonEsenze = True
            BoolNonEsenze = True
            Dim xDes As String = Funzioni.RimuoviCaratteriSpeciali(Riga.Descrizione)
            Dim Quantita As Single = Riga.Quantita
            Dim Prezzo As Decimal = Riga.Prezzo
            ' A negative quantity is folded into the price and the quantity is reset to 1. For
            ' example, -2 at 3.00 gives a price of -6.00, which later takes the 3M suffix.
            If Quantita < 0 Then
                Prezzo = System.Convert.ToSingle(Prezzo) * Quantita
                Quantita = 1
            End If

            Dim Q As Single = Quantita
            Dim Q2 As Decimal = 1
            ' For a fractional quantity the printed multiplier is 1 and the amount becomes price
            ' times quantity. For example, 0.5 at 4.00 prints 200.
            If Q <> Int(Q) Then
                Q = 1
                Q2 = Quantita
            End If
            If Q = 0 Then Q = 1
            Dim myString As String = ""
            If Q < 0 Then
                myString = "9M"
                Q = Math.Abs(Q)
            End If
            ' PfuDifferenza is subtracted from the price because PopolaVentitas emits that amount
            ' as a separate row.
            Dim Importo As Decimal = Arrot(Prezzo - Riga.PfuDifferenza, 0.0001, 0)
            Importo = Importo * Q2
            If ScontrinoaPrezziInteri = True Then
                If Importo > 0 And Riga.PrezzoIntero * Q2 > Importo Then Importo = Riga.PrezzoIntero * Q2
            End If

            ' A negative amount gets the 3M suffix instead of the department number.
            If Importo < 0 Then
                myString = "3M"
            End If
            Importo = Replace(Replace(Format(System.Math.Abs(Importo), SFormato), ",", ""), ".", "")

            ' In total mode, the first printed row produces a single line such as
            ' "Generico"1*1730H1 carrying TotaleScontrino, and the loop stops there.
            If ScontrinoTotaleEcr = True Then
                Importo = Replace(Replace(Format(TotaleScontrino(), SFormato), ",", ""), ".", "")
                x = ""
                x = x & """Generico"""
                x = x & "1*"

                x = x & Importo & "H" & Riga.Reparto
                Collezione.Add(x)
                Exit For
            End If
            If myString = "9M" Then x = x & myString
            '-----------------
            x = x & """" & xDes & """"

            ' A whole quantity above 1 is printed as a multiplier. For example, "PANE"2*150H1.
            If Q > 1 Then x = x & Q & "*"


            x = x & Importo & "H"

            If myString <> "3M" Then x = x & Riga.Reparto
            If myString <> "9M" Then x = x & myString

            Collezione.Add(x)
            '------------------
            Dim ImportoSconto As Single = Q * (Riga.Prezzo - Riga.PrezzoScontato)
            ' The discount is Q times the difference between price and discounted price, plus the
            ' full-price gap when that mode is on. For a fractional quantity Q is 1.
            If ScontrinoaPrezziInteri = True Then
                If Nulloto0(Riga.PrezzoIntero) > Nulloto0(Riga.Prezzo) Then
                    ImportoSconto = ImportoSconto + Q * (Riga.PrezzoIntero - Riga.Prezzo)
                End If
            End If
            If ImportoSconto > 0 Then
                x = ""
                x = x & """Sconto""" & Replace(Replace(Format(ImportoSconto, SFormato), ",", ""), ".", "") & "H3M" & vbNewLine
                Collezione.Add(x)
            End If
        Next

        ' The "=" entry is added after the items. When no non-exempt row passed the checks, the
        ' list ends here with no payment record.
        x = "="
        Collezione.Add(x)
        If BoolNonEsenze = True Then
        Else
            Exit Function
        End If

        ' The digits come from the Decimal's own string form, so the stored scale matters. A
        ' discount of 2.50 yields 250H4M, while 2.5 yields 25H4M.
        If Sconto > 0 Then
            Dim xIsc As Decimal = Sconto
            xIsc = Replace(Replace(xIsc, ",", ""), ".", "")
            x = ""
            x = x & xIsc & "H4M"
            Collezione.Add(x)
        End If
        ' A negative receipt discount is rounded with Arrot and sent with the H8M suffix.
        If Sconto < 0 Then
            Dim xIsc As Double = Arrot(Sconto, 0.01, 0)
            xIsc = Replace(Replace(xIsc, ",", ""), ".", "")
            x = xIsc & "H8M"
            Collezione.Add(x)
        End If

        ' The fiscal code and the lottery code both use the suffix read from the "Codice lotteria
        ' XonXoff" default, with 39F when that value is empty.
        If CodiceFiscale <> "" Then
            x = ""
            x = x & """" & CodiceFiscale & """@"
            x = x & IIf(LeggiValoredefault("Codice lotteria XonXoff", 0) = "", "39F", LeggiValoredefault("Codice lotteria XonXoff", 0))
            Collezione.Add(x)


        End If
        If CodiceLotteria <> "" Then
            x = ""
            x = x & """" & CodiceLotteria & """@"
            x = x & IIf(LeggiValoredefault("Codice lotteria XonXoff", 0) = "", "39F", LeggiValoredefault("Codice lotteria XonXoff", 0))
            Collezione.Add(x)


        End If
        ' Both sides are compared as integer cents. For example, cash of 20.00 against a total of
        ' 17.30 emits 2000H, while exact or lower cash emits nothing.
        If CdblV(Replace(Replace(Format(Contanti, SFormato), ".", ""), ",", "")) > CdblX(Replace(Replace(Format(TotaleScontrino(), SFormato), ".", ""), ",", "")) Then
            If CdblX(Replace(Replace(Format(Contanti, SFormato), ".", ""), ",", "")) > 0 Then
                Dim Contanti2 As String = Replace(Replace(Format(Contanti, SFormato), ".", ""), ",", "")
                x = ""
                x = x & Contanti2 & "H"
                Collezione.Add(x)

            End If
        End If
        Dim Collector As Integer
        Collector = TipoPagamento
        ' TipoPagamento is sent as is, followed by T and a line break.
        x = Collector & "T " & vbNewLine
        Collezione.Add(x)
        ' The fidelity summary is printed only when a card is set and both ParametriObjB flags are
        ' on.
        If Fidelity <> "" And ParametriObjB.FidelityAdImporto = True And ParametriObjB.FidelityStampaRiepilogoECR = True Then
            x = """" & Fidelity & """1Z"
            Collezione.Add(x)
            x = "j"
            Collezione.Add(x)
            x = """Cassa n.         " & Cassan.ToString & """@"
            Collezione.Add(x)
            x = """Totale del mese: " & Format(FidelityTotaleSpesaAccumulato, "#,##0.#0") & """@"
            Collezione.Add(x)
            x = "J"
            Collezione.Add(x)
        End If
        Return Collezione

    End Function

    Public Function PopolaVentitas(CassaN As Integer, SottoCassaN As Integer) As List(Of Vendita)
        Dim LColl As New List(Of Vendita)
        Dim dbrs As New ADODB.Recordset
        Dim dbrs1 As New ADODB.Recordset
        Dim dbrs2 As New ADODB.Recordset
        Dim dbrs3 As New ADODB.Recordset
        Dim BoolEsenze As Boolean = False
        Dim BoolNonEsenze As Boolean = False
        Dim myReparto As String = ""
        ' Reads the operation type 1 rows of one register and sub-register, in idpos order.
        dbrs.Open("select * from vendite where tipooperazione=1 and cassan=" & CassaN & " and sottocassan=" & SottoCassaN & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until dbrs.EOF = True
            ' A zero-rate row sets BoolEsenze and is not added. The flag is never reset, so every
            ' later row in the loop gets Esente = True.
            If dbrs("Aliquota").Value = 0 Then
                BoolEsenze = True
            Else
                ' MoveNext must come before Continue Do; without it the loop would read the same
                ' row forever.
                If dbrs("Quantità").Value = 0 Then
                    dbrs.MoveNext()
                    Continue Do
                End If
                Dim myiva As String = ""
                ' The department comes from tab_iva.reparto and must be R followed by one
                ' character, otherwise R1 is used. Only the last character is kept, so R3 becomes
                ' 3.
                dbrs3.Open("select * from tab_iva where codice=" & Nulloto0(dbrs("Aliquota").Value), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If dbrs3.BOF = False Then
                    myiva = dbrs3("reparto").Value
                    If Left(myiva, 1) <> "R" Then myiva = "R1"
                Else
                    myiva = "R1"
                End If
                dbrs3.Close()
                If Len(myiva) <> 2 Then myiva = "R1"
                myiva = Right(myiva, 1)
                '-------
                dbrs1.Open("select * from magazz where id=" & Nulloto0(dbrs("idarticolo").Value), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                Dim PfuDifferenza As Decimal = 0
                ' The PFU amount is the item's pfuvalore. When that is zero and a pfu code exists,
                ' it falls back to prezzo1 of the item with that code.
                If dbrs1.BOF = False Then

                    PfuDifferenza = (dbrs1("pfuvalore").Value)

                    Dim kCC As Integer = dbrs1("pfu").Type
                    If PfuDifferenza = 0 And dbrs1("pfu").Value <> "" Then

                        dbrs2.Open("select * from magazz where codice='" & dbrs1("pfu").Value.ToString.Replace("'", "''") & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not dbrs2.BOF Then
                            PfuDifferenza = dbrs2("prezzo1").Value
                        End If
                        dbrs2.Close()
                    End If
                End If

                Dim myvenditas As New Vendita

                myvenditas.Esente = BoolEsenze
                myvenditas.Codice = dbrs("codice").Value
                myvenditas.Descrizione = dbrs("Descrizione").Value.Replace("/", " ").Replace(Chr(34), " ")
                If String.IsNullOrEmpty(myvenditas.NumeroSeriale) = False Then
                    myvenditas.Descrizione = "I" & myvenditas.NumeroSeriale
                End If

                ' When numerocaratteriscontrino is above zero, descriptions are cut to that many
                ' characters.
                If Parametri("numerocaratteriscontrino").Value > 0 Then
                    If myvenditas.Descrizione.Length > Parametri("numerocaratteriscontrino").Value Then
                        myvenditas.Descrizione = myvenditas.Descrizione.Substring(0, Parametri("numerocaratteriscontrino").Value)
                    End If
                End If
                myvenditas.Quantita = dbrs("quantità").Value
                myvenditas.Prezzo = dbrs("prezzo_unitario").Value
                myvenditas.PrezzoIntero = dbrs("prezzointero").Value
                myvenditas.Sconto1 = dbrs("sconto1").Value
                myvenditas.Sconto2 = dbrs("sconto2").Value
                myvenditas.Sconto3 = dbrs("sconto3").Value
                myvenditas.Sconto4 = dbrs("sconto4").Value
                myvenditas.ScontoValore = Nulloto0(dbrs("ScontoValore").Value)
                myvenditas.AliquotaIva = dbrs("aliquota").Value
                myvenditas.NumeroSeriale = dbrs("NumeroSeriale").Value.ToString
                myvenditas.Reparto = myiva
                myvenditas.PfuDifferenza = PfuDifferenza
                LColl.Add(myvenditas)

                ' A nonzero PFU amount adds a second entry priced at PfuDifferenza, using the
                ' linked item's description and VAT department.
                If myvenditas.PfuDifferenza <> 0 Then
                    If dbrs1("pfu").Value <> "" Then
                        dbrs2.Open("select * from magazz where codice='" & dbrs1("pfu").Value.ToString.Replace("'", "''") & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If dbrs2.BOF = False Then

                            myReparto = ""
                            myiva = "R1"
                            dbrs3.Open("select * from tab_iva where codice=" & dbrs2("CODICEIVA").Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            If Not dbrs3.BOF Then
                                myiva = dbrs3("reparto").Value.ToString
                                If Left(myiva, 1) <> "R" Then myiva = "R1"
                            Else
                                myiva = "R1"
                            End If

                            dbrs3.Close()
                            If Len(myiva) <> 2 Then
                                myiva = "R1"

                            End If
                            ' For this entry the department is reordered as the character followed
                            ' by R. For example, R2 becomes 2R.
                            myiva = Right(myiva, 1) & Left(myiva, 1)
                            myvenditas.Prezzo = PfuDifferenza
                            myvenditas.Descrizione = dbrs2("Descrizione").Value.Replace("/", " ").Replace(Chr(34), " ")

                            If Parametri("numerocaratteriscontrino").Value > 0 Then
                                If myvenditas.Descrizione.Length > Parametri("numerocaratteriscontrino").Value Then
                                    myvenditas.Descrizione = myvenditas.Descrizione.Substring(0, Parametri("numerocaratteriscontrino").Value)
                                End If
                            End If
                            LColl.Add(myvenditas)
                        End If
                        dbrs2.Close()

                    End If
                End If
                dbrs1.Close()
            End If

            dbrs.MoveNext()

        Loop
        dbrs.Close()
        Return LColl
    End Function

    '<summary>
    'XCaluta totale
    '</summary>
    '<returns></returns>
    Public Function TotaleScontrino() As Decimal
        If IsNothing(Venditas) Then Return 0
        Dim Totale As Decimal
        Totale = 0
        ' Each row adds discounted price times quantity, and the receipt discount is taken off
        ' once at the end. For example, 2×1.50 + 1×3.00 − 0.50 = 5.50.
        For Each Riga As Vendita In Venditas

            Totale = Totale + System.Convert.ToSingle(Riga.PrezzoScontato) * Riga.Quantita

        Next
        Totale = Totale - Sconto

        Return Totale
    End Function

    '<summary>
    'XVerifico la validità della porta com selezionata
    'XRitorna il nome della porta se OK altrimenti una stringa vuota
    '</summary>
    Public Function PortaCommValida(myport As String) As String
        Dim sp As New SerialPort
        ' Returns an empty string only when no ports exist. A name that is not listed, matched
        ' exactly, falls back to the first port. For example, asking for COM3 with ports COM1 and
        ' COM4 returns COM1.
        Dim mystring As String() = SerialPort.GetPortNames()
        If mystring.Length = 0 Then Return ""
        Dim bVero As Boolean = False
        For Each item As String In mystring
            If item = myport Then bVero = True
        Next
        If bVero = False Then myport = mystring(0)
        Return myport
    End Function


End Class
End Namespace
