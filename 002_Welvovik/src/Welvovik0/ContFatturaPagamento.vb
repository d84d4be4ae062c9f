' Maps a row that links one invoice entry to one payment entry, both pointing to the same
' registration-detail type.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Schema.Table("ContFatturaPagamento")>
Public Class ContFatturaPagamento


    <Key>
    Public Property ID As Integer
    Public Property IdFattura As Integer

    Public Property IdPagamento As Integer


    ''' <summary>
    ''' The two navigations share a type, so each names its own key column to keep the invoice side
    ''' and the payment side apart.
    ''' </summary>
    <ForeignKey("IdFattura")>
    Public Property ContRegistrazioneDettFattura As ContRegistrazioneDett
    <ForeignKey("IdPagamento")>
    Public Property ContRegistrazioneDettPagamento As ContRegistrazioneDett

End Class
End Namespace
