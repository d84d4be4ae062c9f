''' <summary>
''' Plain string settings: impianto, retista, key, Endpoint, and the ServizioAttive and
''' ServizioPassive names.
''' </summary>
Public Class ParametriZenviRa
    Public Property impianto As String
    Public Property retista As String
    Public Property key As String
    Public Property Endpoint As String
    Public Property ServizioAttive As String
    Public Property ServizioPassive As String
End Class
