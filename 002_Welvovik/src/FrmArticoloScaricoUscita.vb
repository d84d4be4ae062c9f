' Designer half of a partial form that holds a group box, public fields other code can set, and
' disposal of the component container.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports zoft
Imports System.IO.Ports
Imports Welvovik.Entities
Imports Microsoft.Office.Interop


Imports Welvovik.DataModel
Imports Welvovik.Entities.Tools
Imports Welvovik.Viste


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmArticoloScaricoUscita
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ralvaliopoint As System.Windows.Forms.GroupBox

    Public myform As frmArticoloscarico
    ''' <summary>
    ''' Defaults to False until set.
    ''' </summary>
    Public NoScontrino As Boolean

    ''' <summary>
    ''' Nullable, so Nothing means no id has been assigned.
    ''' </summary>
    Public IdStoricoProduzioneGaltebex As Integer?

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer created no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so base disposal still happens if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
