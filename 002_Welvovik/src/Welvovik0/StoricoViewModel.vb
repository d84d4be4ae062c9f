' Holds one row of a movement history as a flat set of settable properties with no logic of its
' own. Every numeric and date field is nullable, so a value that was never supplied stays Nothing
' instead of becoming zero or the minimum date.
Namespace Welvovik0
Public Class StoricoViewModel
    Public Property IdNum As Integer?
    Public Property IdArticolo As Integer?
    Public Property TipoMov As Integer?
    Public Property Causale As String
    Public Property TipoMovimento As String
    Public Property Codice As String
    Public Property Descrizione As String
    Public Property Soggetto As String
    Public Property TipoDocumento As String
    Public Property TipoVendita As Integer?
    Public Property Data As Date?
    Public Property DataDoc As Date?
    Public Property NumDoc As String
    Public Property Orario As String
    Public Property Tasto As String
    Public Property NOperazione As Integer?
    Public Property UM As String
    ''' <summary>
    ''' Quantità and Quantità2 are independent nullable amounts, and this class never derives one
    ''' from the other.
    ''' </summary>
    Public Property Quantità As Decimal?
    Public Property Quantità2 As Decimal?
    Public Property CostoU As Decimal?
    Public Property PrezzoU As Decimal?
    Public Property CodFornitoreDA As Integer?
    Public Property CodiceArticoloImpostaDiConsumo As String
    Public Property Magazzino As Integer?
    Public Property Bollettato As Decimal?
    Public Property Taglia As String
    ''' <summary>
    ''' Segno and SegnoStringa are separate properties with nothing keeping them in step, so whoever
    ''' fills one must also fill the other.
    ''' </summary>
    Public Property Segno As Integer?
    Public Property SegnoStringa As String
    Public Property AliquotaIVA As Integer?
    Public Property SpeseTrasporto As Decimal?
    Public Property Lotto As String
    Public Property SubLotto As String
    Public Property DataScadenza As Date?
    Public Property AliquotaIvaCarico As Integer?
    Public Property NumeroSeriale As String
    Public Property Note As String
    Public Property Operatore As String
    Public Property Scaffale As String
    Public Property Marca As String
    Public Property Fidality As String
    Public Property Stagione As String
    Public Property Master As String
    Public Property NomeUtente As String
End Class
End Namespace
