' Data-only request/response record keyed by an integer ID, with text and a nullable timestamp for
' each side, plus four Boolean state flags and no logic.
Imports System.ComponentModel.DataAnnotations

Namespace Models.Desktop
Public Class RichiestaWingasApp

    <Key>
    Public Property ID As Integer
    Public Property [GUID] As String
    Public Property StringaRandom As String
    Public Property Filtro As String
    ''' <summary>
    ''' Each timestamp stays Nothing until set, while the Boolean flags start as False.
    ''' </summary>
    Public Property TimeStampRichiesta As Nullable(Of DateTime)
    Public Property Risposta As String
    Public Property TimeStampRisposta As Nullable(Of DateTime)
    Public Property LettaDalServer As Boolean
    Public Property ProcessataDalServer As Boolean
    Public Property LettaDalClient As Boolean
    Public Property Esito As Boolean

End Class
End Namespace
