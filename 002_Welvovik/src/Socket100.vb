Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports Newtonsoft.Json

Friend Class Socket100

    Private myFiltro As Welvovik0.Filtro
    Private myComando As String
    Private ipServer As String
    Private portaServer As Integer
    Private timeout As Integer = 5
    Public Sub New(Optional _myFiltro As Welvovik0.Filtro = Nothing, Optional _ipServer As String = "", Optional _portaServer As Integer = 0, Optional _timeout As Integer = 5)

        myFiltro = _myFiltro

        ipServer = _ipServer
        portaServer = _portaServer

        timeout = _timeout
        If IsNothing(myFiltro) Then Return

        myComando = ""
        myComando &= "<" & myFiltro.Comando & ">"
        myComando &= "<->"
        myComando &= JsonConvert.SerializeObject(myFiltro)

    End Sub

    ''' <summary>
    ''' Avvia la connesione e richiede il comando per ottenere la risposta
    ''' </summary>
    ''' <returns></returns>
    Public Function ComandoAlServer() As String

        Dim hostSocket As Socket = Nothing
        Try

            Dim ipAddress As IPAddress = GetIPfromHostName(ipServer)  'Permette di convertire un HOSTNAME o un IP

            '####################################################################################################################
            '### CONNESSIONE AL SERVER
            '####################################################################################################################
            Dim hostSocketEndPoint As IPEndPoint = New IPEndPoint(ipAddress, portaServer)
            hostSocket = New Socket(ipAddress.AddressFamily, SocketType.Stream, ProtocolType.Tcp)

            'Impostando qui il timeout della scoket non funziona nel caso dell'UPLOAD di ficoeril (forse lo timeout prima)
            If timeout = 0 Then timeout = 5
            hostSocket.Connect(hostSocketEndPoint)

            hostSocket.SendTimeout = timeout * 1000 'Millisecondi
            hostSocket.ReceiveTimeout = timeout * 1000 'Millisecondi

            '####################################################################################################################
            '### SCRITTURA VERSO IL SERVER
            '####################################################################################################################
            Dim ComandoByte As Byte() = Encoding.Unicode.GetBytes(myComando)
            Dim NumByteInviato As Integer = hostSocket.Send(ComandoByte)

            '####################################################################################################################
            '### LETTURA DAL SERVER
            '####################################################################################################################

            Dim RispostaServer As String = Nothing
            Dim Stream As NetworkStream = New NetworkStream(hostSocket)
            Dim BufferPerLeggere() As Byte = New Byte(1023) {}
            Dim Ricevuti As MemoryStream = New MemoryStream
            Dim NumByteLetti As Integer = 0

            Do
                NumByteLetti = Stream.Read(BufferPerLeggere, 0, BufferPerLeggere.Length)
                Ricevuti.Write(BufferPerLeggere, 0, NumByteLetti)
            Loop While Stream.DataAvailable


            RispostaServer = Encoding.Unicode.GetString(Ricevuti.ToArray)

            hostSocket.Shutdown(SocketShutdown.Both)
            hostSocket.Close()

            Return RispostaServer 'Risposta OK

        Catch ex As ArgumentNullException
            Dim rispEsito As Welvovik0.RispostaEsito = New Welvovik0.RispostaEsito With {.Esito = False, .Messaggio = ex.ToString}
            Return JsonConvert.SerializeObject(rispEsito)
        Catch ex As System.Net.Sockets.SocketException
            Dim rispEsito As Welvovik0.RispostaEsito = New Welvovik0.RispostaEsito With {.Esito = False, .Messaggio = ex.ToString}
            Return JsonConvert.SerializeObject(rispEsito)
        Catch ex As Exception
            Dim rispEsito As Welvovik0.RispostaEsito = New Welvovik0.RispostaEsito With {.Esito = False, .Messaggio = ex.ToString}
            Return JsonConvert.SerializeObject(rispEsito)
        Finally
            If hostSocket IsNot Nothing Then hostSocket.Close()
        End Try

    End Function

    ''' <summary>
    ''' Verifica se è possibile collegarsi al server
    ''' </summary>
    ''' <returns></returns>
    Public Function CheckConnessione() As Boolean
        'Verifica se è possibile collegarsi al server

        Dim hostSocket As Socket = Nothing

        Try
            Dim ipAddress As IPAddress = GetIPfromHostName(ipServer)  'Permette di convertire un HOSTNAME o un IP
            Dim hostSocketEndPoint As IPEndPoint = New IPEndPoint(ipAddress, portaServer)
            hostSocket = New Socket(ipAddress.AddressFamily, SocketType.Stream, ProtocolType.Tcp)

            'Impostando qui il timeout della scoket non funziona nel caso dell'UPLOAD di ficoeril (forse lo timeout prima)
            If timeout = 0 Then timeout = 5
            hostSocket.Connect(hostSocketEndPoint)

            hostSocket.SendTimeout = timeout * 1000 'Millisecondi
            hostSocket.ReceiveTimeout = timeout * 1000 'Millisecondi

            hostSocket.Shutdown(SocketShutdown.Both)
            hostSocket.Close()

            Return True
        Catch ex As ArgumentNullException
            Return False
        Catch ex As System.Net.Sockets.SocketException
            Return False
        Catch ex As Exception
            Return False
        Finally
            If hostSocket IsNot Nothing Then hostSocket.Close()
        End Try


    End Function

    ''' <summary>
    ''' Permette di ricevere un IP o un Hostname. Nel caso di Hostname lo mappa e restituisce l'IP.
    ''' </summary>
    ''' <param name="IPorHostName"></param>
    ''' <returns></returns>
    Public Function GetIPfromHostName(ByVal IPorHostName As String) As IPAddress

        'Se è un IP
        If IPorHostName.Split(".").Count = 4 AndAlso IsNumeric(IPorHostName.Split(".")(0)) AndAlso IsNumeric(IPorHostName.Split(".")(1)) AndAlso IsNumeric(IPorHostName.Split(".")(2)) AndAlso IsNumeric(IPorHostName.Split(".")(3)) Then
            Return IPAddress.Parse(IPorHostName)
        End If

        'Se è un HOSTNAME
        Dim he As IPHostEntry = System.Net.Dns.GetHostEntry(IPorHostName)
        Return he.AddressList(0)

    End Function

End Class
