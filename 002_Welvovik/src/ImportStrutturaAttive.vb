''' <summary>
''' Data-only holder for the string filters da, a, impianto, retista, hashedString and filtroStati,
''' plus an esiti flag.
''' </summary>
Public Class ImportStrutturaAttive
    Public Property da As String
    Public Property a As String
    Public Property impianto As String
    Public Property retista As String
    Public Property hashedString As String
    Public Property esiti As Boolean
    Public Property filtroStati As String
End Class
