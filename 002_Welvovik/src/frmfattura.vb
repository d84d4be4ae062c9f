Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports InteropACCESS = Microsoft.Office.Interop.Access
Imports System.Drawing.Printing
Imports excel = Microsoft.Office.Interop.Excel
Imports System.Web
Imports Newtonsoft.Json
Imports word = Microsoft.Office.Interop.Word
Imports Welvovik.Welvovik0
Imports System.Data.Common
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.Cms
Imports Org.BouncyCastle.Ocsp
Imports System.Security.Cryptography.Pkcs
Imports System.Collections.Generic
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports System.Security.Cryptography
Imports System.Web.Script.Serialization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmfattura
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control is declared WithEvents so that methods with a Handles clause attach to it.
    ''' Assigning a new instance to one of these fields moves those handlers to the new object and
    ''' detaches them from the old one.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    ''' <summary>
    ''' Declaring these fields creates no controls. Each one holds Nothing until an instance is
    ''' assigned, so reading a property such as TabPage1.Text before that throws
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The Global.Welvovik prefix resolves the name from the root namespace. The imported
    ''' Welvovik.Welvovik0 namespace, or any nested name Welvovik, therefore cannot shadow the
    ''' TestoG type used by these fields.
    ''' </summary>
    Friend WithEvents idcliente As Global.Welvovik.TestoG
    Friend WithEvents cliente_d As Global.Welvovik.TestoG
    Friend WithEvents Nfattura As Global.Welvovik.TestoG
    Friend WithEvents dizione As Global.Welvovik.TestoG
    Friend WithEvents Ncopie As Global.Welvovik.TestoG
    Friend WithEvents idpagamento As Global.Welvovik.TestoG
    Friend WithEvents nconferma As Global.Welvovik.TestoG
    Friend WithEvents idfatturaDaRistampa As Global.Welvovik.TestoG
    ''' <summary>
    ''' agente_d and modpag are Labels, not TestoG fields, so the user cannot type into them. Their
    ''' Text only changes when code assigns it, and Control.Text returns an empty string rather than
    ''' Nothing after Nothing is assigned.
    ''' </summary>
    Friend WithEvents agente_d As System.Windows.Forms.Label
    Friend WithEvents modpag As System.Windows.Forms.Label
    Friend WithEvents idagente As Global.Welvovik.TestoG
    Friend WithEvents annotazioni As Global.Welvovik.TestoG
    Friend WithEvents bancaappoggio As Global.Welvovik.TestoG
    Friend WithEvents datafattura As Global.Welvovik.TestoG
    Friend WithEvents idcausale As Global.Welvovik.TestoG
    Friend WithEvents btn_stampa As System.Windows.Forms.Button
    Friend WithEvents btn_salvanonstampa As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents trasporto As Global.Welvovik.TestoG
    Friend WithEvents totalesconto As Global.Welvovik.TestoG
    Friend WithEvents Sconto As Global.Welvovik.TestoG
    Friend WithEvents totalemerce As Global.Welvovik.TestoG
    Friend WithEvents spese As Global.Welvovik.TestoG
    Friend WithEvents imballo As Global.Welvovik.TestoG
    Friend WithEvents PagSuFatt As Global.Welvovik.TestoG
    Friend WithEvents nettodapagare As Global.Welvovik.TestoG
    Friend WithEvents totalefattura As Global.Welvovik.TestoG
    ''' <summary>
    ''' The five column fields below are separate objects that this grid may own. Code that reaches
    ''' a column through its field keeps pointing at the same column even if the grid's columns are
    ''' reordered.
    ''' </summary>
    Friend WithEvents grigliaiva As System.Windows.Forms.DataGridView
    Friend WithEvents Codiceiva As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Imponibile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Aliquota As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Imposta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Descrizione As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' WinForms makes radio buttons that share one parent container mutually exclusive. If these
    ''' three sit in GroupBox1, checking one unchecks the other two without extra code.
    ''' </summary>
    Friend WithEvents opt_vettore As System.Windows.Forms.RadioButton
    Friend WithEvents opt_destinatario As System.Windows.Forms.RadioButton
    Friend WithEvents opt_mittente As System.Windows.Forms.RadioButton
    Friend WithEvents grigliascadenze As System.Windows.Forms.DataGridView
    Friend WithEvents orapartenza As Global.Welvovik.TestoG
    Friend WithEvents datapartenza As Global.Welvovik.TestoG
    Friend WithEvents peso As Global.Welvovik.TestoG
    Friend WithEvents aspettoesteriore As Global.Welvovik.TestoG
    Friend WithEvents Ncolli As Global.Welvovik.TestoG
    ''' <summary>
    ''' These CheckBoxes expose Checked as a Boolean. Unless ThreeState is turned on, CheckState
    ''' only moves between Checked and Unchecked, so Checked fully describes each box.
    ''' </summary>
    Friend WithEvents Prezziivainclusa As System.Windows.Forms.CheckBox
    Friend WithEvents StampaCodiciArticolo As System.Windows.Forms.CheckBox
    Friend WithEvents MemorizzaInPartitario As System.Windows.Forms.CheckBox
    Friend WithEvents seguefattura As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' nettodapagare1 is a separate control from nettodapagare. Writing to one does not update the
    ''' other, so any code that needs both to agree must assign each of them.
    ''' </summary>
    Friend WithEvents nettodapagare1 As Global.Welvovik.TestoG
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' These two are Public, so code outside the form can reach the preview dialog and the document
    ''' it prints. Each stays Nothing until an instance is assigned.
    ''' </summary>
    Public WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Public WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' A DataGridViewColumn can belong to only one DataGridView at a time. Adding one of these
    ''' column objects to a second grid throws InvalidOperationException unless it is first removed
    ''' from the grid that holds it.
    ''' </summary>
    Friend WithEvents nrata As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Scadenza As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Importo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nfattura_completo As System.Windows.Forms.Label
    ''' <summary>
    ''' When no printer entry is selected, SelectedIndex is -1 and SelectedItem is Nothing. Code
    ''' reading the choice should test for that before converting it to a printer name.
    ''' </summary>
    Friend WithEvents cmbstampanti As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' iddestinazione is a Label, so its value is held only as text. Any numeric use needs a
    ''' conversion, which throws on text that is not a number.
    ''' </summary>
    Friend WithEvents iddestinazione As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Luogodestinazione As Global.Welvovik.TestoG
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
    Friend WithEvents txt_nav As Global.Welvovik.TestoG
    Friend WithEvents tipo As Global.Welvovik.TestoG
    Friend WithEvents stampatotaledocumento As System.Windows.Forms.CheckBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents dativettore As System.Windows.Forms.TextBox
    Friend WithEvents flagdatiddt As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Because this button is Public WithEvents, any code holding a reference to the form can
    ''' assign it a new instance. The handlers then follow the new button.
    ''' </summary>
    Public WithEvents vettoreaggiungi As System.Windows.Forms.Button
    Friend WithEvents chkSTampologhiaggiuntivi As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents IstitutoFinanziario As Global.Welvovik.TestoG
    Friend WithEvents iban As Global.Welvovik.TestoG
    Friend WithEvents riferimentonormativo As Global.Welvovik.TestoG
    Friend WithEvents esigibilitaiva As Global.Welvovik.TestoG
    Friend WithEvents datafineperiodo As Global.Welvovik.TestoG
    Friend WithEvents datainizioperiodo As Global.Welvovik.TestoG
    Friend WithEvents descrizioneordine As Global.Welvovik.TestoG
    Friend WithEvents forzaprogressivo As System.Windows.Forms.CheckBox
    Friend WithEvents btn_invioemail As System.Windows.Forms.Button
    Friend WithEvents Chk_SplitPayment As System.Windows.Forms.CheckBox
    Friend WithEvents txt_splitpayment As System.Windows.Forms.TextBox
    Friend WithEvents codicecup As Global.Welvovik.TestoG
    Friend WithEvents codicecig As Global.Welvovik.TestoG
    Friend WithEvents lbl_checkiban As System.Windows.Forms.Label
    ''' <summary>
    ''' btn_pdf is Private, unlike the other buttons, so only code inside frmfattura can reach it.
    ''' Every Partial part of the class counts as the same class and shares that access.
    ''' </summary>
    Private WithEvents btn_pdf As System.Windows.Forms.Button
    Friend WithEvents chkricalcolatotali As System.Windows.Forms.CheckBox
    Friend WithEvents saldocontabile As Global.Welvovik.TestoG
    Friend WithEvents notebis As System.Windows.Forms.TextBox
    Friend WithEvents impostadibollo As Global.Welvovik.TestoG
    Friend WithEvents Prezziinbolla As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' btn_pdfanteprima is Public, so code outside the form can call PerformClick on it. That
    ''' raises its Click event and runs whatever handlers are attached.
    ''' </summary>
    Public WithEvents btn_pdfanteprima As System.Windows.Forms.Button
    Friend WithEvents stampadiciturainbackground As System.Windows.Forms.CheckBox
    Friend WithEvents lettera As Global.Welvovik.TestoG
    Friend WithEvents dettaglioaprezziivaesclusa As System.Windows.Forms.CheckBox
    Friend WithEvents tipodocumentofe As Global.Welvovik.TestoG
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents grigliatipodocumento As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' tiporitenuta and the later tiporitenuta1 are independent ComboBoxes, each with its own list
    ''' and selection. The same holds for each numbered pair of fields ending in 1 below.
    ''' </summary>
    Friend WithEvents tiporitenuta As System.Windows.Forms.ComboBox
    Friend WithEvents causalepagamentoritenuta As Global.Welvovik.TestoG
    Friend WithEvents aliquotaritenuta As Global.Welvovik.TestoG
    Friend WithEvents importoritenuta As Global.Welvovik.TestoG
    Friend WithEvents baseimponibileritenutaPERC As Global.Welvovik.TestoG
    Friend WithEvents NumItemOrdine As Global.Welvovik.TestoG
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents nordine As Global.Welvovik.TestoG
    Friend WithEvents dataordine As Global.Welvovik.TestoG
    Friend WithEvents codiceunivocopa As System.Windows.Forms.Label
    Friend WithEvents bollovirtuale As System.Windows.Forms.ComboBox
    Friend WithEvents filedaallegarealXml As Global.Welvovik.TestoG
    Friend WithEvents Button7 As System.Windows.Forms.Button
    ''' <summary>
    ''' ShowDialog returns a DialogResult. FileName should be read only when that result is OK,
    ''' because a cancelled dialog leaves FileName as it was before the call.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents DatiConvenzioneIdDocuemnto As Global.Welvovik.TestoG
    Friend WithEvents aliquotaivamax As Global.Welvovik.TestoG
    Friend WithEvents causale_d As System.Windows.Forms.TextBox
    Friend WithEvents riferimentoamministrazione As Global.Welvovik.TestoG
    Friend WithEvents soggettoemittente As System.Windows.Forms.CheckBox
    Friend WithEvents causaleaggiuntivafe As System.Windows.Forms.TextBox
    Friend WithEvents fatturatonumerofattura As Global.Welvovik.TestoG
    Friend WithEvents nomefilexml As Global.Welvovik.TestoG
    Friend WithEvents fatturatodatafattura As Global.Welvovik.TestoG
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    ''' <summary>
    ''' A single ToolTip component serves many controls. SetToolTip stores a separate text for each
    ''' control passed to it, and passing Nothing as the text removes that control's tip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents StampaImmagineArticolo As System.Windows.Forms.CheckBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Richiamanote As System.Windows.Forms.Button
    Friend WithEvents contanti As System.Windows.Forms.Button
    Public WithEvents tipopagamentocontanti As System.Windows.Forms.CheckBox
    Friend WithEvents descrizionedescrittiva As System.Windows.Forms.CheckBox
    Friend WithEvents NonStampareRiquadroiva As System.Windows.Forms.CheckBox
    Friend WithEvents Arrotondamento As Global.Welvovik.TestoG
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These three RadioButtons follow the same grouping rule as the opt_ buttons. Only buttons
    ''' that share one parent, such as GroupBox2, exclude each other.
    ''' </summary>
    Friend WithEvents rb_promozione2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_promozione1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_promozione0 As System.Windows.Forms.RadioButton
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents DatiFattureCollegateIdDocumento As Global.Welvovik.TestoG
    Friend WithEvents DatiFattureCollegateData As Global.Welvovik.TestoG
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents tiporitenuta1 As System.Windows.Forms.ComboBox
    Friend WithEvents baseimponibileritenutaPERC1 As Global.Welvovik.TestoG
    Friend WithEvents causalepagamentoritenuta1 As Global.Welvovik.TestoG
    Friend WithEvents aliquotaritenuta1 As Global.Welvovik.TestoG
    Friend WithEvents importoritenuta1 As Global.Welvovik.TestoG
    Friend WithEvents tipodocumento As Global.Welvovik.TestoG
    Friend WithEvents NumeroDocumentoCollegato As Global.Welvovik.TestoG
    Friend WithEvents dataDocumentoCollegato As Global.Welvovik.TestoG
    Friend WithEvents IdDocumentoCollegato As Global.Welvovik.TestoG
    Friend WithEvents TipoDas As Global.Welvovik.TestoG
    Friend WithEvents Fatturato As System.Windows.Forms.CheckBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents IntestazioneAlternativa As Global.Welvovik.TestoG
    Friend WithEvents operatore As Global.Welvovik.TestoG
    Friend WithEvents TerminaleN As Global.Welvovik.TestoG

    ''' <summary>
    ''' Fields without an initializer start at their type's default: zero for the numeric totals,
    ''' False for the flags, and Nothing for strings, lists and form references.
    ''' </summary>
    Dim Totaledocumentodariporto As Decimal
    ''' <summary>
    ''' Dim at class level declares a Private field, so flagInvioEmail and flagCreaPDF are visible
    ''' only inside frmfattura. Their values persist between calls for the life of the form
    ''' instance.
    ''' </summary>
    Dim flagInvioEmail As Boolean
    Dim flagCreaPDF As Boolean
    ''' <summary>
    ''' Being a Public field, it is Nothing until something assigns a file name, so readers must
    ''' allow for Nothing.
    ''' </summary>
    Public NomeFilePDFPubblico As String
    ''' <summary>
    ''' A form shown with Show is disposed when it closes, but this field keeps pointing at it until
    ''' cleared. Check IsDisposed before reusing the reference.
    ''' </summary>
    Public myformddtfinemese As frmfatturaddt
    Dim flagGiaAvvisatoPerFido As Boolean
    ''' <summary>
    ''' Courier New is monospaced, so every character takes the same width and space-padded columns
    ''' line up. Arial is proportional, so the same padding will not align text set in it.
    ''' </summary>
    Dim fontfatturaArial As String = "Arial" ' è la stringa necessaria per visualizzare i caratteri di controllo della macchina da scrivere
    Dim fontfatturaCurier As String = "Courier New" ' è la stringa necessaria per visualizzare i caratteri di controllo della macchina da scrivere
    ''' <summary>
    ''' The list is Nothing until a caller assigns one; iterating it before that throws
    ''' NullReferenceException.
    ''' </summary>
    Public venditaDaGestires As List(Of Vendita)
    ''' <summary>
    ''' These Public flags start False and can be set by any code holding the form, so their values
    ''' at any moment depend on what callers assigned before.
    ''' </summary>
    Public FlagScaricoMagazzino As Boolean
    Public FlagMemorizzaDocumenti As Boolean
    Public FlagMemorizzaPartitario As Boolean
    Public FlagScadenze As Boolean
    Public FlagLuogodidestinazione As Boolean
    Public FlagContabileBassa As Boolean

    ''' <summary>
    ''' Holding this reference keeps the frmArticoloscarico object reachable for as long as this
    ''' form is, even after that form has closed.
    ''' </summary>
    Public myform As frmArticoloscarico

    Public SalvaNonStampa As Boolean


    ''' <summary>
    ''' Decimal keeps base-ten amounts exact, so 0.1 + 0.2 equals exactly 0.3 here.
    ''' </summary>
    Private T_Aggio As Decimal
    Private T_Valore_Ric As Decimal

    ''' <summary>
    ''' Double and Single are binary floating point. In Double, 0.1 + 0.2 gives 0.30000000000000004.
    ''' Single keeps only about seven significant digits, so a value like 12345.67 is already at
    ''' that limit.
    ''' </summary>
    Private Totale As Double
    ''' <summary>
    ''' Assigning a Double to this Single field rounds the value to about seven significant digits.
    ''' Repeatedly moving a total between Totale and totalens can therefore change it.
    ''' </summary>
    Private totalens As Single
    Private TotaleivatoIniziale As Double

    Private NIva As Integer
    ''' <summary>
    ''' As a field, i keeps its value between calls and is shared by every method of the form that
    ''' uses it.
    ''' </summary>
    Private i As Integer
    ''' <summary>
    ''' Declared without a size, both arrays are Nothing until ReDim gives them bounds. Indexing
    ''' either one before that throws NullReferenceException.
    ''' </summary>
    Private ImpIva() As Double
    ''' <summary>
    ''' ReDim without Preserve discards the old contents and zeroes every element. ReDim Preserve
    ''' keeps existing values but can only change the last dimension, which for these
    ''' one-dimensional arrays is the only one.
    ''' </summary>
    Private IvaIva() As Double


    ''' <summary>
    ''' TipoMod is Nothing until assigned, so calling a method on it such as Trim throws
    ''' NullReferenceException. String.IsNullOrEmpty tests it without throwing.
    ''' </summary>
    Private TipoMod As String
    ''' <summary>
    ''' FlagProgr starts False for every new form instance, as a Private field it can only be
    ''' changed by code inside frmfattura, and it keeps its value between calls.
    ''' </summary>
    Private FlagProgr As Boolean
End Class
