' Maps one row of the chiamatehome table: a service call with its status flags, schedule,
' technician and free-text notes. It links to a Cliente record through the nullable idcliente
' column.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Table("chiamatehome")>
Public Class ChiamateHome
    <Key>
    Public Property Id As Integer
    Public Property identificativopc As Integer
    ''' <summary>
    ''' Nullable, so a call can be stored without a date, while dataappuntamento is not nullable and
    ''' always holds a value.
    ''' </summary>
    Public Property datachiamata As DateTime?
    Public Property orachiamata As String
    Public Property statochiamata As Integer
    Public Property estena As Boolean
    Public Property inlaboratorio As Boolean
    Public Property preventivo As Boolean
    Public Property urgente As Boolean
    Public Property manutenzioneordinaria As Boolean
    Public Property chiusa As Boolean
    Public Property idtipointervento As Integer
    ''' <summary>
    ''' Nullable, so a call can exist without a client; the Cliente navigation then has nothing to
    ''' load.
    ''' </summary>
    Public Property idcliente As Integer?
    Public Property motivo As String
    Public Property idtecnico As Integer
    Public Property dataappuntamento As Date
    ''' <summary>
    ''' Start and end times are plain strings, so nothing here checks their format or that orainizio
    ''' comes before orafine.
    ''' </summary>
    Public Property orainizio As String
    Public Property orafine As String
    Public Property operatore As String
    Public Property colore As Integer
    Public Property noteaggiuntive As String
    Public Property visibileatutti As Boolean
    <ForeignKey("idcliente")>
    Public Overridable Property Cliente As Cliente
End Class
End Namespace
