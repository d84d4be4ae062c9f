' Maps order headers to the table ordini and their lines to OrdiniDett. Each line points back to
' its header through IdOrdine, and a header points to its customer through the nullable CodCli.
' The unmapped read-only totals are computed in memory from the OrdineDetts collection, so they
' reflect only the lines loaded on the instance.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema

Namespace Welvovik0
<Table("ordini")>
Public Class Ordine
    <Key()>
    Public Property id As Integer
    Public Property tipo As Integer
    Public Property Data As Date
    Public Property numero As Integer
    Public Property Lettera As String
    Public Property DataLavorazione As DateTime?
    Public Property TabellaCollegata As String
    Public Property IntestazioneAlternativa As String
    Public Property CodCli As Integer?
    Public Property CodFor As Integer?
    Public Property DatiCliFor As String
    Public Property AggQuantità As Boolean?
    Public Property AggCosti As Boolean?
    Public Property Anno As String
    Public Property OrdineChiuso As Boolean
    Public Property CondFornitura As String
    Public Property CondTrasporto As String
    Public Property CondConsegna As String
    Public Property CondPagamento As Integer?
    Public Property SpeseTrasporto As Decimal?
    Public Property Imballo As Decimal?
    Public Property SpeseAccessorie As Decimal?
    Public Property CodAgente As Integer?
    Public Property Riferimento As String
    Public Property Note As String
    Public Property preventivo As String
    Public Property importo As Decimal?
    Public Property lavoriextra As Decimal?
    Public Property acconto1 As Decimal?
    Public Property acconto2 As Decimal?
    Public Property acconto3 As Decimal?
    Public Property acconto4 As Decimal?
    Public Property acconto5 As Decimal?
    Public Property totaledocumentoinstampa As Boolean?
    Public Property prezziivainclusa As Boolean?
    Public Property ordineaccettato As Boolean?
    Public Property ordinesospeso As Boolean?
    Public Property quantita2 As Decimal
    Public Property DettaglioAPrezziIvaEsclusa As Boolean?
    Public Property calcoloaprezziivainclusa As Boolean?
    Public Property Stato As String
    Public Property operatore As String

    ''' <summary>
    ''' NotMapped keeps this computed total out of the table mapping.
    ''' </summary>
    <NotMapped()>
    Public ReadOnly Property TotaleDocumento As Decimal
        Get
            Dim ret As Decimal = 0
            ' DettaglioAPrezziIvaEsclusa is nullable: when it is Nothing, Not Nothing is Nothing
            ' and the If treats it as False, so only an explicit False sums PrezzoTotale, and True
            ' or Nothing takes the VAT-inclusive branch below.
            If Not DettaglioAPrezziIvaEsclusa Then
                ret = (From c In Me.OrdineDetts Select c.PrezzoTotale).Sum
                ' Banker's rounding: 10.125 becomes 10.12 and 10.135 becomes 10.14. An empty line
                ' collection sums to 0.
                Return Math.Round(ret, 2, MidpointRounding.ToEven)
            End If
            'se arrivo qua è il calcolo diretto a prezzi ivati
            ret = (From c In Me.OrdineDetts Select c.PrezzoTotaleMettiIva).Sum
            Return Math.Round(ret, 2, MidpointRounding.ToEven)
        End Get
    End Property

    ''' <summary>
    ''' Builds the display number, for example numero 15 with Lettera "B" gives "15/B".
    ''' </summary>
    <NotMapped()>
    Public ReadOnly Property NumeroCompleto As String
        Get
            Dim ret As String = numero.ToString
            ' VB string comparison treats Nothing as equal to "", so a missing Lettera adds no
            ' suffix.
            If Lettera <> "" Then
                ret = ret + "/" + Lettera
            End If
            Return ret
        End Get
    End Property

    ''' <summary>
    ''' Sums line quantities without rounding. This gives 0 when there are no lines.
    ''' </summary>
    <NotMapped()>
    Public ReadOnly Property TotaleQuantita As Decimal
        Get
            Return (From c In Me.OrdineDetts Select c.Quantità).Sum
        End Get
    End Property

    <ForeignKey("CodCli")>
    Public Overridable Property Cliente As Cliente
    ''' <summary>
    ''' The key sits on the detail side: OrdineDett.IdOrdine holds this header's id.
    ''' </summary>
    <ForeignKey("IdOrdine")>
    Public Overridable Property OrdineDetts As ICollection(Of OrdineDett)
End Class


''' <summary>
''' A single order line. Price and quantity members used by the header totals are not declared here,
''' so they come from VenditaBase.
''' </summary>
<Table("OrdiniDett")>
Public Class OrdineDett
    Inherits VenditaBase

    <Key()>
    Public Property IdPos As Integer
    Public Property IdOrdine As Integer
    Public Property Codice As String
    Public Property Ricevuto As Decimal

End Class
End Namespace
