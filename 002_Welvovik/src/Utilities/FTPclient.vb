Imports System.IO
Imports System.Net

Namespace Utilities.FTP
    ''' <summary>
    ''' Client FTP (FtpWebRequest): crea cartelle e carica file sul server indicato da Hostname
    ''' ("host" o "ftp://host"), con Username e Password.
    ''' </summary>
    Public Class FTPclient
        Public Property Hostname As String
        Public Property Username As String
        Public Property Password As String

        Private Function Richiesta(percorso As String, metodo As String) As FtpWebRequest
            Dim host As String = Hostname.Trim.TrimEnd("/"c)
            If Not host.ToLower.StartsWith("ftp://") Then host = "ftp://" & host
            Dim ftp = CType(WebRequest.Create(host & "/" & percorso.Replace("\", "/").TrimStart("/"c)), FtpWebRequest)
            ftp.Credentials = New NetworkCredential(Username, Password)
            ftp.Method = metodo
            ftp.UseBinary = True
            ftp.KeepAlive = False
            Return ftp
        End Function

        ''' <summary>Carica il file locale sul percorso remoto; la barra (se c'è) mostra l'avanzamento in percento.</summary>
        Public Function Upload(localFilename As String, targetFilename As String, Optional barra As ProgressBar = Nothing) As Boolean
            Dim ftp = Richiesta(targetFilename, WebRequestMethods.Ftp.UploadFile)
            Dim info As New FileInfo(localFilename)
            ftp.ContentLength = info.Length
            If barra IsNot Nothing Then barra.Maximum = 100 : barra.Value = 0
            Dim buffer(2047) As Byte
            Dim inviati As Long = 0
            Using origine As FileStream = info.OpenRead(), destinazione As Stream = ftp.GetRequestStream()
                Dim letti As Integer = origine.Read(buffer, 0, buffer.Length)
                Do While letti > 0
                    destinazione.Write(buffer, 0, letti)
                    inviati += letti
                    If barra IsNot Nothing AndAlso info.Length > 0 Then barra.Value = CInt(inviati * 100 \ info.Length)
                    letti = origine.Read(buffer, 0, buffer.Length)
                Loop
            End Using
            Using risposta = ftp.GetResponse()
            End Using
            Return True
        End Function

        ''' <summary>Crea la cartella remota; False se il server la rifiuta (per esempio perché esiste già).</summary>
        Public Function FtpCreateDirectory(dirpath As String) As Boolean
            Try
                Using risposta = Richiesta(dirpath, WebRequestMethods.Ftp.MakeDirectory).GetResponse()
                End Using
                Return True
            Catch ex As WebException
                Return False
            End Try
        End Function
    End Class
End Namespace
