Partial Class frmmenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem79 As ToolStripMenuItem
    Friend WithEvents BackgroundWorkerTerminalinoVecchioSamp As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStripMenuItem81 As ToolStripMenuItem
    Friend WithEvents ImportImmaginiECategorieToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem82 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem83 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem84 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem85 As ToolStripMenuItem
    Friend WithEvents BackgroundWorkerDLL As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStripMenuItem88 As ToolStripMenuItem
    Friend WithEvents CatalogoWebToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem89 As ToolStripMenuItem
    Friend WithEvents PulisciDescrizioniDaAcaratteriSpecialiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EliminaArticoliA0ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem91 As ToolStripMenuItem
    Friend WithEvents TestEcrXOnXoffToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents ToolStripMenuItem86 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem90 As ToolStripMenuItem
    Friend WithEvents TimerProcedureGionaliere As System.Windows.Forms.Timer
    Friend WithEvents BackgroundWorkerUploadPrestashop As System.ComponentModel.BackgroundWorker
    Friend WithEvents AggiornaEsistenza2DaAltroDatabaseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem92 As ToolStripMenuItem
    Friend WithEvents InviaSuPrestashopToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BackgroundWorkerTerminalinoF8 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStripMenuItem93 As ToolStripMenuItem
    Friend WithEvents XxxxxToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As ToolStripMenuItem
    Friend WithEvents SqliteF8PDAToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem21 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem24 As ToolStripMenuItem
    Friend WithEvents CreaCSVToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MAgazzToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UploadAnagraficaJsonToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BackgroundWorkerTCPListner As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStripMenuItem29 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem95 As ToolStripMenuItem
    Friend WithEvents RegitroUTFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem96 As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem97 As ToolStripMenuItem
    Friend WithEvents StampaPlanningToolStripMenuItem As ToolStripMenuItem
End Class
