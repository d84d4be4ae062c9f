Partial Public Class FrmArticoloScaricoUscita
    Inherits System.Windows.Forms.Form

    Friend WithEvents Note As TestoG
    Friend WithEvents idanagrafica As TestoG
    Friend WithEvents ragioneCli As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents btn_scarico As Button
    Friend WithEvents numerodoc As TestoG
    Friend WithEvents datadoc As TestoG
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents SerialPort1 As IO.Ports.SerialPort
    Friend WithEvents btn_schedaCliente As Button
    Friend WithEvents btn_annulla As Button
    Friend WithEvents tipodocumento As TestoG
    Friend WithEvents mscomm1 As IO.Ports.SerialPort
    Friend WithEvents IdNumberFattura As Label
    Friend WithEvents chk_scaricasenzastorico As CheckBox
    Friend WithEvents Button1 As Button
    Friend WithEvents numerospedizione As TestoG
    Friend WithEvents Vettore As TestoG
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents bda As Label
    Friend WithEvents Button5 As Button
    Friend WithEvents PrintDocumentF11 As Printing.PrintDocument
    Friend WithEvents noperazione As Label
    Friend WithEvents Lab_numeroestratto As Label
    Friend WithEvents Button6 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents Button13 As Button
    Friend WithEvents Button14 As Button
    Friend WithEvents Button15 As Button
    Friend WithEvents Button16 As Button
    Friend WithEvents Button17 As Button
    Friend WithEvents Button18 As Button
    Friend WithEvents erremmepoint As GroupBox
    Friend WithEvents Button19 As Button
    Friend WithEvents Button20 As Button
    Friend WithEvents Button21 As Button
    Friend WithEvents chkritiroreso As CheckBox
End Class
