' Maps one row of the fatturedati table to an Entity Framework entity that holds a document's
' header data: customer, numbering, transport, four VAT rate slots, five due dates, withholding
' and e-invoice fields. Related rows are reached through the Overridable navigation properties at
' the end, and each is tied to the key column named in its ForeignKey attribute. The NotMapped
' read-only properties are not stored; they compute totals, the full number and the DDT references
' each time they are read. The ones that use FatturaDetts need that collection populated when they
' are read.
Imports System.ComponentModel.DataAnnotations
Imports System.ComponentModel.DataAnnotations.Schema
Imports Elreren
Namespace Welvovik0
<Table("fatturedati")> _
Public Class Fattura
    ''' <summary>
    ''' idnumber, TerminaleN and Modificato are the only value-type properties that are not
    ''' Nullable, so they always carry a value, which defaults to zero or False.
    ''' </summary>
    <Key()> _
    Public Property idnumber As Integer
    ' se la linea proviene da un ddt
    Public Property codcliente As Integer?
    Public Property dizione As String
    Public Property numdoc As String
    Public Property Datadoc As Date?
    Public Property CodAgente As Integer?

    ' se è stato mandato da un appuntamento scaricato dalla communiy
    Public Property IdDocumentoCollegato As Integer?

    ' se all'importazione proviene da un file xml dropbox
    Public Property TipoDas As Integer?
    Public Property XML As String
    Public Property NOrdine As String
    Public Property Dataordine As Date?
    Public Property NConferma As String
    Public Property Resa As String
    Public Property CausaleTrasporto As String
    Public Property idpagamento As Integer?
    Public Property descrizioneordine As String
    Public Property sconto As String
    Public Property Trasporto As Decimal? ' spese varie leggi scheda impostazioni  
    Public Property Imballo As Decimal?
    Public Property Spese As Decimal? ' in bilancio
    Public Property PagSuFatt As Decimal? ' 3 colonne spese trasp calcolano iva 
    Public Property Arrotondamento As Decimal?  ' No bilancio - NO colonna scadenza (4).
    Public Property NettoDaPagare As Decimal?    ' serve per bancaproiezione erniente.
    Public Property Fatturato As Boolean?
    Public Property TipoDocumento As String
    Public Property NColli As String
    Public Property AspettoEsteriore As String
    Public Property DataPartenza As Date?
    Public Property OraPartenza As String
    Public Property Peso As String
    Public Property TrasportoACura As Integer?
    Public Property vettore1 As String
    Public Property Vettore2 As String
    Public Property Vettore3 As String


    '' Gestione delle aliquote e delle diciture
    Public Property Aliquota1 As Integer?
    Public Property Imponibile1 As Decimal?
    Public Property Iva1 As Decimal?

    Public Property Aliquota2 As Integer?
    Public Property Imponibile2 As Decimal?
    Public Property Iva2 As Decimal?

    Public Property Aliquota3 As Integer?
    Public Property Imponibile3 As Decimal?
    Public Property Iva3 As Decimal?

    Public Property Aliquota4 As Integer?
    Public Property Imponibile4 As Decimal?
    Public Property Iva4 As Decimal?

    Public Property lettera As String

    Public Property luogo1 As String
    Public Property luogo2 As String
    Public Property Luogo3 As String


    Public Property Annotazioni As String
    Public Property BancaAppoggio As String
    Public Property TabellaCollegata As String
    Public Property TipoNumerazione As Integer?
    Public Property notebis As String
    Public Property totalefattura As Decimal?
    Public Property ritenutadacconto As Decimal?

    '' Gestione date delle 5 scadenze e l'importo collegato 
    Public Property scadenza1 As Date?
    Public Property scadenza2 As Date?
    Public Property scadenza3 As Date?
    Public Property scadenza4 As Date?
    Public Property scadenza5 As Date?

    Public Property importoscadenza1 As Decimal?
    Public Property importoscadenza2 As Decimal?
    Public Property importoscadenza3 As Decimal?
    Public Property importoscadenza4 As Decimal?
    Public Property importoscadenza5 As Decimal?

    Public Property fatturatodatafattura As Date?
    Public Property fatturatoNumerofattura As String
    Public Property fatturatoidfattura As Integer?
    Public Property accontoimporto As Decimal?
    Public Property accontodata As Date?
    Public Property accontonumero As String
    Public Property FlagDatiDDT As Boolean?
    Public Property tipomovimento As Integer?  '0 store, 1 e 2 altre società
    Public Property SegueFattura As Boolean? 'se = true vuol dire che la fattura farà da NC o ND
    Public Property MemorizzaInPartitario As Boolean?
    Public Property StampaCodiciArticolo As Boolean?
    Public Property PrezziInBolla As Boolean?
    Public Property Prezziivainclusa As Boolean?
    Public Property speseripartite As Decimal?
    Public Property totalesconto As Decimal?
    Public Property totalescontoconiva As Decimal?

    '' Gestione nuovie colonne inserite per NOTA DI ACCREDITO
    Public Property DataInizioPeriodo As Date?
    Public Property DataFinePeriodo As Date?
    Public Property riferimentonormativo As String
    Public Property esigibilitaiva As String
    Public Property iban As String
    Public Property IstitutoFinanziario As String
    Public Property operatore As String
    Public Property TerminaleN As Integer
    Public Property splitpayment As Boolean?
    Public Property notacredito As Boolean?
    Public Property codicecig As String
    Public Property codicecup As String
    Public Property impostadibollo As Decimal?
    Public Property accontifatturati As Decimal?
    Public Property totalemerce As Decimal?
    Public Property DettaglioAPrezziIvaEsclusa As Boolean?
    Public Property rendimento As Single?
    Public Property tipodocumentofe As String
    Public Property notadebito As Integer?
    Public Property tiporitenuta As String
    Public Property importoritenuta As Decimal?
    Public Property aliquotaritenuta As Single?
    Public Property causalepagamentoritenuta As String
    Public Property baseimponibileritenutapeRc As Single?
    Public Property arrotlire As Decimal?
    Public Property numitemordine As String
    Public Property bollovirtuale As String
    Public Property CodiceIva1 As Integer?
    Public Property CodiceIva2 As Integer?
    Public Property CodiceIva3 As Integer?
    Public Property CodiceIva4 As Integer?
    Public Property filedaallegarealXml As String
    Public Property nfattura_completo As String
    Public Property causale_d As String
    Public Property riferimentoamministrazione As String

    ''gestione fatture della soc. di Roma emesse con la soc. di Bari
    Public Property SoggettoEmittente As Boolean?
    Public Property DatiConvenzioneIdDocuemnto As String
    Public Property aliquotaivamax As Integer?
    Public Property nomefilexml As String
    Public Property causaleaggiuntivafe As String
    Public Property colore As Integer?
    Public Property idPartitarioPerCorpoDocumento As Integer?
    Public Property DatiFattureCollegateData As Date?
    Public Property DatiFattureCollegateIdDocumento As String
    Public Property tiporitenuta1 As String
    Public Property importoritenuta1 As Decimal?
    Public Property aliquotaritenuta1 As Single?
    Public Property causalepagamentoritenuta1 As String
    Public Property baseimponibileritenutapeRc1 As Single?

    Public Property Modificato As Boolean
    ''' <summary>
    ''' Sums the detail lines, using PrezzoTotale when DettaglioAPrezziIvaEsclusa is False and
    ''' PrezzoTotaleMettiIva otherwise. When the flag is Nothing, the comparison yields Nothing,
    ''' which If treats as not true, so the PrezzoTotaleMettiIva branch runs. Math.Round to two
    ''' decimals uses banker's rounding, so 10.125 becomes 10.12 while 10.135 becomes 10.14. An
    ''' empty collection gives 0.
    ''' </summary>
    <NotMapped()> _
    Public ReadOnly Property TotaleDocumento() As Decimal
        Get
            Dim _total As Decimal = 0

            If Me.DettaglioAPrezziIvaEsclusa = False Then
                _total = Me.FatturaDetts.Sum(Function(x) x.PrezzoTotale)
            Else
                _total = Me.FatturaDetts.Sum(Function(x) x.PrezzoTotaleMettiIva)
            End If

            Return Math.Round(_total, 2)

        End Get
    End Property
    ''' <summary>
    ''' Adds a slash and the letter only when lettera has non-blank text: numdoc "125" with lettera
    ''' "B" gives "125/B", and with lettera " " gives "125". A Nothing numdoc concatenates as empty,
    ''' so lettera "B" alone gives "/B".
    ''' </summary>
    <NotMapped()> _
    Public ReadOnly Property NumeroCompleto() As String
        Get
            Dim nd As String = Me.numdoc
            If String.IsNullOrWhiteSpace(Me.lettera) = False Then nd += "/" + Me.lettera

            Return nd
        End Get
    End Property
    ''' <summary>
    ''' Int16.TryParse leaves 0 in _tp when CausaleTrasporto is Nothing, blank, not a whole number,
    ''' or outside -32768 to 32767. So "3" gives 3, while "3A" or "40000" give 0.
    ''' </summary>
    <NotMapped()> _
    Public ReadOnly Property CausaleTrasportoInt() As Integer
        Get
            ' serve per lo Starkservice'
            Dim _tp As Integer = 0
            Int16.TryParse(Me.CausaleTrasporto, _tp)
            Return _tp
        End Get
    End Property
    ''' <summary>
    ''' Reads only the four stored Imponibile slots, not the detail lines, and unlike
    ''' TotaleDocumento it returns the sum unrounded.
    ''' </summary>
    <NotMapped()> _
    Public ReadOnly Property TotaleImponibile() As Decimal
        Get

            ' Nullable addition propagates Nothing, so any taxable amount that is Nothing is
            ' counted as zero to get a total.
            Return Me.Imponibile1.GetValueOrDefault + Me.Imponibile2.GetValueOrDefault + Me.Imponibile3.GetValueOrDefault + Me.Imponibile4.GetValueOrDefault
        End Get
    End Property
    <NotMapped()> _
    Public ReadOnly Property TotaleImposta() As Decimal
        Get

            ' Same rule as TotaleImponibile: any VAT amount that is Nothing is counted as
            ' zero.
            Return Me.Iva1.GetValueOrDefault + Me.Iva2.GetValueOrDefault + Me.Iva3.GetValueOrDefault + Me.Iva4.GetValueOrDefault
        End Get
    End Property
    ''' <summary>
    ''' Only an explicit True gives "SI". False and Nothing both give an empty string, because a
    ''' Nothing comparison does not satisfy If.
    ''' </summary>
    <NotMapped()> _
    Public ReadOnly Property FatturatoStringa() As String
        Get
            If Me.Fatturato = True Then Return "SI" Else Return ""
        End Get
    End Property
    ''' <summary>
    ''' Sums Quantità over every detail line with no rounding; an empty collection gives 0.
    ''' </summary>
    <NotMapped()> _
    Public ReadOnly Property TotaleQuantita() As Decimal
        Get
            Return Me.FatturaDetts.Sum(Function(x) x.Quantità)
        End Get
    End Property
    ''' <summary>
    ''' Rebuilds the list on each read by scanning the detail lines in Idpos order for headers whose
    ''' text starts, ignoring case, with "RIF. DDT ". Each header opens one FatturaDDT whose
    ''' RiferimentoNumeroLineas holds 1-based positions in that order: the header itself plus every
    ''' following line up to the next header. Following lines with Nothing descriptions are
    ''' included.
    ''' </summary>
    <NotMapped()> _
    Public ReadOnly Property FatturaDDTs() As List(Of FatturaDDT)
        Get
            Dim fdt As List(Of FatturaDDT) = New List(Of FatturaDDT)
            Dim startrif As Integer = 0
            Dim _stdescrizione As String = "RIF. DDT "
            Dim _stdt As String = " DEL "
            ' TROVO LE LINEE PER LE RIGHE DDT 
            For index As Integer = 0 To Me.FatturaDetts.Count - 1

                Dim fddt As New FatturaDDT
                ' The details are sorted by Idpos again for every position, so index always refers
                ' to the same ordering, and ElementAtOrDefault stays in range because index stays
                ' below Count.
                Dim test As FatturaDett = Me.FatturaDetts.OrderBy(Function(x) x.Idpos).ElementAtOrDefault(index)
                If test.Descrizione IsNot Nothing AndAlso test.Descrizione.Trim <> "" Then
                    startrif = startrif + 1
                    If test.Descrizione.ToUpper.StartsWith(_stdescrizione) Then

                        Dim startddtnumero = InStr(test.Descrizione.ToUpper, _stdescrizione)
                        ' " DEL " is searched across the whole description, and its first
                        ' occurrence ends the number text. A header without " DEL " produces no
                        ' entry, and the outer loop then ignores the lines after it.
                        Dim startddtdata = InStr(test.Descrizione.ToUpper, _stdt)
                        ' trovato 
                        If startddtnumero > 0 And startddtdata > 0 Then
                            ' InStr is 1-based while Substring is 0-based, hence the -1. For "RIF.
                            ' DDT 15 DEL ...", the prefix is found at 1 and " DEL " at 12, so the
                            ' number starts at index 9 with length 12 - (1 + 9) = 2, giving "15".
                            ' The date text is everything from index 16 on.
                            Dim numero As String = test.Descrizione.Substring(startddtnumero + _stdescrizione.Length - 1, startddtdata - (startddtnumero + _stdescrizione.Length))
                            Dim data As String = test.Descrizione.Substring(startddtdata + _stdt.Length - 1)
                            fddt.Numero = numero
                            fddt.Data = data.DataXMLW
                            fddt.RiferimentoNumeroLineas = New List(Of Integer)
                            fddt.RiferimentoNumeroLineas.Add(index + 1)
                            For idt As Integer = index + 1 To Me.FatturaDetts.Count - 1
                                test = Me.FatturaDetts.OrderBy(Function(x) x.Idpos).ElementAtOrDefault(idt)
                                If test.Descrizione Is Nothing OrElse test.Descrizione.ToUpper.StartsWith(_stdescrizione) = False Then
                                    fddt.RiferimentoNumeroLineas.Add(idt + 1)
                                Else
                                    ' Setting index to idt - 1 makes the outer Next resume exactly
                                    ' at the next header, so lines already assigned are skipped.
                                    ' If no further header exists, index is unchanged and the
                                    ' outer loop rereads those lines, which add nothing because
                                    ' none of them starts with the prefix.
                                    index = idt - 1
                                    Exit For
                                End If

                            Next
                            fdt.Add(fddt)

                        End If
                    End If
                End If
            Next


            Return fdt

        End Get
    End Property
    ''' <summary>
    ''' The navigation properties are Overridable so Entity Framework can put lazy-loading proxies
    ''' in their place. aliquotaivamax, codcliente and idpagamento are key columns on this entity,
    ''' while NumRecdati, IdNumberFattura and iddocumento belong to the entities in the related
    ''' collections.
    ''' </summary>
    <ForeignKey("aliquotaivamax")>
    Public Overridable Property CodiceIvaMax As CodiceIva
    <ForeignKey("codcliente")>
    Public Overridable Property Cliente As Cliente
    ''' <summary>
    ''' TotaleDocumento, TotaleQuantita and FatturaDDTs all enumerate this collection, so it must be
    ''' loaded or loadable whenever they are read.
    ''' </summary>
    <ForeignKey("NumRecdati")>
    Public Overridable Property FatturaDetts As ICollection(Of FatturaDett)
    <ForeignKey("IdNumberFattura")>
    Public Overridable Property Storicos As ICollection(Of Storico)

    <ForeignKey("iddocumento")>
    Public Overridable Property Partitarios As ICollection(Of Partitario)
    <ForeignKey("idpagamento")>
    Public Overridable Property Pagamento As Pagamento

End Class
End Namespace
