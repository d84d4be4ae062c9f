' Plain data holder for one Pagamento record with integer settings, a Decimal ImportoBollo and
' string FE fields; it has no logic.
Imports System.ComponentModel.DataAnnotations

Namespace FatturaElettronica
Public Class Pagamento
    Public Property ID As Integer?
    ''' <summary>
    ''' Codice, not ID, carries the Key attribute, and both are Integer? so either may be Nothing.
    ''' </summary>
    <Key>
    Public Property Codice As Integer?
    Public Property Descrizione As String
    Public Property TipoPagamento As Integer
    Public Property NRate As Integer
    Public Property TipoScadenza1 As Integer
    Public Property ScadenzaGG As Integer
    Public Property Decorrenza As Integer
    Public Property Frequenza As Integer
    Public Property TipoScadenza2 As Integer
    Public Property ImportoBollo As Decimal
    Public Property Codice_FE As String
    Public Property IbanFE As String
    Public Property IstitutoFinanziarioFE As String

End Class
End Namespace
