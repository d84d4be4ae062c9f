' Records one payment against a customer ledger entry in partitarioclientipag. idpartita links it
' to its Partitario, whose PartitarioPags collection gathers every payment keyed on that column.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Table("partitarioclientipag")>
Public Class PartitarioPag
    <Key>
    Public Property id As Integer
    ''' <summary>
    ''' Nullable, so a payment row can exist without a ledger entry, and its Partitario navigation
    ''' is then Nothing.
    ''' </summary>
    Public Property idpartita As Integer?
    ''' <summary>
    ''' Data della registrazione
    ''' </summary>
    Public Property data As DateTime?
    Public Property importo As Decimal?
    Public Property note As String
    Public Property TipoPagamento As String
    Public Property idcontabilità As Integer?

    Public Property documentofile As String


    Public Property datascadenza As DateTime?

    ''' <summary>
    ''' Data del versamento
    ''' </summary>
    Public Property dataversamento As DateTime?
    Public Property banca As String
    Public Property assegno As Integer?

    Public Property Operatore As String


    <ForeignKey("idpartita")>
    Public Overridable Property Partitario As Partitario

End Class

End Namespace
