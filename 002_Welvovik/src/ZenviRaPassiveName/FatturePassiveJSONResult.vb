' Nested classes describe a passive-invoice result: a wrapper holding an outcome, a message and a
' list of invoices, each carrying file and metadata-file contents and names.
Namespace ZenviRaPassiveName
Public Class FatturePassiveJSONResult

    ''' <summary>
    ''' The type name differs from this property's name only in letter case.
    ''' </summary>
    Public Property FatturePassiveConDateImpiantoJSONResult As Fatturepassivecondateimpiantojsonresult

End Class

Public Class Fatturepassivecondateimpiantojsonresult

    Public Property ESITO As String

    Public Property FATTURE As List(Of FATTURE)

    Public Property MESSAGGIO As String

End Class

Public Class FATTURE

    Public Property File As String

    Public Property Filename As String

    Public Property MetadatiFile As String

    Public Property MetadatiFilename As String

End Class
End Namespace
