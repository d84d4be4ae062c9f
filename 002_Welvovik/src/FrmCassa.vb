' Designer-generated partial form class that holds cash-register state fields and overrides
' Dispose so designer components are released before the base form is disposed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmCassa
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block makes base disposal run even when disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Public TastoPremuto As String = ""
    Public NoScarico As Boolean = False
    Public NoScontrino As Boolean = False
    Public StampaLista As Boolean = False
    Dim CategoriaAttiva As String
    Dim mymassimo As Byte = 30
    ''' <summary>
    ''' With an upper bound of 30 the array has 31 elements, indexes 0 to 30; it depends on
    ''' mymassimo being initialized on the line above first.
    ''' </summary>
    Dim buttonecassa(mymassimo) As Integer
    Dim BottoniAlti As Button
    Dim BottoneArticolo As Button

    Dim ClienteAttivo As Long

    ''' <summary>
    ''' Windows API call that blocks keyboard and mouse input when passed True.
    ''' </summary>
    Private Declare Function BlockInput Lib "user32" (ByVal fBlock As Boolean) As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
