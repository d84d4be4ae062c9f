Namespace Welvovik0
Public Class FatturaViewModel
    ''' <summary>
    ''' The grid of frmFatturaRichiamaRistampa names its columns after these properties and reads
    ''' idnumber, tipodocumento, datadoc, numdoc, intestazione, scarico and colore in lower case.
    ''' </summary>
    Public Property idnumber As Integer?
    ' Proprietà
    Public Property Fatturato As String
    Public Property tipodocumento As String
    Public Property datadoc As Date?
    Public Property numdoc As String
    Public Property intestazione As String
    ''' <summary>
    ''' The accented name must be matched exactly by any column or binding that refers to this
    ''' property by name.
    ''' </summary>
    Public Property Città As String
    Public Property colore As Integer?
    Public Property NettoDaPagare As Decimal?
    Public Property Incasso As Decimal?
    Public Property Rendimento As Decimal?
    Public Property scarico As String
    Public Property FatturatoDataFattura As Date?
    Public Property FatturatoNumeroFattura As String
    Public Property Annotazioni As String
    Public Property SpeseRipartite As Decimal?
    Public Property Operatore As String
    Public Property NomeFileXML As String

End Class
End Namespace
