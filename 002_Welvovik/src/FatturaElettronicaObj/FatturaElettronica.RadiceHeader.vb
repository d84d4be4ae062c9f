Imports System.ComponentModel
Imports System.Xml.Serialization
Namespace FatturaElettronicaObj

''' <summary>
''' Radice della FatturaPA 1.2: l'elemento radice sta nel namespace dello schema, i figli senza
''' namespace. Un file può contenere più FatturaElettronicaBody.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True, [Namespace]:="")>
<XmlRoot([Namespace]:="http://ivaservizi.agenziaentrate.gov.it/docs/xsd/fatture/v1.2", IsNullable:=False)>
Public Class FatturaElettronica

    ''' <summary>
    ''' XmlSerializer reads and writes this field only through the public property below.
    ''' </summary>
    Private fatturaElettronicaHeaderField As FatturaElettronicaHeader

    Private fatturaElettronicaBodyField() As FatturaElettronicaBody

    ''' <summary>
    ''' Unqualified form writes this child with no namespace, so it sits as a plain element under
    ''' the root, which is in the schema namespace.
    ''' </summary>
    <XmlElement(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property FatturaElettronicaHeader() As FatturaElettronicaHeader
        Get
            Return Me.fatturaElettronicaHeaderField
        End Get
        Set(value As FatturaElettronicaHeader)
            Me.fatturaElettronicaHeaderField = value
        End Set
    End Property

    ''' <summary>
    ''' The array maps to repeated FatturaElettronicaBody elements directly under the root, with no
    ''' wrapper element. A Nothing or empty array writes none, and reading collects every
    ''' occurrence.
    ''' </summary>
    <XmlElement("FatturaElettronicaBody", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>
    Public Property FatturaElettronicaBody() As FatturaElettronicaBody()
        Get
            Return Me.fatturaElettronicaBodyField
        End Get
        Set(value As FatturaElettronicaBody())
            Me.fatturaElettronicaBodyField = value
        End Set
    End Property
End Class

''' <summary>
''' Serializable and DesignerCategory("code") do not affect the XML. AnonymousType keeps these
''' classes from being named types of their own. The element names come from the property names.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaHeader

    ''' <summary>
    ''' When Nothing, the whole CedentePrestatore element is left out of the output.
    ''' </summary>
    Private cedentePrestatoreField As FatturaElettronicaHeaderCedentePrestatore

    Private cessionarioCommittenteField As FatturaElettronicaHeaderCessionarioCommittente

    Public Property CedentePrestatore() As FatturaElettronicaHeaderCedentePrestatore
        Get
            Return Me.cedentePrestatoreField
        End Get
        Set(value As FatturaElettronicaHeaderCedentePrestatore)
            Me.cedentePrestatoreField = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the buyer's details. It is built from its own classes, separate from the cedente's.
    ''' </summary>
    Public Property CessionarioCommittente() As FatturaElettronicaHeaderCessionarioCommittente
        Get
            Return Me.cessionarioCommittenteField
        End Get
        Set(value As FatturaElettronicaHeaderCessionarioCommittente)
            Me.cessionarioCommittenteField = value
        End Set
    End Property
End Class

''' <summary>
''' For the cedente, only DatiAnagrafici is mapped here.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaHeaderCedentePrestatore

    Private datiAnagraficiField As FatturaElettronicaHeaderCedentePrestatoreDatiAnagrafici

    Public Property DatiAnagrafici() As FatturaElettronicaHeaderCedentePrestatoreDatiAnagrafici
        Get
            Return Me.datiAnagraficiField
        End Get
        Set(value As FatturaElettronicaHeaderCedentePrestatoreDatiAnagrafici)
            Me.datiAnagraficiField = value
        End Set
    End Property
End Class

''' <summary>
''' Denominazione, Nome e Cognome hanno la stessa forma del cessionario, quindi la classe
''' dell'anagrafica è la stessa.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaHeaderCedentePrestatoreDatiAnagrafici

    ''' <summary>
    ''' Uses the cessionario's anagrafica class, so both parties write Anagrafica with the same
    ''' child elements. A change to that class changes both sides.
    ''' </summary>
    Private anagraficaField As FatturaElettronicaHeaderCessionarioCommittenteDatiAnagraficiAnagrafica

    Public Property Anagrafica() As FatturaElettronicaHeaderCessionarioCommittenteDatiAnagraficiAnagrafica
        Get
            Return Me.anagraficaField
        End Get
        Set(value As FatturaElettronicaHeaderCessionarioCommittenteDatiAnagraficiAnagrafica)
            Me.anagraficaField = value
        End Set
    End Property
End Class

<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaHeaderCessionarioCommittente

    Private datiAnagraficiField As FatturaElettronicaHeaderCessionarioCommittenteDatiAnagrafici

    Public Property DatiAnagrafici() As FatturaElettronicaHeaderCessionarioCommittenteDatiAnagrafici
        Get
            Return Me.datiAnagraficiField
        End Get
        Set(value As FatturaElettronicaHeaderCessionarioCommittenteDatiAnagrafici)
            Me.datiAnagraficiField = value
        End Set
    End Property
End Class

''' <summary>
''' Has the same shape as the cedente's DatiAnagrafici but is a separate class, so either side can
''' gain members without touching the other.
''' </summary>
<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaHeaderCessionarioCommittenteDatiAnagrafici

    Private anagraficaField As FatturaElettronicaHeaderCessionarioCommittenteDatiAnagraficiAnagrafica

    Public Property Anagrafica() As FatturaElettronicaHeaderCessionarioCommittenteDatiAnagraficiAnagrafica
        Get
            Return Me.anagraficaField
        End Get
        Set(value As FatturaElettronicaHeaderCessionarioCommittenteDatiAnagraficiAnagrafica)
            Me.anagraficaField = value
        End Set
    End Property
End Class

<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumentoDatiBollo

    ''' <summary>
    ''' Nothing leaves the BolloVirtuale element out.
    ''' </summary>
    Private bolloVirtualeField As String

    ''' <summary>
    ''' Decimal is a value type, so ImportoBollo is always written, as 0 when never set.
    ''' </summary>
    Private importoBolloField As Decimal

    Public Property BolloVirtuale() As String
        Get
            Return Me.bolloVirtualeField
        End Get
        Set(value As String)
            Me.bolloVirtualeField = value
        End Set
    End Property

    Public Property ImportoBollo() As Decimal
        Get
            Return Me.importoBolloField
        End Get
        Set(value As Decimal)
            Me.importoBolloField = value
        End Set
    End Property
End Class

<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiGeneraliDatiGeneraliDocumentoScontoMaggiorazione

    ''' <summary>
    ''' A Nothing Tipo is omitted, while both Decimal fields below are always emitted.
    ''' </summary>
    Private tipoField As String

    Private percentualeField As Decimal

    Private importoField As Decimal

    Public Property Tipo() As String
        Get
            Return Me.tipoField
        End Get
        Set(value As String)
            Me.tipoField = value
        End Set
    End Property

    ''' <summary>
    ''' Percentuale and Importo are independent. A discount given only as a percentage still writes
    ''' Importo as 0.
    ''' </summary>
    Public Property Percentuale() As Decimal
        Get
            Return Me.percentualeField
        End Get
        Set(value As Decimal)
            Me.percentualeField = value
        End Set
    End Property

    Public Property Importo() As Decimal
        Get
            Return Me.importoField
        End Get
        Set(value As Decimal)
            Me.importoField = value
        End Set
    End Property
End Class

<Serializable()>
<DesignerCategory("code")>
<XmlType(AnonymousType:=True)>
Public Class FatturaElettronicaBodyDatiBeniServiziDettaglioLineeCodiceArticolo

    ''' <summary>
    ''' CodiceTipo and CodiceValore are plain strings, each omitted when Nothing, so a code can be
    ''' written without its type.
    ''' </summary>
    Private codiceTipoField As String

    Private codiceValoreField As String

    Public Property CodiceTipo() As String
        Get
            Return Me.codiceTipoField
        End Get
        Set(value As String)
            Me.codiceTipoField = value
        End Set
    End Property

    Public Property CodiceValore() As String
        Get
            Return Me.codiceValoreField
        End Get
        Set(value As String)
            Me.codiceValoreField = value
        End Set
    End Property
End Class
End Namespace
