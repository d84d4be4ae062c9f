Imports System.Net

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Designer-generated components are added to this container so they can be disposed together
    ''' with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls as Friend WithEvents lets any Handles clause in this class bind to
    ''' their events, and lets other code in the same assembly reach them. Assigning a different
    ''' instance to one of these fields moves those handlers from the old object to the new one.
    ''' Setting the field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents idcliente As TestoG
    Friend WithEvents cliente_d As TestoG
    Friend WithEvents dalladata As TestoG
    Friend WithEvents alladata As TestoG
    Friend WithEvents numdoc As TestoG
    Friend WithEvents tipodocumento As ComboBox
    Friend WithEvents btn_chiudi As Button
    Friend WithEvents btn_ristampa As Button
    Friend WithEvents btn_ingriglia As Button
    Friend WithEvents btn_ok As Button
    Friend WithEvents Btn_InGrigliaAcquisti As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents nf As CheckBox
    Friend WithEvents btn_modificadettaglio As Button
    Friend WithEvents Button2 As Button
    ''' <summary>
    ''' A ContextMenuStrip appears only when a control's ContextMenuStrip property refers to it or
    ''' when Show is called on it. The menu items declared after it belong to it only once they are
    ''' added to its Items collection, not merely because they are declared next to it.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ImpostaFlagFATTURATOToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImpostaFlagNONFATTURATOToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents SelezionaTuttiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lettera As TestoG
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents codicearticolo As TestoG
    Friend WithEvents luogo1 As TestoG
    Friend WithEvents importo As TestoG
    ''' <summary>
    ''' FileName holds a usable path only after ShowDialog has returned DialogResult.OK, so that
    ''' result should be tested before the path is read.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    ''' <summary>
    ''' Setting Value outside the range from Minimum to Maximum throws ArgumentOutOfRangeException.
    ''' With the default range of 0 to 100, a reported percentage of 101 assigned straight to Value
    ''' fails, so a value that comes from progress reports must be kept within that range before it
    ''' is assigned.
    ''' </summary>
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents Emessiacliente As CheckBox
    Friend WithEvents emessiafornitore As CheckBox
    Friend WithEvents Button12 As Button
    Friend WithEvents citta As TestoG
    Friend WithEvents zona As TestoG
    Friend WithEvents Button13 As Button
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so it must not touch this form's controls.
    ''' ProgressChanged and RunWorkerCompleted are raised on the UI thread when the worker is
    ''' started from it, so ProgressBar1 and the grid should only be updated there.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' The ToolStripMenuItem fields below appear on this strip only once they are added to its
    ''' Items, either directly or as DropDownItems of another item. Their Click events still reach
    ''' Handles clauses through WithEvents at any nesting depth.
    ''' </summary>
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents MenùToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FatturaElettronicaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CreaFatturaElettronicaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LeggiFatturaElettronicaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LeggiRigaNToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RiepilogoArticoliDeiDocumentiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CreaPDFDocumentiSulDesktopToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents idfattura As TestoG
    Friend WithEvents CreaFileExportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ResetColonneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label4 As Label
    Friend WithEvents LeggiFatturaElettronicaReport As ToolStripMenuItem
    Friend WithEvents InviaPECAdSDIToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ParametriFEToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ImportOrtomagToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents TabellaCodiciPagamentoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImportVisualplaningToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ParametriToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents VersioneLightToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button3 As Button
    Friend WithEvents Label11 As Label
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents annotazioni As TestoG
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As ToolStripMenuItem
    Friend WithEvents TabellaCodiciIvaToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents TabellaCodiciPagamentoToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents AggironaSoftwareToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' grigliatemp and griglia are separate grid instances, so rows, columns or selection changed
    ''' on one are not reflected in the other. Any transfer of data between them has to be done
    ''' explicitly.
    ''' </summary>
    Friend WithEvents grigliatemp As DataGridView
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    ''' <summary>
    ''' SelectedPath holds the chosen folder only after ShowDialog has returned DialogResult.OK.
    ''' </summary>
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents ToolStripMenuItem8 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As ToolStripMenuItem
    Friend WithEvents codicecig As TestoG
    Friend WithEvents Codiceiva As TestoG
    Friend WithEvents ToolStripMenuItem11 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As ToolStripMenuItem
    ''' <summary>
    ''' A CheckBox with ThreeState off reports only Checked or Unchecked, so code reading Checked
    ''' gets the state at the moment of the read, not at the moment the box was clicked.
    ''' </summary>
    Friend WithEvents grigliavuota As CheckBox
    Friend WithEvents ToolStripMenuItem15 As ToolStripMenuItem
    Friend WithEvents Colore As TestoG
    Friend WithEvents ToolStripMenuItem16 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As ToolStripMenuItem
    Friend WithEvents ModificaDocumentiDiCaricoB As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    ''' <summary>
    ''' Unlike grigliatemp, griglia is declared with the DoubleBufferedDataGridView type, so only
    ''' members and events exposed by that type can be reached through this field.
    ''' </summary>
    Friend WithEvents griglia As DoubleBufferedDataGridView
    Friend WithEvents Avanti As Button
    Friend WithEvents Indietro As Button
    ''' <summary>
    ''' lblpage is a plain Label, so it shows only what code last wrote into its Text. It does not
    ''' change by itself when the contents of griglia change.
    ''' </summary>
    Friend WithEvents lblpage As Label
    Friend WithEvents Operatore As TestoG
    Friend WithEvents TerminaleN As TestoG
    Friend WithEvents ToolStripMenuItem22 As ToolStripMenuItem

    ''' <summary>
    ''' Starts as Nothing, so code reading it before the first load must handle that case.
    ''' </summary>
    Dim fatturas As List(Of Welvovik0.FatturaViewModel)

    ' Variabili per la paginazione

End Class
