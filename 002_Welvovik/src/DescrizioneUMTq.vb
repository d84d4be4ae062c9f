' Plain data record grouping a code, a description, a UM string and a Single Tq.
#Region "DescrizioneUMTq"
Public Class DescrizioneUMTq
    Public Property Codice As String
    Public Property Descrizione As String
    Public Property UM As String
    Public Property Tq As Single
End Class

#End Region
