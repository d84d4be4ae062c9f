<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmContRegistrazione
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataRegistrazione As TestoG
    Friend WithEvents causale As TestoG
    Friend WithEvents idcausale As TestoG
    Friend WithEvents Datadocumento As TestoG
    Friend WithEvents NumeroDocumento As TestoG
    Friend WithEvents id As System.Windows.Forms.Label
    Friend WithEvents registro As TestoG
    Friend WithEvents totaleincasso As TestoG
    Friend WithEvents saldodare As TestoG
    Friend WithEvents saldoavere As TestoG
    Friend WithEvents saldo As TestoG
    Friend WithEvents btnSalva As System.Windows.Forms.Button
    Friend WithEvents btn_salva As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Btn_chiudi As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents idfatturazione As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbl_codice As System.Windows.Forms.Label
    Friend WithEvents lbl_sottoconto As System.Windows.Forms.Label
    Friend WithEvents lbl_descrizione As System.Windows.Forms.Label
    Friend WithEvents lbl_dare As System.Windows.Forms.Label
    Friend WithEvents lbl_note As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lbl_avere As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents lbl_ci As System.Windows.Forms.Label
    Friend WithEvents Ivainregistrazione As TestoG
    Friend WithEvents elencoaccount As System.Windows.Forms.DataGridView
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents note As TestoG
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents CentroDescrizione As TestoG
    Friend WithEvents CentroCodice As TestoG
    Friend WithEvents IdCentro As System.Windows.Forms.Label
    Friend WithEvents secondaria As System.Windows.Forms.CheckBox
    Friend WithEvents giallo As System.Windows.Forms.CheckBox

    Private FlagChange As Boolean
    Private MyTabella As String
    Private RigaCorrente As Integer

    Public ChiudiDopoSalva As Boolean
    Private NumeroMaxRigheDettaglio As Integer
End Class
