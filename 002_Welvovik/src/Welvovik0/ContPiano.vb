' Maps rows of the contpiano table through data annotations; detail lines in contregistrazionidett
' reference an entry through its string key.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0

<Table("contpiano")>
Public Class ContPiano

    Public Property ID As Integer
    ''' <summary>
    ''' Codice, not ID, is the key, so ID is an ordinary mapped column.
    ''' </summary>
    <Key>
    Public Property Codice As String
    Public Property Descrizione As String
    Public Property SezioneBilancio As String
    Public Property SottoConto As String
    Public Property SaldoIniziale As Decimal
    Public Property SaldoDare As Decimal
    Public Property SaldoAvere As Decimal
    Public Property DareAvere As String
    Public Property ContoImponibile As Boolean
    Public Property ContoIva As Boolean
End Class

End Namespace
