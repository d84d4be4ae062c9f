' Declares fields for a Windows Forms form class: menu items and separators as WithEvents fields
' that Handles clauses can bind to, public fields that other code can set before using the form,
' and two private labels.
Imports System.Net

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new object rewires any Handles-clause handlers to it, and
    ''' assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents ModificaSchedaArticoloUltimaRigaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem52 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem60 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem61 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem62 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem63 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem64 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator20 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem65 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem66 As ToolStripMenuItem

    Public MySconto As Single
    ''' <summary>
    ''' Defaults to Keys.None until assigned.
    ''' </summary>
    Public ScaricoDaKey As Keys
    ''' <summary>
    ''' Nothing until assigned, so check it before use.
    ''' </summary>
    Public Myformddtfinemese As frmfatturaddt

    ''' <summary>
    ''' Dim at class level makes both fields private Labels.
    ''' </summary>
    Dim BottoniAlti, BottoneArticolo As Label

End Class
