' Maps the nomiutenti table of user records keyed by Id. Each record holds login fields next to
' operator codes and default magazzino and causale IDs. Every Integer column is non-nullable, so
' unset values read as 0.
Imports System.ComponentModel.DataAnnotations.Schema
Namespace Welvovik0
<Table("nomiutenti")>
Public Class NomiUtenti
    <System.ComponentModel.DataAnnotations.Key>
    Public Property Id() As Integer
    Public Property NomeUTENTE() As String
    Public Property password() As String
    Public Property tipo() As Integer
    Public Property chiave() As String
    Public Property codiceoperatore() As String
    Public Property codiceoperatore2() As String
    Public Property magazzino() As Integer
    Public Property idcausalevendita() As Integer
    Public Property idcausaleacquisto() As Integer
    Public Property password_salt() As String
    Public Property email() As String
    Public Property passwordweb() As String
    Public Property Ruolo() As String
    Public Property CodAgente() As Integer
End Class
End Namespace
