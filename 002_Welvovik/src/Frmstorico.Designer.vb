<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frmstorico
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    Friend WithEvents Button1 As Button
    Friend WithEvents descrizioneiniziale As TestoG
    Friend WithEvents dalladata As TestoG
    Friend WithEvents alladata As TestoG
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents codmovimento As TestoG
    Friend WithEvents DescrizioneMovimento As Label
    Friend WithEvents agente_desc As Label
    Friend WithEvents codagente As TestoG
    Friend WithEvents anagrafica_desc As Label
    Friend WithEvents idanagrafica As TestoG
    Friend WithEvents btn_ingrigliascarico As Button
    Friend WithEvents Categoria As TestoG
    Friend WithEvents categoria_desc As Label
    Friend WithEvents ordinaperdescrizione As CheckBox
    Friend WithEvents f9 As CheckBox
    Friend WithEvents f12 As CheckBox
    Friend WithEvents f11 As CheckBox
    Friend WithEvents codiceiniziale As TestoG
    Friend WithEvents lotto As TestoG
    Friend WithEvents Magazzino As TestoG
    Friend WithEvents btn_ingrigliacarico As Button
    Friend WithEvents btn_chiudi As Button
    Friend WithEvents cassanstorico As TestoG
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Operatore As TestoG
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents numerodoc As TestoG
    Friend WithEvents tipodocumento As TestoG
    Friend WithEvents Button4 As Button
    Friend WithEvents ultimomovimento As Label
    Friend WithEvents documentatisi As CheckBox
    Friend WithEvents documentatino As CheckBox
    Friend WithEvents Stagione As TestoG
    Friend WithEvents Marca As TestoG
    Friend WithEvents Scaffale As TestoG
    Friend WithEvents Button5 As Button
    Friend WithEvents noperazione As TestoG
    Friend WithEvents Button6 As Button
    Friend WithEvents chkriassuntivo As CheckBox
    Friend WithEvents codiceiva As TestoG
    Friend WithEvents ggnonmov As TestoG
    Friend WithEvents movmediameseinferioere As TestoG
    Friend WithEvents nomeutente As TestoG
    Friend WithEvents numeroseriale As TestoG
    Friend WithEvents Taglia As TestoG
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents UtilityToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RegistroHACCPToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DataScadenza As TestoG
    Friend WithEvents numerospedizione As TestoG
    Friend WithEvents SubLotto As TestoG
    Friend WithEvents check_bda As Button
    Friend WithEvents soggettosi As CheckBox
    Friend WithEvents SoggettoNo As CheckBox
    Friend WithEvents citta As TestoG
    Friend WithEvents ControlloPrezziModificatiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImportMovimentiDaAltroDatabaseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label36 As Label
    Friend WithEvents codfornitoreda As TestoG
    Friend WithEvents TabletToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NotepadToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InviaTransazioniToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label38 As Label
    Friend WithEvents Button10 As Button
    Friend WithEvents anagraficaforn_desc As Label
    Friend WithEvents codfornitorearticolo As TestoG
    Friend WithEvents zona As TestoG
    Friend WithEvents dacodice As TestoG
    Friend WithEvents acodice As TestoG
    Friend WithEvents fidelity As TestoG
    Friend WithEvents chkreggruppa As CheckBox
    Friend WithEvents chkcodicearticoloimpostadiconsumo As CheckBox
    Friend WithEvents StatisticheToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StatisticaVenditeDettagliataToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StatisticaVenditePerCategoriaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StatisticaGeneraleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StatisticaUltimoScaricoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents Note As TestoG
    Friend WithEvents EliminaNullToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button7 As Button
    Friend WithEvents DifferenzaPrezzo As CheckBox
    Friend WithEvents NRighe As TestoG
    Friend WithEvents AIPerIlRiordinoProdottiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cercaLottoInDistintaBase As CheckBox
End Class
