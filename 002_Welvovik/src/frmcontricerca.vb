' Declares, as a designer-marked partial form class, the controls the form holds: a data grid,
' buttons, check boxes, text fields of the project's TestoG type, menu items, separators, a label
' and a file-open dialog. Every control field is Friend WithEvents, so other parts of the same
' partial class can handle their events with Handles clauses, and assigning a new control to a
' field moves those handlers to it. One private string makes up the rest of the form's state.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmcontricerca
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The only grid field, so any cell or selection event handled elsewhere in the class goes
    ''' through this control.
    ''' </summary>
    Friend WithEvents griglia As System.Windows.Forms.DataGridView
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents chk_filtraperdatadoc As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Like the other TestoG fields, this one's behaviour comes from that project type rather than
    ''' from a standard control.
    ''' </summary>
    Friend WithEvents Escludicausali As Welvovik.TestoG
    Friend WithEvents id As Welvovik.TestoG
    Friend WithEvents RicodificaCodiceContoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chk_totaliregistrazione As System.Windows.Forms.CheckBox
    Friend WithEvents testoinpdf As Welvovik.TestoG
    Friend WithEvents ImportRegistrazioniDaFileExcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The form's single file-open dialog, configured and shown by code outside these declarations.
    ''' </summary>
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents indicaallegato As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MastrinoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PianoDeiContiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CausaliContabilitàToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConteggioIvaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BilancinoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RicostruzioneSaldiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChiusuraContabileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Label, unlike the neighbouring TestoG fields CentroCodice and CentroDescrizione, so it
    ''' shows text but cannot be typed into.
    ''' </summary>
    Friend WithEvents IdCentro As System.Windows.Forms.Label
    Friend WithEvents CentroDescrizione As Welvovik.TestoG
    Friend WithEvents CentroCodice As Welvovik.TestoG
    Friend WithEvents chk_escludisecondaria As System.Windows.Forms.CheckBox
    Friend WithEvents ImportRegistrazioniDaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportRegistrazioneDaFattureElettronicheZipToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EscludiFattureChiuse As System.Windows.Forms.CheckBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ImportoAChiudere As Welvovik.TestoG
    Friend WithEvents IdCausaleChiusura As Welvovik.TestoG
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button7 As System.Windows.Forms.Button

    ''' <summary>
    ''' Private, so only code within this class's partial parts can read or set it; it holds Nothing
    ''' until some member assigns it.
    ''' </summary>
    Private MyTabella As String

End Class
