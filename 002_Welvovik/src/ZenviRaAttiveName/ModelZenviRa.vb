' Nested result shapes: FattureAttiveJSONResult wraps one Fatturecondateimpiantojsonresult, which
' holds ESITO, MESSAGGIO and a list of FATTURE, and each of those has its own list of Esiti file
' entries.
Namespace ZenviRaAttiveName
Public Class FattureAttiveJSONResult
    Public Property FattureConDateImpiantoJSONResult As Fatturecondateimpiantojsonresult
End Class

Public Class Fatturecondateimpiantojsonresult
    Public Property ESITO As String
    ''' <summary>
    ''' An auto-property list starts as Nothing, not as an empty list, until something assigns it.
    ''' </summary>
    Public Property FATTURE As List(Of FATTURE)
    Public Property MESSAGGIO As String
End Class

Public Class FATTURE
    Public Property CodiceImpianto As String
    Public Property Esiti As List(Of Esiti)
    Public Property File As String
    Public Property Filename As String
    Public Property Stato As String
    Public Property StoreIDImpianto As String
End Class

Public Class Esiti
    Public Property File As String
    Public Property Filename As String
End Class
End Namespace
