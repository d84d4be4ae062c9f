' Declares form-level state for a Windows Forms window: menu items, several thread references, an
' output stream writer and a date string. The menu fields are declared WithEvents, so any handler
' bound with a Handles clause follows whichever item object the field currently holds. The other
' fields are private to the form and shared by all of its methods.
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.VisualBasic.FileIO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmmenu
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes each menu item reachable from any code in the same assembly; assigning a new
    ''' item to a WithEvents field moves Handles-bound handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents PianoDiLavoroGiornalieroToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PianoDiLavoroConFiltroToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PlanningZoomToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem98 As ToolStripMenuItem
    Friend WithEvents VettoriToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CategorieToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AziendeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FascieArrotondamentiPrezzoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BancheToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ComuniToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StringhePerVenditaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ParametriStringheToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents AzzeraAppuntamentiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem41 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As ToolStripMenuItem
    Friend WithEvents TipoDocumentoPartitarioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NomiMagazziniToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StringheRicevitoEConsegnatoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem43 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem54 As ToolStripMenuItem
    Friend WithEvents UploadArchivioSuCloudToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MontaSchemaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AggiornaDatabaseSuAltroServerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ListaSchemaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopiaDiSicurezzaUltimi365GgToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopiaDiSicurezzaIntegraleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopiaDiSicurezzaSoloStoricoToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' Each Thread field keeps one reference, so storing a second thread in the same field leaves
    ''' the first running but no longer reachable through it.
    ''' </summary>
    Dim ThreadTerminaleDiretto As Threading.Thread
    Dim ThreadEliminaNull As Threading.Thread
    Dim ThreadCreaGrafico As Threading.Thread
    Dim ThreadCreaGrafico2 As Threading.Thread
    Dim ThreadRiempiGriglia As Threading.Thread
    ''' <summary>
    ''' StreamWriter buffers text, so written data reaches the underlying stream only after Flush,
    ''' Close or Dispose.
    ''' </summary>
    Dim OutputStream As StreamWriter
    ''' <summary>
    ''' A class-level String is Nothing until assigned.
    ''' </summary>
    Dim data_calendario As String
End Class
