Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Table("utfprogressivi")>
Public Class UtfProgressivo
    <Key> Public Property Id As Integer
    Public Property Data As Date
    ''' <summary>
    ''' Int16 caps the counter at 32767; larger values overflow.
    ''' </summary>
    Public Property progressivo As Int16
    ''' <summary>
    ''' L'ultimo movimento (storico.Idnum) stampato da questa stampa.
    ''' </summary>
    Public Property idstorico As Integer
End Class
End Namespace
