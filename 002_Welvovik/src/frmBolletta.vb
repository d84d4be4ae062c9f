' Declares the controls and state fields of a Windows Forms form that is split across partial
' class definitions, with the designer attribute marking it as designer-managed. Each control
' field is WithEvents, so Handles clauses elsewhere in the class bind to whatever instance the
' field holds, and assigning a new instance rewires those handlers. The public flags, list and
' form reference let the code that creates the form configure it before showing it, while the
' private fields hold working values shared by every method of the class. Option Explicit On makes
' any undeclared variable a compile error.
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBolletta
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents idcliente As TestoG
    Friend WithEvents Nfattura As TestoG
    Friend WithEvents dizione As TestoG
    Friend WithEvents idpagamento As TestoG
    Friend WithEvents idfatturaDaRistampa As TestoG
    Friend WithEvents agente_d As System.Windows.Forms.Label
    Friend WithEvents modpag As System.Windows.Forms.Label
    Friend WithEvents idagente As TestoG
    Friend WithEvents bancaappoggio As TestoG
    Friend WithEvents datafattura As TestoG
    Friend WithEvents causale_d As System.Windows.Forms.Label
    Friend WithEvents idcausale As TestoG
    Friend WithEvents btn_stampa As System.Windows.Forms.Button
    Friend WithEvents btn_salvanonstampa As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents trasporto As TestoG
    Friend WithEvents totalesconto As TestoG
    Friend WithEvents Sconto As TestoG
    Friend WithEvents totalemerce As TestoG
    Friend WithEvents spese As TestoG
    Friend WithEvents imballo As TestoG
    Friend WithEvents Arrotlire As TestoG
    Friend WithEvents Arrotondamento As TestoG
    Friend WithEvents pagsufatt As TestoG
    Friend WithEvents nettodapagare As TestoG
    Friend WithEvents totalefattura As TestoG
    ''' <summary>
    ''' A DataGridView can only display rows for columns it has been given, so the column fields
    ''' declared further down must be added to a grid before values are written to them.
    ''' </summary>
    Friend WithEvents grigliaiva As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dativettore As TestoG
    ''' <summary>
    ''' RadioButtons only clear each other automatically when they share the same parent container,
    ''' so these three form an exclusive choice only if they sit in one container together.
    ''' </summary>
    Friend WithEvents opt_vettore As System.Windows.Forms.RadioButton
    Friend WithEvents opt_destinatario As System.Windows.Forms.RadioButton
    Friend WithEvents opt_mittente As System.Windows.Forms.RadioButton
    Friend WithEvents grigliascadenze As System.Windows.Forms.DataGridView
    Friend WithEvents orapartenza As TestoG
    Friend WithEvents datapartenza As TestoG
    Friend WithEvents peso As TestoG
    Friend WithEvents aspettoesteriore As TestoG
    Friend WithEvents Ncolli As TestoG
    Friend WithEvents nettodapagare1 As TestoG
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' The PrintDocument raises PrintPage once per page, and the handler must set HasMorePages to
    ''' get another page. The preview dialog shows a document by running that same printing cycle.
    ''' </summary>
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents notebis As TestoG
    Friend WithEvents nrata As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Scadenza As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Importo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nfattura_completo As System.Windows.Forms.Label
    Friend WithEvents cmbstampanti As System.Windows.Forms.ComboBox
    Friend WithEvents tipo As Welvovik.TestoG
    Friend WithEvents annotazioni As Welvovik.TestoG
    Friend WithEvents cliente_d As System.Windows.Forms.TextBox
    Friend WithEvents acconto As Welvovik.TestoG
    Friend WithEvents nonstndoc As System.Windows.Forms.CheckBox
    Friend WithEvents StampaCodiciArticolo As System.Windows.Forms.CheckBox
    Friend WithEvents memorizzainpartitario As System.Windows.Forms.CheckBox
    Friend WithEvents totalescontoivato As Welvovik.TestoG
    Friend WithEvents prezziivati As System.Windows.Forms.CheckBox
    Friend WithEvents forzaprogressivo As System.Windows.Forms.CheckBox
    Friend WithEvents saldocontabile As Welvovik.TestoG
    Friend WithEvents Prezziinbolla As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A second PrintDocument has its own PrintPage event, so its pages can be drawn by a different
    ''' handler and with a different layout than PrintDocument1.
    ''' </summary>
    Friend WithEvents PrintDocumentF11 As System.Drawing.Printing.PrintDocument
    Friend WithEvents bollettasuf11 As System.Windows.Forms.CheckBox
    Friend WithEvents dettaglioaprezziivaesclusa As System.Windows.Forms.CheckBox
    Friend WithEvents btnpdf As System.Windows.Forms.Button
    Friend WithEvents lettera As TestoG
    Friend WithEvents tipodocumento As TestoG
    Friend WithEvents Noscontrinodopobolletta As CheckBox
    Friend WithEvents IntestazioneBolletta As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    ''' <summary>
    ''' These three radio buttons follow the same container rule as the three above, independently
    ''' of them.
    ''' </summary>
    Friend WithEvents rb_promozione2 As RadioButton
    Friend WithEvents rb_promozione1 As RadioButton
    Friend WithEvents rb_promozione0 As RadioButton
    Friend WithEvents NCopieP As TestoG
    Friend WithEvents Codiceiva As DataGridViewTextBoxColumn
    Friend WithEvents Imponibile As DataGridViewTextBoxColumn
    Friend WithEvents Aliquota As DataGridViewTextBoxColumn
    Friend WithEvents Imposta As DataGridViewTextBoxColumn
    Friend WithEvents Descrizione As DataGridViewTextBoxColumn
    Friend WithEvents Totale0 As DataGridViewTextBoxColumn
    Friend WithEvents Operatore As TestoG
    Friend WithEvents InvioEmail As Button
    Friend WithEvents TestoG1 As TestoG
    Friend WithEvents TerminaleN As TestoG

    ''' <summary>
    ''' Class-level Dim fields are Private and start at zero, False or Nothing until a method
    ''' assigns them.
    ''' </summary>
    Dim Totaledocumentodariporto As Decimal
    ''' <summary>
    ''' This list stays Nothing until a caller assigns it. Calling a member on it before then throws
    ''' a NullReferenceException.
    ''' </summary>
    Public venditaDaGestires As List(Of Welvovik0.Vendita)
    ''' <summary>
    ''' Public Boolean flags default to False, so any flag a caller does not set behaves as off.
    ''' </summary>
    Public FlagScaricoMagazzino As Boolean
    Public FlagMemorizzaDocumenti As Boolean
    Public FlagMemorizzaPartitario As Boolean
    Public FlagScadenze As Boolean
    Public FlagLuogodidestinazione As Boolean
    Public FlagContabileBassa As Boolean
    Public FlagDatiDDT As Boolean
    Dim flagCreaPDF As Boolean
    Dim flagInvioEmail As Boolean
    Dim NomeFilePDFPubblico As String
    Dim flaggiaavvisatoperfido As Boolean
    ''' <summary>
    ''' The form reference is Nothing unless the caller sets it, so any use of it needs a prior
    ''' assignment.
    ''' </summary>
    Public myform As frmArticoloscarico
    Public SalvaNonStampa As Boolean        '21/03/2013
    Dim Totale As Decimal
    Dim totalens As Decimal
    Dim NIva As Integer
    ''' <summary>
    ''' Because the counter lives at class level, every method that uses i shares this one value. A
    ''' loop that calls another method using i would see it changed.
    ''' </summary>
    Dim i As Integer
    ''' <summary>
    ''' These arrays have no size when declared and stay Nothing until a ReDim gives them bounds.
    ''' For example, ReDim ImpIva(NIva) with NIva = 3 creates indexes 0 to 3.
    ''' </summary>
    Dim ImpIva() As Decimal
    Dim IvaIva() As Integer
    ''' <summary>
    ''' The string starts as Nothing, not as an empty string. Comparing it with = "" is True in
    ''' Visual Basic, but calling a member such as Length on it throws.
    ''' </summary>
    Dim TipoMod As String
    Dim FlagProgr As Boolean
End Class
