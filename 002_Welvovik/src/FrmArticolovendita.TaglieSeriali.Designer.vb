Partial Class FrmArticolovendita
    Inherits System.Windows.Forms.Form

    Friend WithEvents grigliataglie As DataGridView
    Friend WithEvents taglia As TestoG
    Friend WithEvents lbl_quantita2 As Label
    Friend WithEvents quantità2 As TestoG
    Friend WithEvents um2 As Label
    Friend WithEvents griglianumeroseriale As DataGridView
    Friend WithEvents Numeroseriale1 As DataGridViewTextBoxColumn
    Friend WithEvents Label19 As Label
    Friend WithEvents Label61 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents codfornitoreda As TestoG
    Friend WithEvents ragioneCli As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents prezzo3IE As TestoG
    Friend WithEvents prezzo2IE As TestoG
    Friend WithEvents prezzo1IE As TestoG
    Friend WithEvents Button2 As Button
    Friend WithEvents sconto2ultimo As TestoG
    Friend WithEvents GroupBoxPrezzi As GroupBox
    Friend WithEvents Btn_ultimiacquisti As Button
    Friend WithEvents codicearticoloimpostadiconsumo As Label
    Friend WithEvents quantitaperimpostadiconsumo As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents dataultimocarico As Label
    Friend WithEvents DataUltimoInventario As TestoG
    Friend WithEvents Button3 As Button
End Class
