Partial Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem46 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem47 As ToolStripMenuItem
    Friend WithEvents ScaricoFlash As ToolStripMenuItem
    Friend WithEvents ListaArticoliStop As ToolStripMenuItem
    Friend WithEvents toolusacoloriingriglia As ToolStripMenuItem
    Friend WithEvents CodiceABarreInGrigliaScarico As ToolStripMenuItem
    Friend WithEvents ricaricamediavisibile As ToolStripMenuItem
    Friend WithEvents inserisciconincolla As ToolStripMenuItem
    Friend WithEvents mnuivati As ToolStripMenuItem
    Friend WithEvents ImpostaNumeroAltroTerminaleDaVisualizzareToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents soloarticoligiamovimentati As ToolStripMenuItem
    Friend WithEvents PanellTouch As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem50 As ToolStripMenuItem
    Friend WithEvents AttivaSafeMoneyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DisattivaSafeMoneyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem51 As ToolStripMenuItem
    Friend WithEvents SafeMoneyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PulsantiTipoPagamentoTool As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem53 As ToolStripMenuItem
    Friend WithEvents SafeMoneyAspettaConclusioneTransizione As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem54 As ToolStripMenuItem
    Friend WithEvents codicelotteria As Label
    Friend WithEvents griglia As Welvovik.DoubleBufferedDataGridView
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents Label16 As Label
    Friend WithEvents RendimentoEuro As Label
    Friend WithEvents nrighe As Label
    Friend WithEvents Nav_convers12 As Label
    Friend WithEvents ToolStripMenuItem55 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem56 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem57 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem58 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem59 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As ToolStripSeparator
    Friend WithEvents EliminaRigheConPrezziUgualiAllanagraficaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CambiaTipoPromozionecoloreToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImportDaCLSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Giacenza2InGrigliaVendita As ToolStripMenuItem
    Friend WithEvents raggruppaVenditeStessoIdarticolo As ToolStripMenuItem
End Class
