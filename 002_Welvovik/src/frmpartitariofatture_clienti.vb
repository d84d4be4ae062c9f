' Declares the controls of a Windows Forms form as WithEvents fields, together with two private
' state fields, and releases the designer component container when the form is disposed. Because
' the fields are WithEvents, event handlers in the class can attach to them with Handles clauses.
' The base Form dispose always runs last, so the window and its child controls are torn down after
' the container.
Imports System.Data.SqlClient
Imports System.Math
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Frmpartitario
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs even if releasing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so other managed objects
            ' must not be touched. The container stays Nothing when the designer added no
            ' components that need it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form releases the window handle and disposes its child controls here.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numdoc As TestoG
    Friend WithEvents cassa As TestoG
    Friend WithEvents btn_Ok As System.Windows.Forms.Button
    Friend WithEvents btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents codiceescludi As TestoG
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PartiteScadute As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PartiteAperte As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PartiteChiuse As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Ragione As System.Windows.Forms.RadioButton
    Friend WithEvents scadenza As System.Windows.Forms.RadioButton
    Friend WithEvents Connote As System.Windows.Forms.CheckBox
    Friend WithEvents Dataincassofiltro As TestoG
    Friend WithEvents Importofiltro As TestoG
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataChiusura As TestoG
    Friend WithEvents ImportoAChiudere As TestoG
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents chk_conassegni As System.Windows.Forms.CheckBox
    Friend WithEvents chk_assegnidaversare As System.Windows.Forms.CheckBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents descrizionepagamento As TestoG
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkescludiassegni As System.Windows.Forms.CheckBox
    Friend WithEvents codiceiva As TestoG
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents UtilityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckAnomalieToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminaPartiteAgentiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProtocolloFatture As TestoG
    Friend WithEvents ImportRegistrazioniDaInvoiceGOToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ListaEmailInviateToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' A class-level Dim is Private, so this String starts as Nothing until something in the class
    ''' assigns it.
    ''' </summary>
    Dim MyTabella As String
    ''' <summary>
    ''' Starts as False by Boolean default and is visible only inside this class.
    ''' </summary>
    Dim daRiassuntivo As Boolean

End Class
