<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmAnagrafica
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each field declared WithEvents holds a control whose events can be bound with Handles
    ''' clauses. Assigning a different object to the field detaches those handlers from the old
    ''' object and attaches them to the new one, so swapping a control at run time keeps its
    ''' handlers. Each field is Nothing until it is assigned.
    ''' </summary>
    Friend WithEvents memo As TestoG
    Friend WithEvents codicefiscale As TestoG
    Friend WithEvents cellulare As TestoG
    Friend WithEvents telefono As TestoG
    Friend WithEvents cap As TestoG
    Friend WithEvents BtnStampaScheda As System.Windows.Forms.Button
    Friend WithEvents btnEliminaCliente As System.Windows.Forms.Button
    Friend WithEvents Salvabutt As System.Windows.Forms.Button
    Friend WithEvents BtnChiudi As System.Windows.Forms.Button
    ''' <summary>
    ''' A PrintDocument raises PrintPage once per page when printing or previewing. A
    ''' PrintPreviewDialog shows a preview only after a PrintDocument is set as its Document, and
    ''' that document's PrintPage handler draws what the preview displays.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents contr As System.Windows.Forms.Label
    Friend WithEvents CalcoloCF As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' A TabPage is shown only after it is added to a TabControl's TabPages collection. Declaring
    ''' the field alone puts nothing on screen.
    ''' </summary>
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents sconto4 As TestoG
    Friend WithEvents sconto3 As TestoG
    Friend WithEvents sconto2 As TestoG
    Friend WithEvents sconto1 As TestoG
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents listino As TestoG
    Friend WithEvents fax As TestoG
    Friend WithEvents btn_salvainterventi As System.Windows.Forms.Button
    Friend WithEvents btn_eliminaintervento As System.Windows.Forms.Button
    ''' <summary>
    ''' A DataGridView keeps edits in its own rows or bound source. Nothing is stored elsewhere
    ''' until code reads the cells and writes them out.
    ''' </summary>
    Friend WithEvents grigliaclientimarcasconti As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Note is a plain TextBox, unlike most text fields here, which are TestoG. Code that treats
    ''' the fields alike cannot rely on members that only one of the two types has.
    ''' </summary>
    Friend WithEvents note As System.Windows.Forms.TextBox
    Friend WithEvents Pec As TestoG
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents zona As TestoG
    Friend WithEvents fascia As TestoG
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents convalidaesito As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    ''' <summary>
    ''' CheckedChanged fires whenever Checked changes, whether by the user or by code. A handler
    ''' bound through Handles therefore also runs when the form sets the box while filling in a
    ''' record.
    ''' </summary>
    Friend WithEvents nonvisibile As System.Windows.Forms.CheckBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents idvalutazione As System.Windows.Forms.Label
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents certificazioneambientale As System.Windows.Forms.CheckBox
    Friend WithEvents certificazionediqualita As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Punteggio holds text, so numeric use needs a conversion. Empty or non-numeric text makes
    ''' strict conversions such as Integer.Parse throw.
    ''' </summary>
    Friend WithEvents punteggio As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents leggenda As System.Windows.Forms.Label
    Friend WithEvents numerocivico As TestoG
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents idtransazione As TestoG
    Friend WithEvents numerooggetto As TestoG
    Friend WithEvents giornidiconsegnainacquisto As TestoG
    Friend WithEvents numeropatentinofitosanitari As TestoG
    Friend WithEvents scadenzapatentinofitosanitari As TestoG
    Friend WithEvents rilasciopatentinofitosanitari As TestoG
    Friend WithEvents Totaleeuro As System.Windows.Forms.Label
    Friend WithEvents grigliaarticoli As System.Windows.Forms.DataGridView
    Friend WithEvents fido As TestoG
    Friend WithEvents Luogonascita As TestoG
    Friend WithEvents datanascita As TestoG
    Friend WithEvents Punti As TestoG
    Friend WithEvents codicebarre As TestoG
    Friend WithEvents Saldoavere As TestoG
    Friend WithEvents SaldoDare As TestoG
    Friend WithEvents provvigione3 As TestoG
    Friend WithEvents provvigione2 As TestoG
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' From here on, declarations use short type names such as Label, CheckBox and Button. These
    ''' resolve to the System.Windows.Forms types only through an import of that namespace.
    ''' </summary>
    Friend WithEvents Label58 As Label
    Friend WithEvents RiferimentoAmministrazione As TestoG
    Friend WithEvents CodEORI As TestoG
    Friend WithEvents SplitPayment As CheckBox
    Friend WithEvents banca As TestoG
    Friend WithEvents anagraficapubblicaamministrazione As CheckBox
    Friend WithEvents Button14 As Button
    Friend WithEvents Label57 As Label
    Friend WithEvents Label19 As Label
    ''' <summary>
    ''' Nordine and codicecig are plain TextBox controls, while codicecup is a TestoG.
    ''' </summary>
    Friend WithEvents nordine As TextBox
    Friend WithEvents codicecig As TextBox
    Friend WithEvents codicecup As TestoG
    Friend WithEvents Fatturazioneaprezzidifferenziatisultrattamentoiva As CheckBox
    Friend WithEvents fidogiorni As TestoG
    Friend WithEvents Button15 As Button
    Friend WithEvents CausaliConRiepiloghiArticoli As CheckBox
    ''' <summary>
    ''' One ToolTip component stores a separate text for each control through SetToolTip, so this
    ''' single field can serve every control on the form.
    ''' </summary>
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Button16 As Button
    ''' <summary>
    ''' CausaleAggiuntivafe is a plain TextBox like note, so the same remark about member
    ''' differences from TestoG applies.
    ''' </summary>
    Friend WithEvents CausaleAggiuntivafe As TextBox

    ''' <summary>
    ''' Class-level Boolean fields start as False, and they stay False until some code in the class
    ''' sets them.
    ''' </summary>
    Private FlagChange As Boolean


End Class
