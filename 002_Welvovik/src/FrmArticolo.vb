Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Drawing.Text
Imports System.Web
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmArticolo
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a new control to one of
    ''' these fields detaches those handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents Prezzo3 As TestoG
    ''' <summary>
    ''' Prezzo1 to Prezzo3, Ric1, Ric2 and Costo are separate fields of the same TestoG type rather
    ''' than an array. Code that treats each price level alike therefore has to name every field in
    ''' turn.
    ''' </summary>
    Friend WithEvents Prezzo2 As TestoG
    Friend WithEvents Prezzo1 As TestoG
    Friend WithEvents costoivaInclusa As TestoG
    Friend WithEvents Ric2 As TestoG
    Friend WithEvents Ric1 As TestoG
    Friend WithEvents Costo As TestoG
    ''' <summary>
    ''' descrIva is a Label, so the user cannot type into it. Its Text changes only when code
    ''' assigns it, and reading it gives a String that must be converted before any arithmetic.
    ''' </summary>
    Friend WithEvents descrIva As Label
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or overwrite this Label. A caller that
    ''' sets id.Text changes what the form displays without going through the form's own methods.
    ''' </summary>
    Friend WithEvents id As Label
    ''' <summary>
    ''' The order of pages in tabpag.TabPages sets the order of the tabs. Setting Visible on a
    ''' TabPage does not hide its tab, so a page is hidden by removing it from that collection and
    ''' shown again by inserting it back.
    ''' </summary>
    Friend WithEvents tabpag As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    ''' <summary>
    ''' ToolStripButton items such as btn_salva are not Controls. They sit in ToolStrip1.Items, have
    ''' no window handle of their own, and are switched on or off through their own Enabled and
    ''' Visible properties.
    ''' </summary>
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents btn_salva As ToolStripButton
    Friend WithEvents Scaffale As TestoG
    Friend WithEvents codiceIva As TestoG
    Friend WithEvents CodiceBarre As TestoG
    Friend WithEvents Descrizione As TestoG
    Friend WithEvents Codice As TestoG
    ''' <summary>
    ''' Esistenza1 to Esistenza3 pair by name with the Single fields Esistenza1dipartenza to
    ''' Esistenza3dipartenza below. The controls are of type TestoG, so the two sides of each pair
    ''' differ in type.
    ''' </summary>
    Friend WithEvents Esistenza1 As TestoG
    Friend WithEvents Esistenza2 As TestoG
    Friend WithEvents btn_elimina As ToolStripButton
    Friend WithEvents Btn_stampa As ToolStripButton
    Friend WithEvents CodFornitore As TestoG
    Friend WithEvents ragioneCli As Label
    Friend WithEvents Marca As TestoG
    Friend WithEvents categoria As TestoG
    Friend WithEvents categoria_desc As Label
    Friend WithEvents UM1 As TestoG
    Friend WithEvents btn_nuovacategoria As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents btn_chiudi As ToolStripButton
    Friend WithEvents btn_primodisponibile As Button
    ''' <summary>
    ''' Prezzo1q, prezzo2q and prezzo3q differ from Prezzo1 to Prezzo3 in the suffix and in letter
    ''' case. Visual Basic names ignore case, so prezzo2q and Prezzo2q could not both be declared in
    ''' this class.
    ''' </summary>
    Friend WithEvents prezzo3q As TestoG
    Friend WithEvents prezzo2q As TestoG
    Friend WithEvents Prezzo1q As TestoG
    Friend WithEvents documentofile As Label
    Friend WithEvents btn_leggifile As Button
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when the user confirms a file. After Cancel,
    ''' FileName must not be read as a new choice. This single instance keeps its last FileName
    ''' between uses.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents sconto2 As TestoG
    Friend WithEvents sconto1 As TestoG
    Friend WithEvents PrezzoListino As TestoG
    Friend WithEvents confezione As TestoG
    Friend WithEvents ScortaMinima As TestoG
    Friend WithEvents Button3 As Button
    Friend WithEvents grigliacassacolore As TestoG
    Friend WithEvents grigliacassatesto As TestoG
    Friend WithEvents grigliacassacategoria As TestoG
    Friend WithEvents Grigliacassa As TestoG
    ''' <summary>
    ''' ColorDialog keeps the last chosen colour in its Color property, so reopening this one
    ''' instance starts from the previous choice. Color reflects a new pick only after ShowDialog
    ''' returns DialogResult.OK.
    ''' </summary>
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents sconto4 As TestoG
    Friend WithEvents sconto3 As TestoG
    Friend WithEvents btn_costodasconto As Button
    ''' <summary>
    ''' One ToolTip component can serve any number of controls. Each control's tip text is
    ''' registered on this instance with SetToolTip rather than stored on the control itself.
    ''' </summary>
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents lbl_ricarica3 As Label
    Friend WithEvents lbl_prezzo3 As Label
    Friend WithEvents lbl_prezzo3_senzaiva As Label
    Friend WithEvents Esistenza3 As TestoG
    Friend WithEvents lblseriale2 As Label
    Friend WithEvents lbl_prezzo2_senzaiva As Label
    Friend WithEvents lbl_prezzo1_senzaiva As Label
    Friend WithEvents lbl_prezzo_senzaiva As Label
    Friend WithEvents lblseriale3 As Label
    ''' <summary>
    ''' Unless ThreeState is turned on, a CheckBox toggles only between checked and unchecked, so
    ''' its Checked property maps directly onto a Boolean.
    ''' </summary>
    Friend WithEvents NonVisibile As CheckBox
    Friend WithEvents conver12 As TestoG
    Friend WithEvents um2 As TestoG
    Friend WithEvents lbl_conv12 As Label
    Friend WithEvents lbl_um2 As Label
    Friend WithEvents barcodeagg As TestoG
    ''' <summary>
    ''' ListBox.Items accepts duplicate entries, so adding a barcode that is already listed shows it
    ''' twice unless code checks first. SelectedIndex is -1 when nothing is selected.
    ''' </summary>
    Friend WithEvents ListBarCode As ListBox
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents pfu_d As Label
    Friend WithEvents pfu As TestoG
    Friend WithEvents etic_rumore As TestoG
    Friend WithEvents etic_ad_bagnato As TestoG
    Friend WithEvents etic_co_carburante As TestoG
    ''' <summary>
    ''' A PictureBox shows whatever Image is assigned to it. Replacing that Image does not dispose
    ''' the previous one, and an image loaded from a stream needs that stream to stay open while the
    ''' image is in use.
    ''' </summary>
    Friend WithEvents pb_bagnato As PictureBox
    Friend WithEvents PB_al As PictureBox
    Friend WithEvents pb_carburante As PictureBox
    Friend WithEvents lbl_etic_rumore As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Stagione As TestoG
    Friend WithEvents prezzoquantita3 As TestoG
    Friend WithEvents Label36 As Label
    Friend WithEvents prezzoquantita2 As TestoG
    Friend WithEvents prezzoquantita1 As TestoG
    Friend WithEvents Button4 As Button
    Friend WithEvents giacenzainiziale1 As TestoG
    Friend WithEvents PFUValore As TestoG
    Friend WithEvents spesetrasporto As TestoG
    Friend WithEvents tipopneumatico As TestoG
    Friend WithEvents dimensionepneumaticor As TestoG
    Friend WithEvents Label42 As Label
    Friend WithEvents dimensionepneumatico2 As TestoG
    Friend WithEvents Label41 As Label
    Friend WithEvents dimensionepneumatico1 As TestoG
    Friend WithEvents prezzopfudacodice As TestoG
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents EticMag3 As Label
    Friend WithEvents EticMag2 As Label
    Friend WithEvents giacenzainiziale3 As TestoG
    Friend WithEvents giacenzainiziale2 As TestoG
    Friend WithEvents note As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents CostoMedioAttuale As TestoG
    Friend WithEvents QScaricate As TestoG
    Friend WithEvents QCaricate As TestoG
    Friend WithEvents CostomedioIniziale As TestoG
    Friend WithEvents datagiacenzainiziale As TestoG
    Friend WithEvents Impegnatoda As ToolStripButton
    Friend WithEvents Ordinatoda As ToolStripButton
    Friend WithEvents specificapfu As TestoG
    Friend WithEvents numeroregistrazione As TestoG
    Friend WithEvents descrizioneb As TestoG
    Friend WithEvents provvigione As TestoG
    Friend WithEvents CodArtFornitore As TestoG
    Friend WithEvents nongestirestorico As CheckBox
    Friend WithEvents lbl_ok_codicebarre As Label
    Friend WithEvents ToolStripButton4 As ToolStripButton
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents Button5 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents documentofile1 As Label
    Friend WithEvents btn_leggifile1 As Button
    Friend WithEvents ultimadtac As TestoG
    Friend WithEvents Label55 As Label
    Friend WithEvents ToolStripButton5 As ToolStripButton
    Friend WithEvents tipopromozione As TestoG
    Friend WithEvents btn_cambio As Button
    Friend WithEvents Provvigioneperc As TestoG
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents categoriacatalogo As TestoG
    Friend WithEvents articoloecommerce As CheckBox
    Friend WithEvents spesespedizione As TestoG
    Friend WithEvents ToolStripButton6 As ToolStripButton
    Friend WithEvents ToolStripButton7 As ToolStripButton
    Friend WithEvents ToolStripButton8 As ToolStripButton
    Friend WithEvents Button6 As Button
    Friend WithEvents Label62 As Label
    Friend WithEvents prezzofidelity As TestoG
    Friend WithEvents Label63 As Label
    Friend WithEvents prezzointero As TestoG
    ''' <summary>
    ''' Once a DataGridView has a DataSource, its rows come from that source and Rows.Add raises an
    ''' InvalidOperationException. Rows must then be changed through the bound data instead.
    ''' </summary>
    Friend WithEvents grigliataglie As DataGridView
    Friend WithEvents richiestanumeroseriale As CheckBox
    Friend WithEvents Button7 As Button
    Friend WithEvents Btn_creaprestashop As Button
    Friend WithEvents idprodottoprestashop As TestoG
    Friend WithEvents Button8 As Button
    ''' <summary>
    ''' WebBrowser needs the form's thread to run as a single-threaded apartment. Navigation is
    ''' asynchronous, so its Document is ready only after DocumentCompleted fires.
    ''' </summary>
    Friend WithEvents WebBrowser1 As WebBrowser
    Friend WithEvents grigliaarticolicollegati As DataGridView
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents prezzofinepromozione As TestoG
    Friend WithEvents prezzopromozione As TestoG
    Friend WithEvents datafinepromozione As TestoG
    Friend WithEvents datainiziopromozione As TestoG
    Friend WithEvents GroupBox2 As GroupBox
    ''' <summary>
    ''' RadioButtons with the same parent container form one group in which checking one clears the
    ''' rest. rb_promozione0 to rb_promozione3 act as a single choice only if they share a parent;
    ''' the grouping comes from that parent, not from these fields.
    ''' </summary>
    Friend WithEvents rb_promozione2 As RadioButton
    Friend WithEvents rb_promozione1 As RadioButton
    Friend WithEvents rb_promozione0 As RadioButton
    Friend WithEvents reparto As TestoG
    Friend WithEvents contenutonetto As TestoG
    Friend WithEvents umcontenuto As TestoG
    Friend WithEvents flagofferta As TestoG
    Friend WithEvents numeropromozione As TestoG
    Friend WithEvents statusarticolo As TestoG
    Friend WithEvents evidenziazioneofferta As TestoG
    Friend WithEvents descrivacarico As Label
    Friend WithEvents codiceivaCarico As TestoG
    Friend WithEvents Label61 As Label
    Friend WithEvents Button9 As Button
    Friend WithEvents lblseriale1 As Label
    Friend WithEvents prendi As TestoG
    Friend WithEvents paghi As TestoG
    Friend WithEvents Chklistaczrichi2 As CheckBox
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents prezzointerosenzacard As CheckBox
    Friend WithEvents datamodificaprezzo As TestoG
    Friend WithEvents Label77 As Label
    Friend WithEvents Button12 As Button
    Friend WithEvents scortamassima As TestoG
    Friend WithEvents ToolStripButton9 As ToolStripButton
    Friend WithEvents quantitaperimpostadiconsumo As TestoG
    Friend WithEvents Label79 As Label
    Friend WithEvents codicearticoloimpostadiconsumo As TestoG
    Friend WithEvents Label80 As Label
    Friend WithEvents TipoCodiceBarre As TestoG
    Friend WithEvents costonetto As TestoG
    Friend WithEvents NonScontare As CheckBox
    Friend WithEvents Button13 As Button
    Friend WithEvents ScortaMedia As TestoG
    Friend WithEvents IndiceDiDurata As TestoG
    Friend WithEvents IndiceDiRotazione As TestoG
    Friend WithEvents BarcodePrincipale As Label
    Friend WithEvents MisuraLarghezza As TestoG
    Friend WithEvents Peso As TestoG
    Friend WithEvents Label89 As Label
    Friend WithEvents Label88 As Label
    Friend WithEvents MisuraProfondita As TestoG
    Friend WithEvents MisuraAltezza As TestoG
    Friend WithEvents BTG As CheckBox
    Friend WithEvents GPL As CheckBox
    Friend WithEvents RicaricaFissa1 As TestoG
    Friend WithEvents RicaricaFissa3 As TestoG
    Friend WithEvents RicaricaFissa2 As TestoG
    Friend WithEvents Button14 As Button
    Friend WithEvents DataUltimoInventario As TestoG
    Friend WithEvents Label90 As Label
    Friend WithEvents rb_promozione3 As RadioButton
    Friend WithEvents NonCalcolareRendimento As CheckBox
    Friend WithEvents AssociaProdotti As CheckBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents grigliaricettedett As DataGridView
    Friend WithEvents Button15 As Button
    ''' <summary>
    ''' ScortaMinima1 to ScortaMinima3 and UltimoAggiornamento1 to UltimoAggiornamento3 follow the
    ''' same 1 to 3 numbering as the Esistenza and EticMag fields. Changing the number of sets means
    ''' adding or removing a field in every one of these groups.
    ''' </summary>
    Friend WithEvents ScortaMinima3 As TestoG
    Friend WithEvents ScortaMinima2 As TestoG
    Friend WithEvents ScortaMinima1 As TestoG
    Friend WithEvents LeadTime As TestoG
    Friend WithEvents EticMag1 As Label
    Friend WithEvents UltimoAggiornamento3 As TestoG
    Friend WithEvents UltimoAggiornamento2 As TestoG
    Friend WithEvents UltimoAggiornamento1 As TestoG
    Friend WithEvents TabPage8 As TabPage
    Friend WithEvents GrigliaRicetteDi As DataGridView
    Friend WithEvents LinkDocumento1PDF As TestoG
    Friend WithEvents LinkFotoEsterna As TestoG
    Friend WithEvents LinkDocumento2PDF As TestoG
    Friend WithEvents Button16 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents Button18 As Button

    ''' <summary>
    ''' This stays Nothing until it is assigned. Code reading its members must allow for that.
    ''' </summary>
    Public myformfrmArticoloscarico As frmArticoloscarico
    ''' <summary>
    ''' An Integer field starts at 0 when nothing sets it.
    ''' </summary>
    Public myclienteattivo As Integer
    ''' <summary>
    ''' These three Boolean flags start as False for each new instance of the form. Being Private,
    ''' they can be set only by code inside this class.
    ''' </summary>
    Private Ric1ch As Boolean
    Private Ric2ch As Boolean
    Private Ric3ch As Boolean

    ''' <summary>
    ''' Single keeps only about seven significant digits, so large or finely fractional quantities
    ''' are rounded when stored here. For example, 16777217 is held as 16777216.
    ''' </summary>
    Private Esistenza1dipartenza As Single
    ''' <summary>
    ''' As a Single, 0.1 is held as roughly 0.100000001, so testing one of these fields for exact
    ''' equality against a value computed another way can fail by a tiny margin.
    ''' </summary>
    Private Esistenza2dipartenza As Single
    Private Esistenza3dipartenza As Single


    ''' <summary>
    ''' Decimal fields start at 0 for every new instance of the form. Any comparison made before
    ''' they are assigned sees 0, not a real earlier price.
    ''' </summary>
    Private prezzo1old As Decimal
    ''' <summary>
    ''' Decimal keeps base-ten digits exactly up to 28 or 29 significant figures, so 0.10 + 0.20
    ''' compares equal to 0.30 in these fields, unlike the Single fields above.
    ''' </summary>
    Private prezzo2old As Decimal
    Private prezzo3old As Decimal



End Class
