' Sends text commands to a cash register over TCP and waits for a one-byte flow-control reply.
' Connect must succeed before SendCommand is called, and Close releases the connection.
' SendCommand writes the command as ASCII and reads a reply. A first byte of 17 means success. A
' first byte of 19 makes it wait one second and send the whole command again. Any other byte
' counts as failure.
Imports System.Net.Sockets

Public Class ECRPrinter
    ''' <summary>
    ''' Client and Stream stay Nothing until Connect succeeds, which is what SendCommand's guard
    ''' relies on.
    ''' </summary>
    Private Client As TcpClient
    Private Stream As NetworkStream
    Private ReadOnly IP As String
    Private ReadOnly Port As Integer

    ' Costanti per i segnali XON/XOFF
    Private Const XON As Byte = 17 ' Registratore pronto (DC1)
    Private Const XOFF As Byte = 19 ' Registratore occupato (DC3)

    Public Sub New(ByVal ipAddress As String, ByVal portNumber As Integer)
        Me.IP = ipAddress
        Me.Port = portNumber
    End Sub

    Public Function Connect() As Boolean
        Try
            ' This constructor connects at once, so a refused or unreachable host throws here and
            ' Connect returns False.
            Client = New TcpClient(IP, Port)
            Stream = Client.GetStream()
            Return True
        Catch ex As Exception
            Console.WriteLine("Errore di connessione: " & ex.Message)
            Return False
        End Try
    End Function

    Public Function SendCommand(ByVal command As String) As Boolean
        Try
            If Stream Is Nothing OrElse Not Client.Connected Then
                Console.WriteLine("Non connesso al registratore di cassa.")
                Return False
            End If

            ' Converte il comando in bytes e lo invia
            Dim commandBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(command)
            Stream.Write(commandBytes, 0, commandBytes.Length)

            ' Attende una risposta XON dal registratore
            Dim response(1023) As Byte
            ' Read blocks until data arrives, and only the first byte is checked. If the peer
            ' closes, zero bytes come back and the signal becomes 0, which falls into the
            ' unknown-reply branch.
            Dim bytesRead As Integer = Stream.Read(response, 0, response.Length)
            Dim receivedSignal As Byte = If(bytesRead > 0, response(0), CByte(0))

            If receivedSignal = XON Then
                Console.WriteLine("Registratore pronto (XON ricevuto).")
                Return True
            ElseIf receivedSignal = XOFF Then
                Console.WriteLine("Registratore occupato (XOFF ricevuto), riprovo tra 1 secondo...")
                Threading.Thread.Sleep(1000) ' Attendi un secondo prima di ritentare
                ' Each busy reply resends the full command and adds another nested call.
                Return SendCommand(command)
            Else
                Console.WriteLine("Risposta sconosciuta: " & receivedSignal)
                Return False
            End If
        Catch ex As Exception
            MsgBox("Errore di comunicazione: " & ex.Message)
            Return False
        End Try
    End Function

    Public Sub Close()
        ' Both are null-checked, so Close can be called even if Connect never ran or failed.
        If Stream IsNot Nothing Then Stream.Close()
        If Client IsNot Nothing Then Client.Close()
    End Sub
End Class
