' Holds settings as plain auto-properties with no methods, validation or shared state, so whatever
' code fills an instance decides every value. Unassigned properties keep their type defaults
' (Boolean False, Integer 0, String Nothing), except ParametriEtichettaOrdineJson, which starts as
' an empty string.
Namespace Welvovik0
Public Class ParametriObjB
    ''' <summary>
    ''' Any Integer is accepted because no range is enforced here, and an instance that never sets
    ''' it reports 0.
    ''' </summary>
    Public Property LivelloAdeguaArchivi As Integer

    ''' <summary>
    ''' These String settings start as Nothing, so readers must handle a missing value before
    ''' calling string members on it.
    ''' </summary>
    Public Property smssender As String
    Public Property smsnomeutente As String
    Public Property smspassword As String
    Public Property smsquality As String
    Public Property portaOrdercard As Integer
    ''' <summary>
    ''' Each Boolean option reads False until assigned, so a freshly created instance has every flag
    ''' off.
    ''' </summary>
    Public Property inviotramiteoutlook As Boolean
    Public Property clientecodificatoinbolletta As Boolean
    Public Property AggiornaCostoAcquistoDopoF4Carico As Boolean
    Public Property Fatturareport As Boolean

    Public Property bollettanonmemorizzainarchivio As Boolean

    Public Property ControlloEsistenzaCodiceArticoloFornitore As Boolean


    Public Property ListaOledb As Boolean

    Public Property numero2caselledisconto As Boolean


    Public Property progressivoparlanteFatturaelettronica As Boolean
    Public Property clientimarcasconti As Boolean
    Public Property dacaricoinprezzolistino As Boolean

    Public Property EsigibilitaIVA As String
    Public Property diciturasplitpayment As String
    Public Property ibanFe As String
    Public Property IstitutoFinanziarioFE As String
    Public Property emailmittente As String
    Public Property emailnomeutente As String
    Public Property emailpassword As String
    Public Property emailentrata As String
    Public Property emailuscita As String

    Public Property codicebarreinfattura As Boolean

    Public Property RegistrazioneDaBollettazione As Boolean
    Public Property RichiestaNumeroSeriale As Boolean
    Public Property dayviewgenerale As Boolean
    Public Property percorsocopiasicurezzacomune As String

    Public Property notearticolochiavericerca As Boolean

    Public Property categoriafitosanitari As String
    Public Property categoriafitosanitari1 As String
    Public Property ScontrinoVincente As String

    Public Property PercorsoCLS As String
    Public Property ControlloInattivita As Boolean

    Public Property ParametriF11EscPos As String
    Public Property ParametriEtichettaEscPos As String
    Public Property Giacenza2InGrigliaVendita As Boolean

    Public Property ChiudiTuttiIWelvovik As Boolean

    Public Property MessaggioEmailFattura As String
    Public Property ModelloPDF As String
    ''' <summary>
    ''' Like portaOrdercard, this Integer has no bounds check and is 0 when left unassigned.
    ''' </summary>
    Public Property CodiceMovimentoRettifica As Integer
    Public Property F11NonScaricare As Boolean
    Public Property ScaricaCompostiDopoCarico As Boolean
    Public Property FidelityAdImporto As Boolean
    Public Property FidelityStampaRiepilogoECR As Boolean
    ''' <summary>
    ''' Starts as an empty string rather than Nothing, so string methods can be called on it without
    ''' a null check.
    ''' </summary>
    Public Property ParametriEtichettaOrdineJson As String = ""
    ''' <summary>
    ''' The explicit 0 matches the Integer default, so this initializer leaves the starting value
    ''' unchanged.
    ''' </summary>
    Public Property InizioSecondaParteBolletta As Integer = 0
    Public Property SeparaPartitarioSenzaCodCliente As Boolean
    Public Property VisualizzaChatHome As Boolean
    Public Property BloccoPerAnagraficaIncompleta As Boolean
    Public Property EliminaDatiClienteDopoEliminaDocumento As Boolean
    Public Property EvidenziaPartiteScadute As Boolean
    Public Property ParametriProfimaxCloud As String

End Class
End Namespace
