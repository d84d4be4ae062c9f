''' <summary>
''' Data-only holder for the da, a, retista and hashedString strings plus an mt flag.
''' </summary>
Public Class ImportStrutturaPassive
    Public Property da As String
    Public Property a As String
    Public Property retista As String
    Public Property hashedString As String
    Public Property mt As Boolean
End Class
