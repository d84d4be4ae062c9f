Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn_punto As System.Windows.Forms.Label
    Friend WithEvents panel_basso As System.Windows.Forms.Panel
    Friend WithEvents ToolStripMenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerRitornaSuChiave As System.Windows.Forms.Timer
    Friend WithEvents IvaInclusaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IvaEsclusaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents APrezzo1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents APrezzo2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents APrezzo3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AumentaDellivaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btn_lista_altro_terminale2 As System.Windows.Forms.Button
    Friend WithEvents btn_lista_altro_terminale1 As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SerialPortLetturaScanner As System.IO.Ports.SerialPort
    Friend WithEvents CovertiAllaPrimaUnitàDiMisuraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FidelitySottrazionePuntiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem35 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem36 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem37 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCRAI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InserisciInOrdineCRAIToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StampaEtichetteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDocumentF11 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ToolStripMenuItem38 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportDaStoricoScaricoClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rendimento As System.Windows.Forms.Label
    Friend WithEvents AssegnaDaListaAdAnagraficaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrezzoDiVenditaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CostoDacquistoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Esistenza1A0ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Esistenza1AQuantitàToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem41 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem42 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem43 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDocumentSTf11 As Drawing.Printing.PrintDocument
    Friend WithEvents ScorporaIvaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlPrezzoPrevistoPerIlClienteToolStripMenuItem As ToolStripMenuItem
End Class
