<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmArticolovendita
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even if disposing the components throws,
        ' so the window handle and child controls are still released.
        Try
            ' Components are disposed only on an explicit Dispose call, not on the finalizer path,
            ' where managed objects may already be gone. The container stays Nothing when the form
            ' holds no component that needs it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Public field, so code outside this class can read or replace the reference at any time.
    ''' </summary>
    Public myformfrmArticoloscarico As frmArticoloscarico
    ''' <summary>
    ''' A Boolean field starts False until it is assigned.
    ''' </summary>
    Private flaggligliatagleclick As Boolean
    ''' <summary>
    ''' Decimal keeps the cost exact in base ten, so a value like 0.10 carries no binary rounding
    ''' error. It is 0 until assigned.
    ''' </summary>
    Private mycosto As Decimal
End Class
