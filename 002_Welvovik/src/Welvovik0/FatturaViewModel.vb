Namespace Welvovik0
Public Class FatturaViewModel
    ''' <summary>
    ''' Unlike the other rows, this key is named IdNumber, so name-based binding must use that
    ''' spelling.
    ''' </summary>
    Public Property IdNumber As Integer?
    ' Proprietà
    Public Property Fatturato As String
    Public Property TipoDocumento As String
    Public Property DataDoc As Date?
    Public Property NumDoc As String
    Public Property Intestazione As String
    ''' <summary>
    ''' The accented name must be matched exactly by any column or binding that refers to this
    ''' property by name.
    ''' </summary>
    Public Property Città As String
    Public Property Colore As Integer?
    Public Property NettoDaPagare As Decimal?
    Public Property Incasso As Decimal?
    Public Property Rendimento As Decimal?
    Public Property Scarico As String
    Public Property FatturatoDataFattura As Date?
    Public Property FatturatoNumeroFattura As String
    Public Property Annotazioni As String
    Public Property SpeseRipartite As Decimal?
    Public Property Operatore As String
    Public Property NomeFileXML As String

End Class
End Namespace
