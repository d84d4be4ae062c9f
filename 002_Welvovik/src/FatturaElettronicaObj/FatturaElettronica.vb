' Plain data classes map an electronic invoice body, and a name block from the header, to XML
' through XmlSerializer; they only store values and contain no logic. FatturaElettronicaBody is
' the only class marked XmlRoot, so serializing it walks down DatiGenerali, DatiBeniServizi and
' the DatiPagamento list into the nested classes, each becoming a child element named after its
' property. Arrays marked XmlElement become repeated sibling elements with no wrapper, while the
' two List properties keep a wrapper element around their items. Nothing checks totals, line
' numbers or required fields, so callers must fill consistent values before serializing.
Imports System.ComponentModel
Imports System.ComponentModel.DataAnnotations
Imports System.Xml.Serialization
Namespace FatturaElettronicaObj

''' <summary>
''' Name block nested under the header's CessionarioCommittente data; each property is an
''' independent string, and XmlSerializer omits any element left Nothing. A caller can fill
''' Denominazione alone, or Nome and Cognome alone, and only those elements appear; nothing here
''' stops all three from being set together.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaHeaderCessionarioCommittenteDatiAnagraficiAnagrafica

    Private denominazioneField As String

    Private cognomeField As String

    Private nomeField As String

    Public Property Denominazione() As String
        Get
            Return Me.denominazioneField
        End Get
        Set(value As String)
            Me.denominazioneField = value
        End Set
    End Property

    Public Property Cognome() As String
        Get
            Return Me.cognomeField
        End Get
        Set(value As String)
            Me.cognomeField = value
        End Set
    End Property

    Public Property Nome() As String
        Get
            Return Me.nomeField
        End Get
        Set(value As String)
            Me.nomeField = value
        End Set
    End Property
End Class

''' <summary>
''' Root of the serialized document: XmlRoot puts the FatturaElettronicaBody element in no
''' namespace, and IsNullable False means a Nothing value is not written as an xsi:nil element.
''' Unlike most classes here it uses auto-properties, so all three members start as Nothing and are
''' left out of the output until assigned.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
<XmlRoot(Namespace:="", IsNullable:=False)>
Public Class FatturaElettronicaBody

    Public Property DatiGenerali() As FatturaElettronicaBodyDatiGenerali

    Public Property DatiBeniServizi() As FatturaElettronicaBodyDatiBeniServizi

    ''' <summary>
    ''' Nothing by default, so code building an invoice must assign a new List before calling Add,
    ''' or a NullReferenceException follows. With no XmlElement attribute, the list is written as
    ''' one DatiPagamento wrapper element holding an element per item, and an empty list still
    ''' produces the empty wrapper.
    ''' </summary>
    Public Property DatiPagamento() As List(Of FatturaElettronicaBodyDatiPagamento)

End Class

''' <summary>
''' Groups the document-level data. Each of the three arrays is marked XmlElement, so every entry is
''' emitted as a repeated DatiOrdineAcquisto, DatiFattureCollegate or DatiDDT sibling directly
''' inside this element. A Nothing or zero-length array produces no element at all, which is how
''' those optional sections are left out.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiGenerali

    Private datiGeneraliDocumentoField As FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumento

    Private datiOrdineAcquistoField() As FatturaElettronicaBodyDatiGeneraliDatiOrdineAcquisto

    Private datiFattureCollegateField() As FatturaElettronicaBodyDatiGeneraliDatiFattureCollegate

    Private datiDDTField() As FatturaElettronicaBodyDatiGeneraliDatiDDT

    Public Property DatiGeneraliDocumento() As FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumento
        Get
            Return Me.datiGeneraliDocumentoField
        End Get
        Set(value As FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumento)
            Me.datiGeneraliDocumentoField = value
        End Set
    End Property

    <XmlElement("DatiOrdineAcquisto")>
    Public Property DatiOrdineAcquisto() As FatturaElettronicaBodyDatiGeneraliDatiOrdineAcquisto()
        Get
            Return Me.datiOrdineAcquistoField
        End Get
        Set(value As FatturaElettronicaBodyDatiGeneraliDatiOrdineAcquisto())
            Me.datiOrdineAcquistoField = value
        End Set
    End Property

    <XmlElement("DatiFattureCollegate")>
    Public Property DatiFattureCollegate() As FatturaElettronicaBodyDatiGeneraliDatiFattureCollegate()
        Get
            Return Me.datiFattureCollegateField
        End Get
        Set(value As FatturaElettronicaBodyDatiGeneraliDatiFattureCollegate())
            Me.datiFattureCollegateField = value
        End Set
    End Property

    <XmlElement("DatiDDT")>
    Public Property DatiDDT() As FatturaElettronicaBodyDatiGeneraliDatiDDT()
        Get
            Return Me.datiDDTField
        End Get
        Set(value As FatturaElettronicaBodyDatiGeneraliDatiDDT())
            Me.datiDDTField = value
        End Set
    End Property
End Class

''' <summary>
''' Core header of the document. The Date and Decimal members are value types with no Specified
''' companion, so unlike the strings and arrays they are always written: an unset Arrotondamento or
''' ImportoTotaleDocumento appears as 0, and an unset Data appears as the default Date value.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumento

    Private tipoDocumentoField As String

    Private divisaField As String

    Private dataField As Date

    Private numeroField As String

    Private datiRitenutaField() As FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumentoDatiRitenuta

    Private datiBolloField As FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumentoDatiBollo

    Private scontoMaggiorazioneField() As FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumentoScontoMaggiorazione

    Private importoTotaleDocumentoField As Decimal

    Private arrotondamentoField As Decimal

    Private causaleField() As String

    Public Property TipoDocumento() As String
        Get
            Return Me.tipoDocumentoField
        End Get
        Set(value As String)
            Me.tipoDocumentoField = value
        End Set
    End Property

    Public Property Divisa() As String
        Get
            Return Me.divisaField
        End Get
        Set(value As String)
            Me.divisaField = value
        End Set
    End Property

    ''' <summary>
    ''' DataType date makes XmlSerializer write only the calendar part, in yyyy-MM-dd form; any time
    ''' of day stored in the value is dropped, and reading the element back gives midnight.
    ''' </summary>
    <XmlElement(DataType:="date")>
    Public Property Data() As Date
        Get
            Return Me.dataField
        End Get
        Set(value As Date)
            Me.dataField = value
        End Set
    End Property

    Public Property Numero() As String
        Get
            Return Me.numeroField
        End Get
        Set(value As String)
            Me.numeroField = value
        End Set
    End Property

    <XmlElement("DatiRitenuta")>
    Public Property DatiRitenuta() As FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumentoDatiRitenuta()
        Get
            Return Me.datiRitenutaField
        End Get
        Set(value As FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumentoDatiRitenuta())
            Me.datiRitenutaField = value
        End Set
    End Property

    Public Property DatiBollo() As FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumentoDatiBollo
        Get
            Return Me.datiBolloField
        End Get
        Set(value As FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumentoDatiBollo)
            Me.datiBolloField = value
        End Set
    End Property

    <XmlElement("ScontoMaggiorazione")>
    Public Property ScontoMaggiorazione() As FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumentoScontoMaggiorazione()
        Get
            Return Me.scontoMaggiorazioneField
        End Get
        Set(value As FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumentoScontoMaggiorazione())
            Me.scontoMaggiorazioneField = value
        End Set
    End Property

    ''' <summary>
    ''' Decimals are written with the invariant culture and keep the scale of the assigned value, so
    ''' 1220.50D is written as 1220.50 while 1220.5D becomes 1220.5. The number of decimals in the
    ''' output therefore depends entirely on how the caller rounded the value.
    ''' </summary>
    Public Property ImportoTotaleDocumento() As Decimal
        Get
            Return Me.importoTotaleDocumentoField
        End Get
        Set(value As Decimal)
            Me.importoTotaleDocumentoField = value
        End Set
    End Property

    Public Property Arrotondamento() As Decimal
        Get
            Return Me.arrotondamentoField
        End Get
        Set(value As Decimal)
            Me.arrotondamentoField = value
        End Set
    End Property

    ''' <summary>
    ''' Each array entry becomes its own Causale element, in array order; this class does no
    ''' splitting or length checking on the strings.
    ''' </summary>
    <XmlElement("Causale")>
    Public Property Causale() As String()
        Get
            Return Me.causaleField
        End Get
        Set(value As String())
            Me.causaleField = value
        End Set
    End Property
End Class

''' <summary>
''' One withholding entry; the DatiRitenuta array in the document header holds any number of these,
''' each written as a separate element. Its two Decimal members are always emitted, with 0 when left
''' unset, while strings left Nothing are omitted.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumentoDatiRitenuta

    Private tipoRitenutaField As String

    Private importoRitenutaField As Decimal

    Private aliquotaRitenutaField As Decimal

    Private causalePagamentoField As String

    Public Property TipoRitenuta() As String
        Get
            Return Me.tipoRitenutaField
        End Get
        Set(value As String)
            Me.tipoRitenutaField = value
        End Set
    End Property

    Public Property ImportoRitenuta() As Decimal
        Get
            Return Me.importoRitenutaField
        End Get
        Set(value As Decimal)
            Me.importoRitenutaField = value
        End Set
    End Property

    Public Property AliquotaRitenuta() As Decimal
        Get
            Return Me.aliquotaRitenutaField
        End Get
        Set(value As Decimal)
            Me.aliquotaRitenutaField = value
        End Set
    End Property

    Public Property CausalePagamento() As String
        Get
            Return Me.causalePagamentoField
        End Get
        Set(value As String)
            Me.causalePagamentoField = value
        End Set
    End Property
End Class

''' <summary>
''' One DatiOrdineAcquisto entry. RiferimentoNumeroLinea is a single String, so it is written as one
''' element, and nothing here ties it to a NumeroLinea value. Data is the only value-type member, so
''' it is always written, even when every string field is Nothing and therefore omitted.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiGeneraliDatiOrdineAcquisto

    Private riferimentoNumeroLineaField As String

    Private idDocumentoField As String

    Private dataField As Date

    Private numItemField As String

    Private codiceCUPField As String

    Private codiceCIGField As String

    Public Property RiferimentoNumeroLinea() As String
        Get
            Return Me.riferimentoNumeroLineaField
        End Get
        Set(value As String)
            Me.riferimentoNumeroLineaField = value
        End Set
    End Property

    Public Property IdDocumento() As String
        Get
            Return Me.idDocumentoField
        End Get
        Set(value As String)
            Me.idDocumentoField = value
        End Set
    End Property

    <XmlElement(DataType:="date")>
    Public Property Data() As Date
        Get
            Return Me.dataField
        End Get
        Set(value As Date)
            Me.dataField = value
        End Set
    End Property

    Public Property NumItem() As String
        Get
            Return Me.numItemField
        End Get
        Set(value As String)
            Me.numItemField = value
        End Set
    End Property

    Public Property CodiceCUP() As String
        Get
            Return Me.codiceCUPField
        End Get
        Set(value As String)
            Me.codiceCUPField = value
        End Set
    End Property

    Public Property CodiceCIG() As String
        Get
            Return Me.codiceCIGField
        End Get
        Set(value As String)
            Me.codiceCIGField = value
        End Set
    End Property
End Class

''' <summary>
''' One DatiFattureCollegate entry. The date is always emitted, in date-only form, while IdDocumento
''' is omitted when Nothing.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiGeneraliDatiFattureCollegate

    Private idDocumentoField As String

    Private dataField As Date

    Public Property IdDocumento() As String
        Get
            Return Me.idDocumentoField
        End Get
        Set(value As String)
            Me.idDocumentoField = value
        End Set
    End Property

    <XmlElement(DataType:="date")>
    Public Property Data() As Date
        Get
            Return Me.dataField
        End Get
        Set(value As Date)
            Me.dataField = value
        End Set
    End Property
End Class

''' <summary>
''' One DatiDDT entry. DataDDT is always present and written date-only; RiferimentoNumeroLinea is a
''' plain string, and no link to DettaglioLinee line numbers is enforced.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiGeneraliDatiDDT

    Private numeroDDTField As String

    Private dataDDTField As Date

    Private riferimentoNumeroLineaField As String

    Public Property NumeroDDT() As String
        Get
            Return Me.numeroDDTField
        End Get
        Set(value As String)
            Me.numeroDDTField = value
        End Set
    End Property

    <XmlElement(DataType:="date")>
    Public Property DataDDT() As Date
        Get
            Return Me.dataDDTField
        End Get
        Set(value As Date)
            Me.dataDDTField = value
        End Set
    End Property

    Public Property RiferimentoNumeroLinea() As String
        Get
            Return Me.riferimentoNumeroLineaField
        End Get
        Set(value As String)
            Me.riferimentoNumeroLineaField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds the item lines and the summary rows as two independent arrays, both emitted as repeated
''' siblings with no wrapper. Nothing here checks that DatiRiepilogo amounts match the
''' DettaglioLinee totals for each AliquotaIVA, so callers must compute both sides themselves.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiBeniServizi

    Private dettaglioLineeField() As FatturaElettronicaBodyDatiBeniServiziDettaglioLinee

    Private datiRiepilogoField() As FatturaElettronicaBodyDatiBeniServiziDatiRiepilogo

    <XmlElement("DettaglioLinee")>
    Public Property DettaglioLinee() As FatturaElettronicaBodyDatiBeniServiziDettaglioLinee()
        Get
            Return Me.dettaglioLineeField
        End Get
        Set(value As FatturaElettronicaBodyDatiBeniServiziDettaglioLinee())
            Me.dettaglioLineeField = value
        End Set
    End Property

    <XmlElement("DatiRiepilogo")>
    Public Property DatiRiepilogo() As FatturaElettronicaBodyDatiBeniServiziDatiRiepilogo()
        Get
            Return Me.datiRiepilogoField
        End Get
        Set(value As FatturaElettronicaBodyDatiBeniServiziDatiRiepilogo())
            Me.datiRiepilogoField = value
        End Set
    End Property
End Class

''' <summary>
''' One detail line. PrezzoTotale is stored, not computed: Quantita 3 and PrezzoUnitario 10.00 leave
''' PrezzoTotale at 0 until the caller assigns 30.00. NumeroLinea and every Decimal member are
''' always written, so an unassigned Quantita appears as 0 rather than being left out.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiBeniServiziDettaglioLinee

    Private numeroLineaField As Integer

    Private codiceArticoloField() As FatturaElettronicaBodyDatiBeniServiziDettaglioLineeCodiceArticolo

    Private descrizioneField As String

    Private quantitaField As Decimal

    Private unitaMisuraField As String

    Private prezzoUnitarioField As Decimal

    Private scontoMaggiorazioneField() As FatturaElettronicaBodyDatiBeniServiziDettaglioLineeScontoMaggiorazione

    Private prezzoTotaleField As Decimal

    Private aliquotaIVAField As Decimal

    Private ritenutaField As String

    ''' <summary>
    ''' Integer holds every line number the schema allows (1 through 9999).
    ''' </summary>
    Public Property NumeroLinea() As Integer
        Get
            Return Me.numeroLineaField
        End Get
        Set(value As Integer)
            Me.numeroLineaField = value
        End Set
    End Property

    ''' <summary>
    ''' Each CodiceArticolo entry becomes its own sibling element; a Nothing array leaves the
    ''' element out entirely.
    ''' </summary>
    <XmlElement("CodiceArticolo")>
    Public Property CodiceArticolo() As FatturaElettronicaBodyDatiBeniServiziDettaglioLineeCodiceArticolo()
        Get
            Return Me.codiceArticoloField
        End Get
        Set(value As FatturaElettronicaBodyDatiBeniServiziDettaglioLineeCodiceArticolo())
            Me.codiceArticoloField = value
        End Set
    End Property

    Public Property Descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set(value As String)
            Me.descrizioneField = value
        End Set
    End Property

    Public Property Quantita() As Decimal
        Get
            Return Me.quantitaField
        End Get
        Set(value As Decimal)
            Me.quantitaField = value
        End Set
    End Property

    Public Property UnitaMisura() As String
        Get
            Return Me.unitaMisuraField
        End Get
        Set(value As String)
            Me.unitaMisuraField = value
        End Set
    End Property

    Public Property PrezzoUnitario() As Decimal
        Get
            Return Me.prezzoUnitarioField
        End Get
        Set(value As Decimal)
            Me.prezzoUnitarioField = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same element name as the document-level ScontoMaggiorazione but a different type,
    ''' whose Importo is optional through ImportoSpecified.
    ''' </summary>
    <XmlElement("ScontoMaggiorazione")>
    Public Property ScontoMaggiorazione() As FatturaElettronicaBodyDatiBeniServiziDettaglioLineeScontoMaggiorazione()
        Get
            Return Me.scontoMaggiorazioneField
        End Get
        Set(value As FatturaElettronicaBodyDatiBeniServiziDettaglioLineeScontoMaggiorazione())
            Me.scontoMaggiorazioneField = value
        End Set
    End Property

    Public Property PrezzoTotale() As Decimal
        Get
            Return Me.prezzoTotaleField
        End Get
        Set(value As Decimal)
            Me.prezzoTotaleField = value
        End Set
    End Property

    Public Property AliquotaIVA() As Decimal
        Get
            Return Me.aliquotaIVAField
        End Get
        Set(value As Decimal)
            Me.aliquotaIVAField = value
        End Set
    End Property

    Public Property Ritenuta() As String
        Get
            Return Me.ritenutaField
        End Get
        Set(value As String)
            Me.ritenutaField = value
        End Set
    End Property
End Class

''' <summary>
''' One line-level discount or surcharge entry. Percentuale is a plain Decimal and is always
''' written, 0 included, while Importo follows the XmlSerializer Specified convention and is written
''' only when ImportoSpecified is True.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiBeniServiziDettaglioLineeScontoMaggiorazione

    Private tipoField As String

    Private percentualeField As Decimal

    Private importoField As Decimal

    Private importoFieldSpecified As Boolean

    Public Property Tipo() As String
        Get
            Return Me.tipoField
        End Get
        Set(value As String)
            Me.tipoField = value
        End Set
    End Property

    Public Property Percentuale() As Decimal
        Get
            Return Me.percentualeField
        End Get
        Set(value As Decimal)
            Me.percentualeField = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning Importo does not set ImportoSpecified, so a caller must set both, or the amount is
    ''' silently left out of the XML. For example, Importo = 5D with ImportoSpecified still False
    ''' emits only Tipo and Percentuale.
    ''' </summary>
    Public Property Importo() As Decimal
        Get
            Return Me.importoField
        End Get
        Set(value As Decimal)
            Me.importoField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML itself. XmlSerializer finds it by the name pattern
    ''' Importo plus Specified, reads it when writing, and sets it to True when an Importo element
    ''' is read.
    ''' </summary>
    <XmlIgnore()>
    Public Property ImportoSpecified() As Boolean
        Get
            Return Me.importoFieldSpecified
        End Get
        Set(value As Boolean)
            Me.importoFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One summary row per rate. ImponibileImporto and Imposta are stored exactly as given, so for
''' AliquotaIVA 22 and ImponibileImporto 100.00 the caller must supply Imposta 22.00 itself.
''' EsigibilitaIVA is omitted when Nothing.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiBeniServiziDatiRiepilogo

    Private aliquotaIVAField As Decimal

    Private imponibileImportoField As Decimal

    Private impostaField As Decimal

    Private esigibilitaIVAField As String

    Public Property AliquotaIVA() As Decimal
        Get
            Return Me.aliquotaIVAField
        End Get
        Set(value As Decimal)
            Me.aliquotaIVAField = value
        End Set
    End Property

    Public Property ImponibileImporto() As Decimal
        Get
            Return Me.imponibileImportoField
        End Get
        Set(value As Decimal)
            Me.imponibileImportoField = value
        End Set
    End Property

    Public Property Imposta() As Decimal
        Get
            Return Me.impostaField
        End Get
        Set(value As Decimal)
            Me.impostaField = value
        End Set
    End Property

    Public Property EsigibilitaIVA() As String
        Get
            Return Me.esigibilitaIVAField
        End Get
        Set(value As String)
            Me.esigibilitaIVAField = value
        End Set
    End Property
End Class

''' <summary>
''' Auto-properties: CondizioniPagamento is omitted when Nothing, and the DettaglioPagamento list
''' starts as Nothing and must be created before items are added. Like the body's DatiPagamento, it
''' is written as a wrapper element around its items.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiPagamento

    Public Property CondizioniPagamento() As String

    Public Property DettaglioPagamento() As List(Of FatturaElettronicaBodyDatiPagamentoDettaglioPagamento)

End Class

''' <summary>
''' One payment detail. ImportoPagamento and DataScadenzaPagamento are value types with no Specified
''' companions, so both are always emitted, the date in date-only form even if never set. The string
''' members, IBAN included, are omitted when Nothing and are not validated.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiPagamentoDettaglioPagamento

    Public Property ModalitaPagamento() As String

    <XmlElement(DataType:="date")>
    Public Property DataScadenzaPagamento() As Date

    Public Property ImportoPagamento() As Decimal

    Public Property IstitutoFinanziario() As String

    Public Property IBAN() As String

    Public Property CodicePagamento() As String

End Class

End Namespace
