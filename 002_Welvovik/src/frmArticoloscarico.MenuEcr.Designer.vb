Partial Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    Friend WithEvents PerDescrizioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerMovimentazioneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerGiacenzaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem44 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem45 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents crai_label As System.Windows.Forms.Label
    Friend WithEvents LeggiXmlFatturaElettronicaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem48 As ToolStripMenuItem
    Friend WithEvents Label13 As Label
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents RichiamaListaDaArchivioCollegatoVer10ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents grigliacasse As DataGridView
    Friend WithEvents ToolStripMenuItem49 As ToolStripMenuItem
    Friend WithEvents PrecontoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DividiContoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReportRegistratoreCassaSenzaAzzeramentoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AzzeramentoFiscaleRegistratoreCassaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ScontrinoDiCortesiaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StampaUltimoScontrinoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents AperturaCassettoCassaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ComandoEcrToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents ListaArticoliInOrdineToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents chklistaridotta As CheckBox
    Friend WithEvents tipopagamento As ComboBox
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents TipoPagamento1TContanteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TipoPagamento3TCartaElettronicaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TipoPagamento7TCreditoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem29 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemmaiscf4 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents UltimoPrezzoApplicatoAlClienteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem32 As ToolStripMenuItem
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents ToolStripMenuItem39 As ToolStripMenuItem
    Friend WithEvents AumentaDiUnaPercentualeToolStripMenuItem As ToolStripMenuItem
End Class
