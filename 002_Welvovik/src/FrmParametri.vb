Imports ADODB
Imports dao
Imports System.Drawing.Printing
Imports Welvovik.eu.europa.ec
Imports System.ServiceModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmParametri
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field is declared WithEvents, so any method of this class whose Handles clause
    ''' names the field is attached to the instance the field holds; reassigning the field moves
    ''' those handlers to the new instance, and setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents Ebayerremmepoint As CheckBox
    ''' <summary>
    ''' Friend access makes these controls reachable from any code in the same assembly, not only
    ''' from this form, so renaming or retyping one can affect code outside this class.
    ''' </summary>
    Friend WithEvents UtilizzaFELocal As CheckBox
    Friend WithEvents ArticoliAZeroInRosso As CheckBox
    Friend WithEvents ConversioneCodiceIvaInFatturazione As TestoG
    Friend WithEvents FatturaElettronicaNettoAPagareSempreIndicato As CheckBox
    Friend WithEvents ControlloEsistenzaCodiceArticoloFornitore As CheckBox
    Friend WithEvents Button18 As Button
    Friend WithEvents LivelloAdeguaArchivi As TestoG
    Friend WithEvents ParametriTooEasyAPI As TextBox
    Friend WithEvents ScontrinoVincente As TextBox
    Friend WithEvents Button19 As Button
    Friend WithEvents PercorsoCLS As TestoG
    Friend WithEvents AttivaPDADiretto As CheckBox
    Friend WithEvents Button20 As Button
    Friend WithEvents ControlloInattivita As CheckBox
    Friend WithEvents Button21 As Button
    Friend WithEvents ParametriF11EscPos As TextBox
    Friend WithEvents Button22 As Button
    Friend WithEvents Button23 As Button
    Friend WithEvents ChiudiTuttiIWelvovik As CheckBox
    Friend WithEvents Button24 As Button
    Friend WithEvents ParametriEtichettaEscPos As TextBox
    Friend WithEvents Identificativopcfisso As TestoG
    Friend WithEvents MessaggioEmailFattura As TextBox
    Friend WithEvents CodiceMovimentoRettifica As TestoG
    Friend WithEvents Button25 As Button
    Friend WithEvents RitardoInvioECR As TestoG
    Friend WithEvents PortaPos As TestoG
    Friend WithEvents IPPos As TestoG
    Friend WithEvents F11NonScaricare As CheckBox
    Friend WithEvents ScaricaCompostiDopoCarico As CheckBox
    Friend WithEvents FidelityAdImporto As CheckBox
    Friend WithEvents FidelityStampaRiepilogoECR As CheckBox
    Friend WithEvents TipoDocumentoDaPreventivi As TestoG
    Friend WithEvents InizioSecondaParteBolletta As TestoG
    Friend WithEvents SeparaPartitarioSenzaCodCliente As CheckBox
    Friend WithEvents Button26 As Button
    Friend WithEvents VisualizzaChatHome As CheckBox
    Friend WithEvents BloccoPerAnagraficaIncompleta As CheckBox
    Friend WithEvents Button27 As Button
    Friend WithEvents EliminaDatiClienteDopoEliminaDocumento As CheckBox
    Friend WithEvents SendDataToEcrEthVersione1 As CheckBox
    Friend WithEvents Button28 As Button
    Friend WithEvents ParametriProfimaxCloud As TextBox

    ''' <summary>
    ''' These three flags start as False and are private to this class.
    ''' </summary>
    Private Ric1ch As Boolean
    ''' <summary>
    ''' Ric2ch and Ric3ch are plain Boolean fields without WithEvents, so changing them raises no
    ''' event; any effect comes only from code that reads them.
    ''' </summary>
    Private Ric2ch As Boolean
    Private Ric3ch As Boolean
End Class
