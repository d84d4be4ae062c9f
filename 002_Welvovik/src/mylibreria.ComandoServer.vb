Imports System
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports ADODB
Imports System.Data.OleDb
Imports Welvovik.MyModuleDB
Imports System.Drawing.Imaging
Imports System.Web

Partial Module mylibreria


    ''' <summary>
    ''' Returns every substring between a start marker Da and the next end marker a, scanning left
    ''' to right. For "x[ab]y[c]" with "[" and "]" it returns "ab" and "c".
    ''' </summary>
    Public Function CampiCompresiTra(mytesto As String, Da As String, a As String) As List(Of String)
        Dim iniziocampo As Integer = 0
        Dim finecampo As Integer = 0
        Dim valore As String = ""
        Dim ListaCampi As New List(Of String)
        Do
            'trovo inizio campo
            iniziocampo = InStr(finecampo + 1, mytesto, Da)
            If iniziocampo > 0 Then
                'trovo fine campo
                finecampo = InStr(iniziocampo + Da.Length, mytesto, a)
                If finecampo > 0 Then
                    valore = mytesto.Substring(iniziocampo + Da.Length - 1, finecampo - iniziocampo - Da.Length)
                    ListaCampi.Add(valore)
                Else
                    'CODICE ERRATO
                End If
            Else
                'nessun campo
            End If
        Loop Until iniziocampo = 0 Or finecampo = 0
        Return ListaCampi
    End Function


    ''' <summary>
    ''' Treats each string as one "&lt;tag&gt;value&lt;/tag&gt;" line: "&lt;a&gt;5&lt;/a&gt;" gives
    ''' key "a" and value "5". Lines without "&lt;" are skipped, and a missing "&gt;" or "&lt;/"
    ''' leaves that part "".
    ''' </summary>
    Public Function ListaCampiValoreXml(mytesto() As String) As List(Of KeyValuePair(Of String, String))
        Dim i As Integer = 0
        Dim iniziocampo As Integer = 0
        Dim finecampo As Integer = 0
        Dim campo As String = ""
        Dim valore As String = ""
        Dim ListaCampi As New List(Of KeyValuePair(Of String, String))
        For Each MyCampo In mytesto
            MyCampo = MyCampo.Trim
            iniziocampo = InStr(1, MyCampo, "<", CompareMethod.Binary)
            If iniziocampo > 0 Then
                campo = ""
                valore = ""
                i = InStr(iniziocampo + 1, MyCampo, ">", CompareMethod.Binary)
                If i > 0 Then
                    campo = MyCampo.Substring(iniziocampo, i - iniziocampo - 1)
                End If
                finecampo = InStr(i + 1, MyCampo, "</", CompareMethod.Binary)
                If finecampo > 0 Then
                    valore = MyCampo.Substring(i, finecampo - i - 1)
                End If

                ListaCampi.Add(New KeyValuePair(Of String, String)(campo, valore))
            End If
        Next
        Return ListaCampi

    End Function

    ''' <summary>
    ''' Sends the command with an appended "&lt;EOF&gt;" marker over TCP and reads until the reply
    ''' contains "&lt;EOF&gt;". Failures are returned as text starting with "KO:", not thrown, so
    ''' callers must check that prefix.
    ''' </summary>
    Function ComandoAlServer(myComando As String, ipServer As String, portaServer As Integer, Optional timeout As Integer = 5) As String

        ' Data buffer for incoming data.
        Dim bytes(1023) As Byte

        ' Establish the remote endpoint for the socket.
        Dim ipAddress As IPAddress = IPAddress.Parse(ipServer)
        Dim remoteEP As New IPEndPoint(ipAddress, portaServer)

        ' Create a TCP/IP  socket.
        Dim sender As New Socket(ipAddress.AddressFamily,
                                SocketType.Stream, ProtocolType.Tcp)

        ' Connect to a remote device.
        Try
            ' A timeout of 0 also becomes 5 seconds. The timeouts are set after Connect, so they
            ' apply only to send and receive.
            If timeout = Nothing Then
                timeout = 5
            End If


            ' Connect to the remote endpoint.
            sender.Connect(remoteEP)
            sender.SendTimeout = timeout * 1000
            sender.ReceiveTimeout = timeout * 1000
            ' Encode the data string into a byte array.
            Dim msg As Byte() = Encoding.ASCII.GetBytes(myComando + "<EOF>")

            ' Send the data through the socket.
            Dim bytesSent As Integer = sender.Send(msg)

            ' Receive the response from the remote device. socket.
            Dim bytesRec As Integer

            Dim strcompleta As String = Nothing
            Do
                ReDim bytes(1023)
                bytesRec = sender.Receive(bytes)
                ' A zero-byte read means the peer closed, and is reported as a socket error rather
                ' than ending the loop.
                If bytesRec = 0 Then
                    Throw New SocketException(CInt(SocketError.ConnectionReset))
                End If
                ' Replies are decoded as ASCII, and chunks are joined until the marker appears.
                strcompleta = strcompleta & Encoding.ASCII.GetString(bytes, 0, bytesRec)

                If strcompleta.IndexOf("<EOF>") > -1 Then

                    Exit Do
                End If
            Loop

            ' The last five characters are cut, assuming the reply ends with the marker.
            strcompleta = strcompleta.Substring(0, strcompleta.Length - "<EOF>".Length)
            ' Release the sockets.
            sender.Shutdown(SocketShutdown.Both)
            sender.Close()
            Return strcompleta

        Catch ArgumentNullException As ArgumentNullException
            Return "KO:ArgumentNullException : " & ArgumentNullException.ToString()

        Catch SocketException As SocketException
            Return "KO:SocketException : " & SocketException.ToString()

        Catch e As Exception
            Return "KO:Unexpected exception : " & e.ToString()

        Finally
            sender.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the text between the first TraDa and the last traA: "a(b)c)" with "(" and ")" gives
    ''' "b)c". It returns Nothing when TraDa is absent or traA does not follow it.
    ''' </summary>
    Function EstraiStringaTraDureStringhe(Testo As String, TraDa As String, traA As String) As String
        Dim a As Integer
        Dim b As Integer
        Dim c As String
        a = InStr(Testo, TraDa, CompareMethod.Binary)
        If a > 0 Then
            ' Cerco l'ultima occorrenza di traA
            b = InStrRev(Testo, traA, , CompareMethod.Binary)
            If b >= a + TraDa.Length Then
                c = Mid(Testo, a + TraDa.Length, b - (a + TraDa.Length))
            End If
        Else
            'Non esiste il campo TraDa.
        End If

        Return c
    End Function

    ''' <summary>
    ''' Returns the first column of the first row, or "" when the query returns no rows;
    ''' Module1.Conn is used when no connection is given.
    ''' </summary>
    Public Function PrimoCampoPrimoRecord(ByVal myquery As String, Optional Myconn As ADODB.Connection = Nothing) As Object
        Dim rs As ADODB.Recordset = New ADODB.RecordsetClass
        If IsNothing(Myconn) Then
            Myconn = Module1.Conn
        End If
        rs.Open(myquery, Myconn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If rs.BOF = False Then
            PrimoCampoPrimoRecord = rs.Fields(0).Value
        Else
            PrimoCampoPrimoRecord = ""
        End If
        rs.Close()
    End Function

    Public Sub PrimoCampoPrimoRecordScrivi(MyTabella As String, ByVal Myconn As ADODB.Connection, MyCampo As String, Myvalore As String, MyWhere As String)

        ' Myvalore is inserted as written, so text values must carry their own quotes, and MyWhere
        ' is given without the WHERE keyword.
        Myconn.Execute("Update " & MyTabella & " set " & MyCampo & "=" & Myvalore & " where " & MyWhere)

    End Sub

End Module
