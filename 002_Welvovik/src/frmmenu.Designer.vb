Partial Class frmmenu
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DrawTool1 As Calendar.DrawTool = New Calendar.DrawTool()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmmenu))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.DayView1 = New Calendar.DayView()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScaricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CaricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuovoArticoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaSchedaArticoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem36 = New System.Windows.Forms.ToolStripMenuItem()
        Me.VolantinoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GestioneCassaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SchedaRiparazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem69 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UtilityCRAIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaPlanningToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PianoDiLavoroGiornalieroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PianoDiLavoroConFiltroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanningZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InventarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem67 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RistampaDocumentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CatalogoWebToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegitroUTFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RicercaSchedaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElencoClientiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiepilogoContabileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListinoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RiepilogoAgentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PresenzePersonaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PartitarioNuovaVoceToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PartitarioConsultazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrimanotaToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem79 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrimanotaPDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem44 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem45 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrimanoteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem63 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem43 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebCiaoclicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccessiOperazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem73 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem90 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BrowserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem81 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem68 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiornaArchivioFidelityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiornaEsistenza2DaAltroDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SqliteF8PDAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreaCSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MAgazzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportPrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem82 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportAnagraficaArticoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalisiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportImmaginiECategorieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InviaSuPrestashopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportDaCSVEbayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadAnagraficaJsonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem37 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem83 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem46 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem52 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchivioInterventiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApparecchiEDispositiviToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArchivioTecniciToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem98 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FascieArrotondamentiPrezzoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VettoriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CategorieToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AziendeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BancheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComuniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StringhePerVenditaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParametriStringheToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipoDocumentoPartitarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NomiMagazziniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StringheRicevitoEConsegnatoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViaFTPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem86 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViaFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SitoWebDownloadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModuloFatturaReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModuloFatturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServizioToolStrip = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem55 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParametriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem57 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OrderCardLibrarydllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem88 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem59 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportFatturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem58 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportSchedaRiparazioniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ApriPercorsoSoftwareToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem92 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem60 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrasmettiElencoArticoliECRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestEcrXOnXoffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InvioEmailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuServizio = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem38 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem53 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem89 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PulisciDescrizioniDaAcaratteriSpecialiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaArticoliA0ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem91 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem49 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem85 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConversioneCodiciIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem47 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem96 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem35 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem42 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem71 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem72 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem75 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem93 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem51 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem48 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportArticoliDaFileDiTestoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem84 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.EseguiSelectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem62 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem61 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem95 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.AzzeraTuttiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AzzeraArchivioVenditaAcquistoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AzzeraStoricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem70 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AzzeraAppuntamentiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AzzeraPartitarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem64 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.DuplicaArchivioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem97 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem74 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem76 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParametriToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.XxxxxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem39 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem56 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem78 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.griglia = New System.Windows.Forms.DataGridView()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.lbl_annocontabile = New System.Windows.Forms.ToolStripLabel()
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.RigaBassaIntestazione = New System.Windows.Forms.Label()
        Me.rigabassanarticoli = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lbl_dataora = New System.Windows.Forms.Label()
        Me.grigliascadenze = New System.Windows.Forms.DataGridView()
        Me.BackgroundWorkerArchivioSuCloud = New System.ComponentModel.BackgroundWorker()
        Me.LabelTitolo = New System.Windows.Forms.Label()
        Me.BackgroundWorkerFidelity = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorkerTerminalinoVecchioSamp = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorkerDLL = New System.ComponentModel.BackgroundWorker()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.TimerProcedureGionaliere = New System.Windows.Forms.Timer(Me.components)
        Me.BackgroundWorkerUploadPrestashop = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorkerTerminalinoF8 = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorkerTCPListner = New System.ComponentModel.BackgroundWorker()
        Me.ToolStripMenuItem54 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UploadArchivioSuCloudToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MontaSchemaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AggiornaDatabaseSuAltroServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListaSchemaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiaDiSicurezzaUltimi365GgToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiaDiSicurezzaIntegraleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopiaDiSicurezzaSoloStoricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grigliascadenze, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DayView1
        '
        DrawTool1.DayView = Me.DayView1
        Me.DayView1.ActiveTool = DrawTool1
        Me.DayView1.AllowInplaceEditing = False
        Me.DayView1.AllowNew = False
        Me.DayView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DayView1.DaysToShow = 5
        Me.DayView1.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.DayView1.HalfHourHeight = 36
        Me.DayView1.Location = New System.Drawing.Point(171, 221)
        Me.DayView1.Name = "DayView1"
        Me.DayView1.SelectionEnd = New Date(CType(0, Long))
        Me.DayView1.SelectionStart = New Date(CType(0, Long))
        Me.DayView1.Size = New System.Drawing.Size(404, 336)
        Me.DayView1.StartDate = New Date(CType(0, Long))
        Me.DayView1.StartHour = 9
        Me.DayView1.TabIndex = 56
        Me.DayView1.Text = "DayView1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem18, Me.ToolStripMenuItem15, Me.ToolStripMenuItem10, Me.ServizioToolStrip, Me.ToolStripMenuItem56, Me.ToolStripMenuItem78})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(915, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ScaricoToolStripMenuItem, Me.CaricoToolStripMenuItem, Me.ToolStripSeparator1, Me.NuovoArticoloToolStripMenuItem, Me.ModificaSchedaArticoloToolStripMenuItem, Me.ToolStripSeparator2, Me.ToolStripMenuItem36, Me.VolantinoToolStripMenuItem, Me.GestioneCassaToolStripMenuItem, Me.SchedaRiparazioneToolStripMenuItem, Me.ToolStripMenuItem69, Me.UtilityCRAIToolStripMenuItem, Me.StampaPlanningToolStripMenuItem})
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(76, 20)
        Me.ToolStripMenuItem9.Text = "Magazzino"
        '
        'ScaricoToolStripMenuItem
        '
        Me.ScaricoToolStripMenuItem.Name = "ScaricoToolStripMenuItem"
        Me.ScaricoToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.ScaricoToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.ScaricoToolStripMenuItem.Text = "Scarico"
        '
        'CaricoToolStripMenuItem
        '
        Me.CaricoToolStripMenuItem.Name = "CaricoToolStripMenuItem"
        Me.CaricoToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.CaricoToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.CaricoToolStripMenuItem.Text = "Carico"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(220, 6)
        '
        'NuovoArticoloToolStripMenuItem
        '
        Me.NuovoArticoloToolStripMenuItem.Name = "NuovoArticoloToolStripMenuItem"
        Me.NuovoArticoloToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.NuovoArticoloToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.NuovoArticoloToolStripMenuItem.Text = "Nuovo articolo"
        '
        'ModificaSchedaArticoloToolStripMenuItem
        '
        Me.ModificaSchedaArticoloToolStripMenuItem.Name = "ModificaSchedaArticoloToolStripMenuItem"
        Me.ModificaSchedaArticoloToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.ModificaSchedaArticoloToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.ModificaSchedaArticoloToolStripMenuItem.Text = "Modifica scheda articolo"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(220, 6)
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(223, 22)
        Me.ToolStripMenuItem36.Text = "Variazione prezzi in lista"
        '
        'VolantinoToolStripMenuItem
        '
        Me.VolantinoToolStripMenuItem.Name = "VolantinoToolStripMenuItem"
        Me.VolantinoToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.VolantinoToolStripMenuItem.Text = "Volantino"
        '
        'GestioneCassaToolStripMenuItem
        '
        Me.GestioneCassaToolStripMenuItem.Name = "GestioneCassaToolStripMenuItem"
        Me.GestioneCassaToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.GestioneCassaToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.GestioneCassaToolStripMenuItem.Text = "Gestione cassa"
        '
        'SchedaRiparazioneToolStripMenuItem
        '
        Me.SchedaRiparazioneToolStripMenuItem.Name = "SchedaRiparazioneToolStripMenuItem"
        Me.SchedaRiparazioneToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.SchedaRiparazioneToolStripMenuItem.Text = "Scheda riparazione"
        '
        'ToolStripMenuItem69
        '
        Me.ToolStripMenuItem69.Name = "ToolStripMenuItem69"
        Me.ToolStripMenuItem69.Size = New System.Drawing.Size(223, 22)
        Me.ToolStripMenuItem69.Text = "Registro fitofarmaci"
        '
        'UtilityCRAIToolStripMenuItem
        '
        Me.UtilityCRAIToolStripMenuItem.Name = "UtilityCRAIToolStripMenuItem"
        Me.UtilityCRAIToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.UtilityCRAIToolStripMenuItem.Text = "Utility CRAI"
        Me.UtilityCRAIToolStripMenuItem.Visible = False
        '
        'StampaPlanningToolStripMenuItem
        '
        Me.StampaPlanningToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PianoDiLavoroGiornalieroToolStripMenuItem, Me.PianoDiLavoroConFiltroToolStripMenuItem, Me.PlanningZoomToolStripMenuItem})
        Me.StampaPlanningToolStripMenuItem.Name = "StampaPlanningToolStripMenuItem"
        Me.StampaPlanningToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.StampaPlanningToolStripMenuItem.Text = "Stampa planning"
        '
        'PianoDiLavoroGiornalieroToolStripMenuItem
        '
        Me.PianoDiLavoroGiornalieroToolStripMenuItem.Name = "PianoDiLavoroGiornalieroToolStripMenuItem"
        Me.PianoDiLavoroGiornalieroToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.PianoDiLavoroGiornalieroToolStripMenuItem.Text = "Piano di lavoro giornaliero"
        '
        'PianoDiLavoroConFiltroToolStripMenuItem
        '
        Me.PianoDiLavoroConFiltroToolStripMenuItem.Name = "PianoDiLavoroConFiltroToolStripMenuItem"
        Me.PianoDiLavoroConFiltroToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.PianoDiLavoroConFiltroToolStripMenuItem.Text = "Piano di lavoro con filtro"
        '
        'PlanningZoomToolStripMenuItem
        '
        Me.PlanningZoomToolStripMenuItem.Name = "PlanningZoomToolStripMenuItem"
        Me.PlanningZoomToolStripMenuItem.Size = New System.Drawing.Size(213, 22)
        Me.PlanningZoomToolStripMenuItem.Text = "Planning zoom +/-"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InventarioToolStripMenuItem, Me.ToolStripMenuItem32, Me.ToolStripMenuItem67, Me.ToolStripSeparator3, Me.ToolStripMenuItem20, Me.RistampaDocumentiToolStripMenuItem, Me.CatalogoWebToolStripMenuItem, Me.RegitroUTFToolStripMenuItem})
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(59, 20)
        Me.ToolStripMenuItem6.Text = "Stampa"
        '
        'InventarioToolStripMenuItem
        '
        Me.InventarioToolStripMenuItem.Name = "InventarioToolStripMenuItem"
        Me.InventarioToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.InventarioToolStripMenuItem.Text = "Inventario/Listini"
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(203, 22)
        Me.ToolStripMenuItem32.Text = "Stampa riepilogativa"
        '
        'ToolStripMenuItem67
        '
        Me.ToolStripMenuItem67.Name = "ToolStripMenuItem67"
        Me.ToolStripMenuItem67.Size = New System.Drawing.Size(203, 22)
        Me.ToolStripMenuItem67.Text = "DDT Tentata vendita"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(200, 6)
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(203, 22)
        Me.ToolStripMenuItem20.Text = "Fattura DDT di fine mese"
        '
        'RistampaDocumentiToolStripMenuItem
        '
        Me.RistampaDocumentiToolStripMenuItem.Name = "RistampaDocumentiToolStripMenuItem"
        Me.RistampaDocumentiToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.RistampaDocumentiToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.RistampaDocumentiToolStripMenuItem.Text = "Ristampa documenti"
        '
        'CatalogoWebToolStripMenuItem
        '
        Me.CatalogoWebToolStripMenuItem.Name = "CatalogoWebToolStripMenuItem"
        Me.CatalogoWebToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.CatalogoWebToolStripMenuItem.Text = "Catalogo Web"
        '
        'RegitroUTFToolStripMenuItem
        '
        Me.RegitroUTFToolStripMenuItem.Name = "RegitroUTFToolStripMenuItem"
        Me.RegitroUTFToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
        Me.RegitroUTFToolStripMenuItem.Text = "Regitro UTF"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem13, Me.RicercaSchedaToolStripMenuItem, Me.ElencoClientiToolStripMenuItem, Me.RiepilogoContabileToolStripMenuItem, Me.ListinoToolStripMenuItem, Me.RiepilogoAgentiToolStripMenuItem, Me.PresenzePersonaleToolStripMenuItem})
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(76, 20)
        Me.ToolStripMenuItem7.Text = "Anagrafica"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(176, 22)
        Me.ToolStripMenuItem13.Text = "Nuova scheda"
        '
        'RicercaSchedaToolStripMenuItem
        '
        Me.RicercaSchedaToolStripMenuItem.Name = "RicercaSchedaToolStripMenuItem"
        Me.RicercaSchedaToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.RicercaSchedaToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.RicercaSchedaToolStripMenuItem.Text = "Ricerca scheda"
        '
        'ElencoClientiToolStripMenuItem
        '
        Me.ElencoClientiToolStripMenuItem.Name = "ElencoClientiToolStripMenuItem"
        Me.ElencoClientiToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ElencoClientiToolStripMenuItem.Text = "Elenco schede"
        '
        'RiepilogoContabileToolStripMenuItem
        '
        Me.RiepilogoContabileToolStripMenuItem.Name = "RiepilogoContabileToolStripMenuItem"
        Me.RiepilogoContabileToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.RiepilogoContabileToolStripMenuItem.Text = "Riepilogo contabile"
        '
        'ListinoToolStripMenuItem
        '
        Me.ListinoToolStripMenuItem.Name = "ListinoToolStripMenuItem"
        Me.ListinoToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.ListinoToolStripMenuItem.Text = "Listino clienti"
        '
        'RiepilogoAgentiToolStripMenuItem
        '
        Me.RiepilogoAgentiToolStripMenuItem.Name = "RiepilogoAgentiToolStripMenuItem"
        Me.RiepilogoAgentiToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.RiepilogoAgentiToolStripMenuItem.Text = "Riepilogo agenti"
        '
        'PresenzePersonaleToolStripMenuItem
        '
        Me.PresenzePersonaleToolStripMenuItem.Name = "PresenzePersonaleToolStripMenuItem"
        Me.PresenzePersonaleToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.PresenzePersonaleToolStripMenuItem.Text = "Presenze personale"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PartitarioNuovaVoceToolStripMenuItem1, Me.PartitarioConsultazioneToolStripMenuItem, Me.ToolStripSeparator6, Me.ToolStripMenuItem26, Me.PrimanotaToolStripMenuItem1, Me.ToolStripMenuItem79, Me.ToolStripSeparator4, Me.PrimanotaPDToolStripMenuItem})
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(77, 20)
        Me.ToolStripMenuItem18.Text = "Contabilità"
        '
        'PartitarioNuovaVoceToolStripMenuItem1
        '
        Me.PartitarioNuovaVoceToolStripMenuItem1.Name = "PartitarioNuovaVoceToolStripMenuItem1"
        Me.PartitarioNuovaVoceToolStripMenuItem1.Size = New System.Drawing.Size(208, 22)
        Me.PartitarioNuovaVoceToolStripMenuItem1.Text = "Partitario - Nuova voce"
        '
        'PartitarioConsultazioneToolStripMenuItem
        '
        Me.PartitarioConsultazioneToolStripMenuItem.Name = "PartitarioConsultazioneToolStripMenuItem"
        Me.PartitarioConsultazioneToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.PartitarioConsultazioneToolStripMenuItem.Text = "Partitario - Consultazione"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(205, 6)
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItem26.Text = "Gestione cassa"
        '
        'PrimanotaToolStripMenuItem1
        '
        Me.PrimanotaToolStripMenuItem1.Name = "PrimanotaToolStripMenuItem1"
        Me.PrimanotaToolStripMenuItem1.Size = New System.Drawing.Size(208, 22)
        Me.PrimanotaToolStripMenuItem1.Text = "Primanota"
        '
        'ToolStripMenuItem79
        '
        Me.ToolStripMenuItem79.Name = "ToolStripMenuItem79"
        Me.ToolStripMenuItem79.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripMenuItem79.Text = "Protocollo"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(205, 6)
        '
        'PrimanotaPDToolStripMenuItem
        '
        Me.PrimanotaPDToolStripMenuItem.Name = "PrimanotaPDToolStripMenuItem"
        Me.PrimanotaPDToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.PrimanotaPDToolStripMenuItem.Text = "Primanota P.D."
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem44, Me.ToolStripMenuItem45, Me.PrimanoteToolStripMenuItem, Me.ToolStripMenuItem63, Me.ToolStripMenuItem43, Me.UploadFileToolStripMenuItem, Me.WebCiaoclicToolStripMenuItem, Me.AccessiOperazioniToolStripMenuItem, Me.ToolStripMenuItem73, Me.ToolStripMenuItem90, Me.BrowserToolStripMenuItem, Me.ToolStripMenuItem81, Me.AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem, Me.ExportPrestashopToolStripMenuItem, Me.ImportDaCSVEbayToolStripMenuItem, Me.UploadAnagraficaJsonToolStripMenuItem})
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(50, 20)
        Me.ToolStripMenuItem15.Text = "Utility"
        '
        'ToolStripMenuItem44
        '
        Me.ToolStripMenuItem44.Name = "ToolStripMenuItem44"
        Me.ToolStripMenuItem44.Size = New System.Drawing.Size(252, 22)
        Me.ToolStripMenuItem44.Text = "Primanota"
        '
        'ToolStripMenuItem45
        '
        Me.ToolStripMenuItem45.Name = "ToolStripMenuItem45"
        Me.ToolStripMenuItem45.Size = New System.Drawing.Size(252, 22)
        Me.ToolStripMenuItem45.Text = "Scadenzario"
        '
        'PrimanoteToolStripMenuItem
        '
        Me.PrimanoteToolStripMenuItem.Name = "PrimanoteToolStripMenuItem"
        Me.PrimanoteToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.PrimanoteToolStripMenuItem.Text = "Calcola codice fiscale"
        '
        'ToolStripMenuItem63
        '
        Me.ToolStripMenuItem63.Name = "ToolStripMenuItem63"
        Me.ToolStripMenuItem63.Size = New System.Drawing.Size(252, 22)
        Me.ToolStripMenuItem63.Text = "Calcola miglior prezzo di acquisto"
        '
        'ToolStripMenuItem43
        '
        Me.ToolStripMenuItem43.Name = "ToolStripMenuItem43"
        Me.ToolStripMenuItem43.Size = New System.Drawing.Size(252, 22)
        Me.ToolStripMenuItem43.Text = "Chat"
        '
        'UploadFileToolStripMenuItem
        '
        Me.UploadFileToolStripMenuItem.Name = "UploadFileToolStripMenuItem"
        Me.UploadFileToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.UploadFileToolStripMenuItem.Text = "Upload file"
        Me.UploadFileToolStripMenuItem.Visible = False
        '
        'WebCiaoclicToolStripMenuItem
        '
        Me.WebCiaoclicToolStripMenuItem.Name = "WebCiaoclicToolStripMenuItem"
        Me.WebCiaoclicToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.WebCiaoclicToolStripMenuItem.Text = "Web Ciaoclic"
        '
        'AccessiOperazioniToolStripMenuItem
        '
        Me.AccessiOperazioniToolStripMenuItem.Name = "AccessiOperazioniToolStripMenuItem"
        Me.AccessiOperazioniToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.AccessiOperazioniToolStripMenuItem.Text = "Accessi operazioni"
        '
        'ToolStripMenuItem73
        '
        Me.ToolStripMenuItem73.Name = "ToolStripMenuItem73"
        Me.ToolStripMenuItem73.Size = New System.Drawing.Size(252, 22)
        Me.ToolStripMenuItem73.Text = "Cambia password"
        '
        'ToolStripMenuItem90
        '
        Me.ToolStripMenuItem90.Name = "ToolStripMenuItem90"
        Me.ToolStripMenuItem90.Size = New System.Drawing.Size(252, 22)
        Me.ToolStripMenuItem90.Text = "Funzioni PDF"
        '
        'BrowserToolStripMenuItem
        '
        Me.BrowserToolStripMenuItem.Name = "BrowserToolStripMenuItem"
        Me.BrowserToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.BrowserToolStripMenuItem.Text = "Utility copia e incolla"
        '
        'ToolStripMenuItem81
        '
        Me.ToolStripMenuItem81.Name = "ToolStripMenuItem81"
        Me.ToolStripMenuItem81.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.ToolStripMenuItem81.Size = New System.Drawing.Size(252, 22)
        Me.ToolStripMenuItem81.Text = "Upload anagrafica SQLITE"
        '
        'AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem
        '
        Me.AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem1, Me.ToolStripMenuItem68, Me.ResetToolStripMenuItem, Me.AggiornaArchivioFidelityToolStripMenuItem, Me.AggiornaEsistenza2DaAltroDatabaseToolStripMenuItem, Me.SqliteF8PDAToolStripMenuItem, Me.CreaCSVToolStripMenuItem})
        Me.AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem.Name = "AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem"
        Me.AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem.Text = "Aggiorna anagrafica"
        '
        'AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem1
        '
        Me.AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem1.Name = "AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem1"
        Me.AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem1.Size = New System.Drawing.Size(402, 22)
        Me.AggiornaAnagraficaArticoliDaAltroDatabaseToolStripMenuItem1.Text = "Aggiorna anagrafica articoli da altro database (diverso MySql))"
        '
        'ToolStripMenuItem68
        '
        Me.ToolStripMenuItem68.Name = "ToolStripMenuItem68"
        Me.ToolStripMenuItem68.Size = New System.Drawing.Size(402, 22)
        Me.ToolStripMenuItem68.Text = "Aggiorna anagrafica articoli da altro database stesso MySql))"
        '
        'ResetToolStripMenuItem
        '
        Me.ResetToolStripMenuItem.Name = "ResetToolStripMenuItem"
        Me.ResetToolStripMenuItem.Size = New System.Drawing.Size(402, 22)
        Me.ResetToolStripMenuItem.Text = "Reset flag importato"
        '
        'AggiornaArchivioFidelityToolStripMenuItem
        '
        Me.AggiornaArchivioFidelityToolStripMenuItem.Name = "AggiornaArchivioFidelityToolStripMenuItem"
        Me.AggiornaArchivioFidelityToolStripMenuItem.Size = New System.Drawing.Size(402, 22)
        Me.AggiornaArchivioFidelityToolStripMenuItem.Text = "Aggiorna archivio fidelity"
        '
        'AggiornaEsistenza2DaAltroDatabaseToolStripMenuItem
        '
        Me.AggiornaEsistenza2DaAltroDatabaseToolStripMenuItem.Name = "AggiornaEsistenza2DaAltroDatabaseToolStripMenuItem"
        Me.AggiornaEsistenza2DaAltroDatabaseToolStripMenuItem.Size = New System.Drawing.Size(402, 22)
        Me.AggiornaEsistenza2DaAltroDatabaseToolStripMenuItem.Text = "Aggiorna esistenza 2 da altro database"
        '
        'SqliteF8PDAToolStripMenuItem
        '
        Me.SqliteF8PDAToolStripMenuItem.Name = "SqliteF8PDAToolStripMenuItem"
        Me.SqliteF8PDAToolStripMenuItem.Size = New System.Drawing.Size(402, 22)
        Me.SqliteF8PDAToolStripMenuItem.Text = "Sqlite F8 PDA"
        '
        'CreaCSVToolStripMenuItem
        '
        Me.CreaCSVToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MAgazzToolStripMenuItem})
        Me.CreaCSVToolStripMenuItem.Name = "CreaCSVToolStripMenuItem"
        Me.CreaCSVToolStripMenuItem.Size = New System.Drawing.Size(402, 22)
        Me.CreaCSVToolStripMenuItem.Text = "Crea CSV"
        '
        'MAgazzToolStripMenuItem
        '
        Me.MAgazzToolStripMenuItem.Name = "MAgazzToolStripMenuItem"
        Me.MAgazzToolStripMenuItem.Size = New System.Drawing.Size(114, 22)
        Me.MAgazzToolStripMenuItem.Text = "Magazz"
        '
        'ExportPrestashopToolStripMenuItem
        '
        Me.ExportPrestashopToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem19, Me.ToolStripMenuItem82, Me.ExportAnagraficaArticoloToolStripMenuItem, Me.AnalisiToolStripMenuItem, Me.ImportImmaginiECategorieToolStripMenuItem, Me.InviaSuPrestashopToolStripMenuItem})
        Me.ExportPrestashopToolStripMenuItem.Name = "ExportPrestashopToolStripMenuItem"
        Me.ExportPrestashopToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.ExportPrestashopToolStripMenuItem.Text = "Prestashop"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(274, 22)
        Me.ToolStripMenuItem19.Text = "Export anagrafica articolo in Excel Top"
        '
        'ToolStripMenuItem82
        '
        Me.ToolStripMenuItem82.Name = "ToolStripMenuItem82"
        Me.ToolStripMenuItem82.Size = New System.Drawing.Size(274, 22)
        Me.ToolStripMenuItem82.Text = "Export anagrafica articolo in Excel"
        '
        'ExportAnagraficaArticoloToolStripMenuItem
        '
        Me.ExportAnagraficaArticoloToolStripMenuItem.Name = "ExportAnagraficaArticoloToolStripMenuItem"
        Me.ExportAnagraficaArticoloToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.ExportAnagraficaArticoloToolStripMenuItem.Text = "Export anagrafica articolo in csv"
        '
        'AnalisiToolStripMenuItem
        '
        Me.AnalisiToolStripMenuItem.Name = "AnalisiToolStripMenuItem"
        Me.AnalisiToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.AnalisiToolStripMenuItem.Text = "Analisi tables"
        Me.AnalisiToolStripMenuItem.Visible = False
        '
        'ImportImmaginiECategorieToolStripMenuItem
        '
        Me.ImportImmaginiECategorieToolStripMenuItem.Name = "ImportImmaginiECategorieToolStripMenuItem"
        Me.ImportImmaginiECategorieToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.ImportImmaginiECategorieToolStripMenuItem.Text = "Import immagini e categorie"
        '
        'InviaSuPrestashopToolStripMenuItem
        '
        Me.InviaSuPrestashopToolStripMenuItem.Name = "InviaSuPrestashopToolStripMenuItem"
        Me.InviaSuPrestashopToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.InviaSuPrestashopToolStripMenuItem.Text = "Update quantità e prezzi  Prestashop"
        '
        'ImportDaCSVEbayToolStripMenuItem
        '
        Me.ImportDaCSVEbayToolStripMenuItem.Name = "ImportDaCSVEbayToolStripMenuItem"
        Me.ImportDaCSVEbayToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.ImportDaCSVEbayToolStripMenuItem.Text = "Import da CSV Ebay"
        '
        'UploadAnagraficaJsonToolStripMenuItem
        '
        Me.UploadAnagraficaJsonToolStripMenuItem.Name = "UploadAnagraficaJsonToolStripMenuItem"
        Me.UploadAnagraficaJsonToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
        Me.UploadAnagraficaJsonToolStripMenuItem.Text = "Upload anagrafica Json"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem11, Me.ToolStripMenuItem17, Me.ToolStripMenuItem12, Me.ToolStripMenuItem14, Me.ToolStripMenuItem37, Me.ToolStripMenuItem1, Me.ToolStripMenuItem83, Me.ToolStripMenuItem46, Me.ToolStripMenuItem98, Me.ToolStripMenuItem34, Me.ToolStripMenuItem25, Me.ModuloFatturaReportToolStripMenuItem, Me.ModuloFatturaToolStripMenuItem})
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(55, 20)
        Me.ToolStripMenuItem10.Text = "Tabelle"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(222, 22)
        Me.ToolStripMenuItem11.Text = "Parametri"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(222, 22)
        Me.ToolStripMenuItem17.Text = "Parametri etichette"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(222, 22)
        Me.ToolStripMenuItem12.Text = "Progressivi"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(222, 22)
        Me.ToolStripMenuItem14.Text = "Modalità pagamento"
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(222, 22)
        Me.ToolStripMenuItem37.Text = "Causali movimenti"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(222, 22)
        Me.ToolStripMenuItem1.Text = "Codici iva"
        '
        'ToolStripMenuItem83
        '
        Me.ToolStripMenuItem83.Name = "ToolStripMenuItem83"
        Me.ToolStripMenuItem83.Size = New System.Drawing.Size(222, 22)
        Me.ToolStripMenuItem83.Text = "Parametri fattura elettronica"
        '
        'ToolStripMenuItem46
        '
        Me.ToolStripMenuItem46.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem52, Me.ArchivioInterventiToolStripMenuItem, Me.ApparecchiEDispositiviToolStripMenuItem, Me.ArchivioTecniciToolStripMenuItem})
        Me.ToolStripMenuItem46.Name = "ToolStripMenuItem46"
        Me.ToolStripMenuItem46.Size = New System.Drawing.Size(222, 22)
        Me.ToolStripMenuItem46.Text = "Chiamate ed interventi"
        '
        'ToolStripMenuItem52
        '
        Me.ToolStripMenuItem52.Name = "ToolStripMenuItem52"
        Me.ToolStripMenuItem52.Size = New System.Drawing.Size(244, 22)
        Me.ToolStripMenuItem52.Text = "Home chiamate"
        '
        'ArchivioInterventiToolStripMenuItem
        '
        Me.ArchivioInterventiToolStripMenuItem.Name = "ArchivioInterventiToolStripMenuItem"
        Me.ArchivioInterventiToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.ArchivioInterventiToolStripMenuItem.Text = "Foglio viaggio"
        '
        'ApparecchiEDispositiviToolStripMenuItem
        '
        Me.ApparecchiEDispositiviToolStripMenuItem.Name = "ApparecchiEDispositiviToolStripMenuItem"
        Me.ApparecchiEDispositiviToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.ApparecchiEDispositiviToolStripMenuItem.Text = "Archivio apparecchi e dispositivi"
        '
        'ArchivioTecniciToolStripMenuItem
        '
        Me.ArchivioTecniciToolStripMenuItem.Name = "ArchivioTecniciToolStripMenuItem"
        Me.ArchivioTecniciToolStripMenuItem.Size = New System.Drawing.Size(244, 22)
        Me.ArchivioTecniciToolStripMenuItem.Text = "Archivio tecnici"
        '
        'ToolStripMenuItem98
        '
        Me.ToolStripMenuItem98.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FascieArrotondamentiPrezzoToolStripMenuItem, Me.VettoriToolStripMenuItem, Me.CategorieToolStripMenuItem, Me.AziendeToolStripMenuItem, Me.BancheToolStripMenuItem, Me.ComuniToolStripMenuItem, Me.StringhePerVenditaToolStripMenuItem, Me.ParametriStringheToolStripMenuItem, Me.TipoDocumentoPartitarioToolStripMenuItem, Me.NomiMagazziniToolStripMenuItem, Me.StringheRicevitoEConsegnatoToolStripMenuItem})
        Me.ToolStripMenuItem98.Name = "ToolStripMenuItem98"
        Me.ToolStripMenuItem98.Size = New System.Drawing.Size(222, 22)
        Me.ToolStripMenuItem98.Text = "Tabelle varie"
        '
        'FascieArrotondamentiPrezzoToolStripMenuItem
        '
        Me.FascieArrotondamentiPrezzoToolStripMenuItem.Name = "FascieArrotondamentiPrezzoToolStripMenuItem"
        Me.FascieArrotondamentiPrezzoToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.FascieArrotondamentiPrezzoToolStripMenuItem.Text = "Fasce arrotondamenti prezzi"
        '
        'VettoriToolStripMenuItem
        '
        Me.VettoriToolStripMenuItem.Name = "VettoriToolStripMenuItem"
        Me.VettoriToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.VettoriToolStripMenuItem.Text = "Vettori"
        '
        'CategorieToolStripMenuItem
        '
        Me.CategorieToolStripMenuItem.Name = "CategorieToolStripMenuItem"
        Me.CategorieToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.CategorieToolStripMenuItem.Text = "Categorie"
        '
        'AziendeToolStripMenuItem
        '
        Me.AziendeToolStripMenuItem.Name = "AziendeToolStripMenuItem"
        Me.AziendeToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.AziendeToolStripMenuItem.Text = "Aziende"
        '
        'BancheToolStripMenuItem
        '
        Me.BancheToolStripMenuItem.Name = "BancheToolStripMenuItem"
        Me.BancheToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.BancheToolStripMenuItem.Text = "Banche"
        '
        'ComuniToolStripMenuItem
        '
        Me.ComuniToolStripMenuItem.Name = "ComuniToolStripMenuItem"
        Me.ComuniToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.ComuniToolStripMenuItem.Text = "Comuni"
        '
        'StringhePerVenditaToolStripMenuItem
        '
        Me.StringhePerVenditaToolStripMenuItem.Name = "StringhePerVenditaToolStripMenuItem"
        Me.StringhePerVenditaToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.StringhePerVenditaToolStripMenuItem.Text = "Stringhe per vendita"
        '
        'ParametriStringheToolStripMenuItem
        '
        Me.ParametriStringheToolStripMenuItem.Name = "ParametriStringheToolStripMenuItem"
        Me.ParametriStringheToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.ParametriStringheToolStripMenuItem.Text = "Parametri stringhe"
        '
        'TipoDocumentoPartitarioToolStripMenuItem
        '
        Me.TipoDocumentoPartitarioToolStripMenuItem.Name = "TipoDocumentoPartitarioToolStripMenuItem"
        Me.TipoDocumentoPartitarioToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.TipoDocumentoPartitarioToolStripMenuItem.Text = "Tipo documento partitario"
        '
        'NomiMagazziniToolStripMenuItem
        '
        Me.NomiMagazziniToolStripMenuItem.Name = "NomiMagazziniToolStripMenuItem"
        Me.NomiMagazziniToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.NomiMagazziniToolStripMenuItem.Text = "Nomi magazzini"
        '
        'StringheRicevitoEConsegnatoToolStripMenuItem
        '
        Me.StringheRicevitoEConsegnatoToolStripMenuItem.Name = "StringheRicevitoEConsegnatoToolStripMenuItem"
        Me.StringheRicevitoEConsegnatoToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.StringheRicevitoEConsegnatoToolStripMenuItem.Text = "Stringhe Ricevuto e Consegnato"
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem24, Me.ViaFTPToolStripMenuItem, Me.ToolStripMenuItem86, Me.ToolStripMenuItem21, Me.ViaFileToolStripMenuItem, Me.SitoWebDownloadToolStripMenuItem})
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Size = New System.Drawing.Size(222, 22)
        Me.ToolStripMenuItem34.Text = "Aggiorna Tabacchi"
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(175, 22)
        Me.ToolStripMenuItem24.Text = "Via Tabacchi.zip"
        '
        'ViaFTPToolStripMenuItem
        '
        Me.ViaFTPToolStripMenuItem.Name = "ViaFTPToolStripMenuItem"
        Me.ViaFTPToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ViaFTPToolStripMenuItem.Text = "Via FTP mdb"
        '
        'ToolStripMenuItem86
        '
        Me.ToolStripMenuItem86.Name = "ToolStripMenuItem86"
        Me.ToolStripMenuItem86.Size = New System.Drawing.Size(175, 22)
        Me.ToolStripMenuItem86.Text = "Via file mdb"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(175, 22)
        Me.ToolStripMenuItem21.Text = "Via FTP Excel"
        '
        'ViaFileToolStripMenuItem
        '
        Me.ViaFileToolStripMenuItem.Name = "ViaFileToolStripMenuItem"
        Me.ViaFileToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ViaFileToolStripMenuItem.Text = "Via File Excel"
        '
        'SitoWebDownloadToolStripMenuItem
        '
        Me.SitoWebDownloadToolStripMenuItem.Name = "SitoWebDownloadToolStripMenuItem"
        Me.SitoWebDownloadToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.SitoWebDownloadToolStripMenuItem.Text = "Sito web download"
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(222, 22)
        Me.ToolStripMenuItem25.Text = "Utenti"
        '
        'ModuloFatturaReportToolStripMenuItem
        '
        Me.ModuloFatturaReportToolStripMenuItem.Name = "ModuloFatturaReportToolStripMenuItem"
        Me.ModuloFatturaReportToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.ModuloFatturaReportToolStripMenuItem.Text = "Modulo fattura report"
        '
        'ModuloFatturaToolStripMenuItem
        '
        Me.ModuloFatturaToolStripMenuItem.Name = "ModuloFatturaToolStripMenuItem"
        Me.ModuloFatturaToolStripMenuItem.Size = New System.Drawing.Size(222, 22)
        Me.ModuloFatturaToolStripMenuItem.Text = "Modulo fattura"
        '
        'ServizioToolStrip
        '
        Me.ServizioToolStrip.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem55, Me.ParametriToolStripMenuItem, Me.ToolStripMenuItem5, Me.ToolStripMenuItem54, Me.ToolStripMenuItem57, Me.ToolStripMenuItem92, Me.ToolStripSeparator10, Me.ToolStripMenuItem3, Me.ToolStripMenuItem60, Me.InvioEmailToolStripMenuItem, Me.ToolStripMenuItem28, Me.ToolStripMenuServizio, Me.ToolStripMenuItem62, Me.ToolStripSeparator7, Me.ToolStripMenuItem39, Me.ToolStripMenuItem30})
        Me.ServizioToolStrip.Name = "ServizioToolStrip"
        Me.ServizioToolStrip.Size = New System.Drawing.Size(59, 20)
        Me.ServizioToolStrip.Text = "Servizio"
        '
        'ToolStripMenuItem55
        '
        Me.ToolStripMenuItem55.Name = "ToolStripMenuItem55"
        Me.ToolStripMenuItem55.Size = New System.Drawing.Size(206, 22)
        Me.ToolStripMenuItem55.Text = "Aggiornamento software"
        '
        'ParametriToolStripMenuItem
        '
        Me.ParametriToolStripMenuItem.Name = "ParametriToolStripMenuItem"
        Me.ParametriToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ParametriToolStripMenuItem.Text = "Adegua archivi"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(206, 22)
        Me.ToolStripMenuItem5.Text = "Elimina null"
        '
        'ToolStripMenuItem57
        '
        Me.ToolStripMenuItem57.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OrderCardLibrarydllToolStripMenuItem, Me.ToolStripMenuItem88, Me.ToolStripMenuItem59, Me.ReportFatturaToolStripMenuItem, Me.ToolStripMenuItem58, Me.ReportSchedaRiparazioniToolStripMenuItem, Me.ToolStripMenuItem4, Me.ToolStripSeparator11, Me.ApriPercorsoSoftwareToolStripMenuItem})
        Me.ToolStripMenuItem57.Name = "ToolStripMenuItem57"
        Me.ToolStripMenuItem57.Size = New System.Drawing.Size(206, 22)
        Me.ToolStripMenuItem57.Text = "Download library"
        '
        'OrderCardLibrarydllToolStripMenuItem
        '
        Me.OrderCardLibrarydllToolStripMenuItem.Name = "OrderCardLibrarydllToolStripMenuItem"
        Me.OrderCardLibrarydllToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.OrderCardLibrarydllToolStripMenuItem.Text = "Componenti DLL"
        '
        'ToolStripMenuItem88
        '
        Me.ToolStripMenuItem88.Name = "ToolStripMenuItem88"
        Me.ToolStripMenuItem88.Size = New System.Drawing.Size(214, 22)
        Me.ToolStripMenuItem88.Text = "Catalogo Html"
        '
        'ToolStripMenuItem59
        '
        Me.ToolStripMenuItem59.Name = "ToolStripMenuItem59"
        Me.ToolStripMenuItem59.Size = New System.Drawing.Size(214, 22)
        Me.ToolStripMenuItem59.Text = "Mysqldump Mysql"
        '
        'ReportFatturaToolStripMenuItem
        '
        Me.ReportFatturaToolStripMenuItem.Name = "ReportFatturaToolStripMenuItem"
        Me.ReportFatturaToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ReportFatturaToolStripMenuItem.Text = "Report fattura"
        '
        'ToolStripMenuItem58
        '
        Me.ToolStripMenuItem58.Name = "ToolStripMenuItem58"
        Me.ToolStripMenuItem58.Size = New System.Drawing.Size(214, 22)
        Me.ToolStripMenuItem58.Text = "Report sollecito"
        '
        'ReportSchedaRiparazioniToolStripMenuItem
        '
        Me.ReportSchedaRiparazioniToolStripMenuItem.Name = "ReportSchedaRiparazioniToolStripMenuItem"
        Me.ReportSchedaRiparazioniToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ReportSchedaRiparazioniToolStripMenuItem.Text = "Report scheda riparazioni"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(214, 22)
        Me.ToolStripMenuItem4.Text = "Import Tcomuni"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(211, 6)
        '
        'ApriPercorsoSoftwareToolStripMenuItem
        '
        Me.ApriPercorsoSoftwareToolStripMenuItem.Name = "ApriPercorsoSoftwareToolStripMenuItem"
        Me.ApriPercorsoSoftwareToolStripMenuItem.Size = New System.Drawing.Size(214, 22)
        Me.ApriPercorsoSoftwareToolStripMenuItem.Text = "Apri percorso applicazione"
        '
        'ToolStripMenuItem92
        '
        Me.ToolStripMenuItem92.Name = "ToolStripMenuItem92"
        Me.ToolStripMenuItem92.Size = New System.Drawing.Size(206, 22)
        Me.ToolStripMenuItem92.Text = "Anydesk"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(203, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(206, 22)
        Me.ToolStripMenuItem3.Text = "Avanzate"
        '
        'ToolStripMenuItem60
        '
        Me.ToolStripMenuItem60.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TrasmettiElencoArticoliECRToolStripMenuItem, Me.TestEcrXOnXoffToolStripMenuItem})
        Me.ToolStripMenuItem60.Name = "ToolStripMenuItem60"
        Me.ToolStripMenuItem60.Size = New System.Drawing.Size(206, 22)
        Me.ToolStripMenuItem60.Text = "Gestione Ecr"
        '
        'TrasmettiElencoArticoliECRToolStripMenuItem
        '
        Me.TrasmettiElencoArticoliECRToolStripMenuItem.Name = "TrasmettiElencoArticoliECRToolStripMenuItem"
        Me.TrasmettiElencoArticoliECRToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.TrasmettiElencoArticoliECRToolStripMenuItem.Text = "Trasmetti elenco articoli ECR"
        '
        'TestEcrXOnXoffToolStripMenuItem
        '
        Me.TestEcrXOnXoffToolStripMenuItem.Name = "TestEcrXOnXoffToolStripMenuItem"
        Me.TestEcrXOnXoffToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.TestEcrXOnXoffToolStripMenuItem.Text = "Test Ecr XonXoff"
        '
        'InvioEmailToolStripMenuItem
        '
        Me.InvioEmailToolStripMenuItem.Name = "InvioEmailToolStripMenuItem"
        Me.InvioEmailToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.InvioEmailToolStripMenuItem.Text = "Invio Email"
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(206, 22)
        Me.ToolStripMenuItem28.Text = "Import listini"
        '
        'ToolStripMenuServizio
        '
        Me.ToolStripMenuServizio.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem38, Me.ToolStripSeparator9, Me.ToolStripMenuItem53, Me.ToolStripMenuItem40, Me.ToolStripMenuItem31, Me.ToolStripMenuItem27, Me.ToolStripMenuItem89, Me.ToolStripMenuItem41, Me.ToolStripMenuItem49, Me.ToolStripMenuItem85, Me.ToolStripMenuItem50, Me.ToolStripMenuItem8, Me.ToolStripMenuItem23, Me.ConversioneCodiciIvaToolStripMenuItem, Me.ToolStripMenuItem47, Me.ToolStripMenuItem96, Me.ToolStripMenuItem29, Me.ToolStripMenuItem35, Me.ToolStripMenuItem42, Me.ToolStripMenuItem71, Me.ToolStripMenuItem72, Me.ToolStripMenuItem75, Me.ToolStripMenuItem22, Me.ToolStripMenuItem33, Me.ToolStripMenuItem93, Me.ToolStripMenuItem51, Me.ToolStripMenuItem48, Me.ImportArticoliDaFileDiTestoToolStripMenuItem, Me.ToolStripMenuItem84, Me.ToolStripSeparator5, Me.ToolStripSeparator8, Me.EseguiSelectToolStripMenuItem})
        Me.ToolStripMenuServizio.Name = "ToolStripMenuServizio"
        Me.ToolStripMenuServizio.Size = New System.Drawing.Size(206, 22)
        Me.ToolStripMenuServizio.Text = "Macro su archivi"
        '
        'ToolStripMenuItem38
        '
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem38.Text = "Chiusura contabile di magazzino"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(327, 6)
        '
        'ToolStripMenuItem53
        '
        Me.ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        Me.ToolStripMenuItem53.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem53.Text = "Rendi non visibili gli articoli non movimentari"
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem40.Text = "Elimina articoli non visibili"
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem31.Text = "Converti database da Ver. B a N"
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem27.Text = "Elimina articoli a 0"
        '
        'ToolStripMenuItem89
        '
        Me.ToolStripMenuItem89.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PulisciDescrizioniDaAcaratteriSpecialiToolStripMenuItem, Me.EliminaArticoliA0ToolStripMenuItem, Me.ToolStripMenuItem91})
        Me.ToolStripMenuItem89.Name = "ToolStripMenuItem89"
        Me.ToolStripMenuItem89.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem89.Text = "Macro su articoli"
        '
        'PulisciDescrizioniDaAcaratteriSpecialiToolStripMenuItem
        '
        Me.PulisciDescrizioniDaAcaratteriSpecialiToolStripMenuItem.Name = "PulisciDescrizioniDaAcaratteriSpecialiToolStripMenuItem"
        Me.PulisciDescrizioniDaAcaratteriSpecialiToolStripMenuItem.Size = New System.Drawing.Size(271, 22)
        Me.PulisciDescrizioniDaAcaratteriSpecialiToolStripMenuItem.Text = "Pulisci descrizioni da caratteri speciali"
        '
        'EliminaArticoliA0ToolStripMenuItem
        '
        Me.EliminaArticoliA0ToolStripMenuItem.Name = "EliminaArticoliA0ToolStripMenuItem"
        Me.EliminaArticoliA0ToolStripMenuItem.Size = New System.Drawing.Size(271, 22)
        Me.EliminaArticoliA0ToolStripMenuItem.Text = "Elimina articoli a 0"
        '
        'ToolStripMenuItem91
        '
        Me.ToolStripMenuItem91.Name = "ToolStripMenuItem91"
        Me.ToolStripMenuItem91.Size = New System.Drawing.Size(271, 22)
        Me.ToolStripMenuItem91.Text = "5"
        '
        'ToolStripMenuItem41
        '
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem41.Text = "Allinea sconto in storico"
        '
        'ToolStripMenuItem49
        '
        Me.ToolStripMenuItem49.Name = "ToolStripMenuItem49"
        Me.ToolStripMenuItem49.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem49.Text = "Allinea segno in storico"
        '
        'ToolStripMenuItem85
        '
        Me.ToolStripMenuItem85.Name = "ToolStripMenuItem85"
        Me.ToolStripMenuItem85.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem85.Text = "Allinea numeri fattura al formato zeri"
        '
        'ToolStripMenuItem50
        '
        Me.ToolStripMenuItem50.Name = "ToolStripMenuItem50"
        Me.ToolStripMenuItem50.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem50.Text = "Adegua partitario alle migliaia"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem8.Text = "Riduzione delle immagini"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem23.Text = "Lettura Listino Metel"
        '
        'ConversioneCodiciIvaToolStripMenuItem
        '
        Me.ConversioneCodiciIvaToolStripMenuItem.Name = "ConversioneCodiciIvaToolStripMenuItem"
        Me.ConversioneCodiciIvaToolStripMenuItem.Size = New System.Drawing.Size(330, 22)
        Me.ConversioneCodiciIvaToolStripMenuItem.Text = "Conversione codici iva"
        '
        'ToolStripMenuItem47
        '
        Me.ToolStripMenuItem47.Name = "ToolStripMenuItem47"
        Me.ToolStripMenuItem47.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem47.Text = "Porta a 1 le quantità fuori limite in lista vendita"
        '
        'ToolStripMenuItem96
        '
        Me.ToolStripMenuItem96.Name = "ToolStripMenuItem96"
        Me.ToolStripMenuItem96.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem96.Text = "Adegua ricariche fisse"
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem29.Text = "Adegua le tabelle per ORM"
        '
        'ToolStripMenuItem35
        '
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem35.Text = "Porta a zero le esistenze"
        '
        'ToolStripMenuItem42
        '
        Me.ToolStripMenuItem42.Name = "ToolStripMenuItem42"
        Me.ToolStripMenuItem42.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem42.Text = "Porta zero le esistenze negative"
        '
        'ToolStripMenuItem71
        '
        Me.ToolStripMenuItem71.Name = "ToolStripMenuItem71"
        Me.ToolStripMenuItem71.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem71.Text = "Porta a zero il Prezzo Intero su scontrino  articolo"
        '
        'ToolStripMenuItem72
        '
        Me.ToolStripMenuItem72.Name = "ToolStripMenuItem72"
        Me.ToolStripMenuItem72.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem72.Text = "Porta a zero il Prezzo Fidelity"
        '
        'ToolStripMenuItem75
        '
        Me.ToolStripMenuItem75.Name = "ToolStripMenuItem75"
        Me.ToolStripMenuItem75.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem75.Text = "Ricerca anomalie bar-code"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem22.Text = "Assegna bar-code"
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem33.Text = "Adegua bar-code"
        '
        'ToolStripMenuItem93
        '
        Me.ToolStripMenuItem93.Name = "ToolStripMenuItem93"
        Me.ToolStripMenuItem93.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem93.Text = "ToolStripMenuItem93"
        '
        'ToolStripMenuItem51
        '
        Me.ToolStripMenuItem51.Name = "ToolStripMenuItem51"
        Me.ToolStripMenuItem51.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem51.Text = "Gestione record"
        '
        'ToolStripMenuItem48
        '
        Me.ToolStripMenuItem48.Name = "ToolStripMenuItem48"
        Me.ToolStripMenuItem48.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem48.Text = "Import da Spring"
        '
        'ImportArticoliDaFileDiTestoToolStripMenuItem
        '
        Me.ImportArticoliDaFileDiTestoToolStripMenuItem.Name = "ImportArticoliDaFileDiTestoToolStripMenuItem"
        Me.ImportArticoliDaFileDiTestoToolStripMenuItem.Size = New System.Drawing.Size(330, 22)
        Me.ImportArticoliDaFileDiTestoToolStripMenuItem.Text = "Import articoli da file list0000.lis"
        '
        'ToolStripMenuItem84
        '
        Me.ToolStripMenuItem84.Name = "ToolStripMenuItem84"
        Me.ToolStripMenuItem84.Size = New System.Drawing.Size(330, 22)
        Me.ToolStripMenuItem84.Text = "Import da Jesa"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(327, 6)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(327, 6)
        '
        'EseguiSelectToolStripMenuItem
        '
        Me.EseguiSelectToolStripMenuItem.Name = "EseguiSelectToolStripMenuItem"
        Me.EseguiSelectToolStripMenuItem.Size = New System.Drawing.Size(330, 22)
        Me.EseguiSelectToolStripMenuItem.Text = "Esegui Select"
        '
        'ToolStripMenuItem62
        '
        Me.ToolStripMenuItem62.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem61, Me.ToolStripMenuItem95, Me.ToolStripSeparator12, Me.AzzeraTuttiToolStripMenuItem, Me.AzzeraArchivioVenditaAcquistoToolStripMenuItem, Me.AzzeraStoricoToolStripMenuItem, Me.ToolStripMenuItem70, Me.ToolStripMenuItem2, Me.AzzeraPartitarioToolStripMenuItem, Me.ToolStripMenuItem64, Me.ToolStripSeparator13, Me.DuplicaArchivioToolStripMenuItem, Me.ToolStripMenuItem97, Me.ToolStripMenuItem74, Me.ToolStripMenuItem76, Me.ParametriToolStripMenuItem1, Me.XxxxxToolStripMenuItem})
        Me.ToolStripMenuItem62.Name = "ToolStripMenuItem62"
        Me.ToolStripMenuItem62.Size = New System.Drawing.Size(206, 22)
        Me.ToolStripMenuItem62.Text = "Altre macro"
        '
        'ToolStripMenuItem61
        '
        Me.ToolStripMenuItem61.Name = "ToolStripMenuItem61"
        Me.ToolStripMenuItem61.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItem61.Text = "Ripara tabelle"
        '
        'ToolStripMenuItem95
        '
        Me.ToolStripMenuItem95.Name = "ToolStripMenuItem95"
        Me.ToolStripMenuItem95.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItem95.Text = "Aggiorna software Drive"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(246, 6)
        '
        'AzzeraTuttiToolStripMenuItem
        '
        Me.AzzeraTuttiToolStripMenuItem.Name = "AzzeraTuttiToolStripMenuItem"
        Me.AzzeraTuttiToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.AzzeraTuttiToolStripMenuItem.Text = "Azzera tutto"
        '
        'AzzeraArchivioVenditaAcquistoToolStripMenuItem
        '
        Me.AzzeraArchivioVenditaAcquistoToolStripMenuItem.Name = "AzzeraArchivioVenditaAcquistoToolStripMenuItem"
        Me.AzzeraArchivioVenditaAcquistoToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.AzzeraArchivioVenditaAcquistoToolStripMenuItem.Text = "Azzera archivio vendita/Acquisto"
        '
        'AzzeraStoricoToolStripMenuItem
        '
        Me.AzzeraStoricoToolStripMenuItem.Name = "AzzeraStoricoToolStripMenuItem"
        Me.AzzeraStoricoToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.AzzeraStoricoToolStripMenuItem.Text = "Azzera storico movimenti"
        '
        'ToolStripMenuItem70
        '
        Me.ToolStripMenuItem70.Name = "ToolStripMenuItem70"
        Me.ToolStripMenuItem70.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItem70.Text = "Azzera archivio documenti"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AzzeraAppuntamentiToolStripMenuItem})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItem2.Text = "Azzera..."
        '
        'AzzeraAppuntamentiToolStripMenuItem
        '
        Me.AzzeraAppuntamentiToolStripMenuItem.Name = "AzzeraAppuntamentiToolStripMenuItem"
        Me.AzzeraAppuntamentiToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.AzzeraAppuntamentiToolStripMenuItem.Text = "Azzera appuntamenti"
        '
        'AzzeraPartitarioToolStripMenuItem
        '
        Me.AzzeraPartitarioToolStripMenuItem.Name = "AzzeraPartitarioToolStripMenuItem"
        Me.AzzeraPartitarioToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.AzzeraPartitarioToolStripMenuItem.Text = "Azzera partitario"
        '
        'ToolStripMenuItem64
        '
        Me.ToolStripMenuItem64.Name = "ToolStripMenuItem64"
        Me.ToolStripMenuItem64.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItem64.Text = "Azzera valori default"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(246, 6)
        '
        'DuplicaArchivioToolStripMenuItem
        '
        Me.DuplicaArchivioToolStripMenuItem.Name = "DuplicaArchivioToolStripMenuItem"
        Me.DuplicaArchivioToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.DuplicaArchivioToolStripMenuItem.Text = "Duplica schema"
        '
        'ToolStripMenuItem97
        '
        Me.ToolStripMenuItem97.Name = "ToolStripMenuItem97"
        Me.ToolStripMenuItem97.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItem97.Text = "Aggiorna FTP EXE"
        '
        'ToolStripMenuItem74
        '
        Me.ToolStripMenuItem74.Name = "ToolStripMenuItem74"
        Me.ToolStripMenuItem74.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItem74.Text = "Accoding"
        '
        'ToolStripMenuItem76
        '
        Me.ToolStripMenuItem76.Name = "ToolStripMenuItem76"
        Me.ToolStripMenuItem76.Size = New System.Drawing.Size(249, 22)
        Me.ToolStripMenuItem76.Text = "Soap"
        '
        'ParametriToolStripMenuItem1
        '
        Me.ParametriToolStripMenuItem1.Name = "ParametriToolStripMenuItem1"
        Me.ParametriToolStripMenuItem1.Size = New System.Drawing.Size(249, 22)
        Me.ParametriToolStripMenuItem1.Text = "Parametri "
        '
        'XxxxxToolStripMenuItem
        '
        Me.XxxxxToolStripMenuItem.Name = "XxxxxToolStripMenuItem"
        Me.XxxxxToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.XxxxxToolStripMenuItem.Text = "xxxxx"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(203, 6)
        '
        'ToolStripMenuItem39
        '
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Size = New System.Drawing.Size(206, 22)
        Me.ToolStripMenuItem39.Text = "Ip pubblico/privato"
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(206, 22)
        Me.ToolStripMenuItem30.Text = "Attivazione software"
        '
        'ToolStripMenuItem56
        '
        Me.ToolStripMenuItem56.Name = "ToolStripMenuItem56"
        Me.ToolStripMenuItem56.Size = New System.Drawing.Size(24, 20)
        Me.ToolStripMenuItem56.Text = "?"
        '
        'ToolStripMenuItem78
        '
        Me.ToolStripMenuItem78.Name = "ToolStripMenuItem78"
        Me.ToolStripMenuItem78.Size = New System.Drawing.Size(28, 20)
        Me.ToolStripMenuItem78.Text = "..."
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ACROBAT.png")
        Me.ImageList1.Images.SetKeyName(1, "ADOBE.png")
        Me.ImageList1.Images.SetKeyName(2, "ADOBEO.png")
        Me.ImageList1.Images.SetKeyName(3, "AFTER EFFECTS.png")
        Me.ImageList1.Images.SetKeyName(4, "BRYCE 5.png")
        Me.ImageList1.Images.SetKeyName(5, "DESIGN.png")
        Me.ImageList1.Images.SetKeyName(6, "DIGITAL VIDEOA.png")
        Me.ImageList1.Images.SetKeyName(7, "DIGITAL VIDEOB.png")
        Me.ImageList1.Images.SetKeyName(8, "DIMENSIONS.png")
        Me.ImageList1.Images.SetKeyName(9, "DIRECTOR.png")
        Me.ImageList1.Images.SetKeyName(10, "DREAMWEAVER 4.png")
        Me.ImageList1.Images.SetKeyName(11, "FIREWORKS.png")
        Me.ImageList1.Images.SetKeyName(12, "FLASH 5.png")
        Me.ImageList1.Images.SetKeyName(13, "FREEHANDA.png")
        Me.ImageList1.Images.SetKeyName(14, "FREEHANDB.png")
        Me.ImageList1.Images.SetKeyName(15, "FREEHANDC.png")
        Me.ImageList1.Images.SetKeyName(16, "GO LIVE 5.png")
        Me.ImageList1.Images.SetKeyName(17, "GO LIVEA.png")
        Me.ImageList1.Images.SetKeyName(18, "GO LIVEB.png")
        Me.ImageList1.Images.SetKeyName(19, "GO LIVEC.png")
        Me.ImageList1.Images.SetKeyName(20, "GO LIVEO.png")
        Me.ImageList1.Images.SetKeyName(21, "ILLUSTRATORA.png")
        Me.ImageList1.Images.SetKeyName(22, "ILLUSTRATORB.png")
        Me.ImageList1.Images.SetKeyName(23, "ILLUSTRATORO.png")
        Me.ImageList1.Images.SetKeyName(24, "IN DESIGN.png")
        Me.ImageList1.Images.SetKeyName(25, "IN DESIGNO.png")
        Me.ImageList1.Images.SetKeyName(26, "KPT 6.png")
        Me.ImageList1.Images.SetKeyName(27, "LIVE MOTION.png")
        Me.ImageList1.Images.SetKeyName(28, "LIVE PICTURE.png")
        Me.ImageList1.Images.SetKeyName(29, "MACROMEDIA.png")
        Me.ImageList1.Images.SetKeyName(30, "NETSCAPE.png")
        Me.ImageList1.Images.SetKeyName(31, "NORTON ANTIVIRUS.png")
        Me.ImageList1.Images.SetKeyName(32, "NORTON SYSTEMWORK.png")
        Me.ImageList1.Images.SetKeyName(33, "PAGE MAKER.png")
        Me.ImageList1.Images.SetKeyName(34, "PAGE MAKERO.png")
        Me.ImageList1.Images.SetKeyName(35, "PAINTER 6.png")
        Me.ImageList1.Images.SetKeyName(36, "PAINTER 7.png")
        Me.ImageList1.Images.SetKeyName(37, "PHOTOSHOP 6.png")
        Me.ImageList1.Images.SetKeyName(38, "PHOTOSHOP 7 PLUGIN.png")
        Me.ImageList1.Images.SetKeyName(39, "PHOTOSHOP 7.png")
        Me.ImageList1.Images.SetKeyName(40, "PHOTOSHOP EL.png")
        Me.ImageList1.Images.SetKeyName(41, "PHOTOSHOP PLUGIN.png")
        Me.ImageList1.Images.SetKeyName(42, "PHOTOSHOPO.png")
        Me.ImageList1.Images.SetKeyName(43, "POSER 4.png")
        Me.ImageList1.Images.SetKeyName(44, "PREMIERE.png")
        Me.ImageList1.Images.SetKeyName(45, "PUBLISHING.png")
        Me.ImageList1.Images.SetKeyName(46, "STRATA 3D.png")
        Me.ImageList1.Images.SetKeyName(47, "STRATA STUDIO PRO.png")
        Me.ImageList1.Images.SetKeyName(48, "WEB.png")
        '
        'griglia
        '
        Me.griglia.AllowUserToAddRows = False
        Me.griglia.AllowUserToDeleteRows = False
        Me.griglia.AllowUserToOrderColumns = True
        Me.griglia.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightCyan
        Me.griglia.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.griglia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.griglia.DefaultCellStyle = DataGridViewCellStyle3
        Me.griglia.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.griglia.Location = New System.Drawing.Point(581, 33)
        Me.griglia.Name = "griglia"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.griglia.RowHeadersVisible = False
        Me.griglia.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.griglia.Size = New System.Drawing.Size(334, 524)
        Me.griglia.TabIndex = 48
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton4, Me.ToolStripButton2, Me.ToolStripButton7, Me.ToolStripButton5, Me.ToolStripButton9, Me.ToolStripButton6, Me.ToolStripButton12, Me.ToolStripButton1, Me.ToolStripButton11, Me.ToolStripButton8, Me.ToolStripButton10, Me.ToolStripButton3, Me.lbl_annocontabile})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip2.Location = New System.Drawing.Point(-2, 33)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(170, 636)
        Me.ToolStrip2.Stretch = True
        Me.ToolStrip2.TabIndex = 47
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ToolStripButton4.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(168, 36)
        Me.ToolStripButton4.Text = "Scarico-Emissione doc."
        Me.ToolStripButton4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ToolStripButton2.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(168, 36)
        Me.ToolStripButton2.Text = "Carico"
        Me.ToolStripButton2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ToolStripButton7.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(168, 36)
        Me.ToolStripButton7.Text = "Inventario/Listini"
        Me.ToolStripButton7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ToolStripButton5.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(168, 36)
        Me.ToolStripButton5.Text = "Contabilità PD"
        Me.ToolStripButton5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ToolStripButton9.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(168, 36)
        Me.ToolStripButton9.Text = "Primanota semplice"
        Me.ToolStripButton9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ToolStripButton6.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(168, 36)
        Me.ToolStripButton6.Text = "Storico movimenti"
        Me.ToolStripButton6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ToolStripButton12.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton12.Image = CType(resources.GetObject("ToolStripButton12.Image"), System.Drawing.Image)
        Me.ToolStripButton12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(168, 36)
        Me.ToolStripButton12.Text = "Partitario"
        Me.ToolStripButton12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ToolStripButton1.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(168, 36)
        Me.ToolStripButton1.Text = "Gestione preventivi"
        Me.ToolStripButton1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ToolStripButton11.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), System.Drawing.Image)
        Me.ToolStripButton11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(168, 36)
        Me.ToolStripButton11.Text = "Gestione ordini"
        Me.ToolStripButton11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ToolStripButton8.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(168, 36)
        Me.ToolStripButton8.Text = "Archivio documenti"
        Me.ToolStripButton8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ToolStripButton10.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(168, 36)
        Me.ToolStripButton10.Text = "Copia di sicurezza"
        Me.ToolStripButton10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ToolStripButton3.ForeColor = System.Drawing.Color.White
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(168, 36)
        Me.ToolStripButton3.Text = "Uscita"
        Me.ToolStripButton3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_annocontabile
        '
        Me.lbl_annocontabile.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_annocontabile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.lbl_annocontabile.Font = New System.Drawing.Font("Segoe UI", 15.0!)
        Me.lbl_annocontabile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_annocontabile.Name = "lbl_annocontabile"
        Me.lbl_annocontabile.Size = New System.Drawing.Size(168, 28)
        Me.lbl_annocontabile.Text = "Anno contabile"
        Me.lbl_annocontabile.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.Location = New System.Drawing.Point(171, 33)
        Me.MonthCalendar1.MaxSelectionCount = 1
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.TabIndex = 46
        '
        'Chart2
        '
        Me.Chart2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Chart2.BackGradientStyle = System.Windows.Forms.DataVisualization.Charting.GradientStyle.TopBottom
        Me.Chart2.BackSecondaryColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        ChartArea1.Name = "ChartArea1"
        Me.Chart2.ChartAreas.Add(ChartArea1)
        Legend1.Name = "Legend1"
        Me.Chart2.Legends.Add(Legend1)
        Me.Chart2.Location = New System.Drawing.Point(400, 33)
        Me.Chart2.Name = "Chart2"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.Chart2.Series.Add(Series1)
        Me.Chart2.Size = New System.Drawing.Size(175, 162)
        Me.Chart2.TabIndex = 50
        Me.Chart2.Text = "Chart2"
        '
        'RigaBassaIntestazione
        '
        Me.RigaBassaIntestazione.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RigaBassaIntestazione.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.RigaBassaIntestazione.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RigaBassaIntestazione.ForeColor = System.Drawing.Color.White
        Me.RigaBassaIntestazione.Location = New System.Drawing.Point(-3, 560)
        Me.RigaBassaIntestazione.Name = "RigaBassaIntestazione"
        Me.RigaBassaIntestazione.Size = New System.Drawing.Size(918, 24)
        Me.RigaBassaIntestazione.TabIndex = 51
        '
        'rigabassanarticoli
        '
        Me.rigabassanarticoli.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rigabassanarticoli.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.rigabassanarticoli.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rigabassanarticoli.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rigabassanarticoli.ForeColor = System.Drawing.Color.White
        Me.rigabassanarticoli.Location = New System.Drawing.Point(652, 560)
        Me.rigabassanarticoli.Name = "rigabassanarticoli"
        Me.rigabassanarticoli.Size = New System.Drawing.Size(129, 24)
        Me.rigabassanarticoli.TabIndex = 52
        Me.rigabassanarticoli.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(171, 201)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(404, 14)
        Me.ProgressBar1.TabIndex = 53
        '
        'lbl_dataora
        '
        Me.lbl_dataora.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_dataora.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lbl_dataora.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_dataora.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_dataora.ForeColor = System.Drawing.Color.White
        Me.lbl_dataora.Location = New System.Drawing.Point(787, 560)
        Me.lbl_dataora.Name = "lbl_dataora"
        Me.lbl_dataora.Size = New System.Drawing.Size(128, 24)
        Me.lbl_dataora.TabIndex = 54
        Me.lbl_dataora.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grigliascadenze
        '
        Me.grigliascadenze.AllowUserToAddRows = False
        Me.grigliascadenze.AllowUserToDeleteRows = False
        Me.grigliascadenze.AllowUserToOrderColumns = True
        Me.grigliascadenze.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.LightCyan
        Me.grigliascadenze.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grigliascadenze.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliascadenze.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grigliascadenze.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grigliascadenze.DefaultCellStyle = DataGridViewCellStyle7
        Me.grigliascadenze.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grigliascadenze.Location = New System.Drawing.Point(171, 221)
        Me.grigliascadenze.Name = "grigliascadenze"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grigliascadenze.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grigliascadenze.RowHeadersVisible = False
        Me.grigliascadenze.Size = New System.Drawing.Size(183, 336)
        Me.grigliascadenze.TabIndex = 55
        Me.grigliascadenze.Visible = False
        '
        'BackgroundWorkerArchivioSuCloud
        '
        Me.BackgroundWorkerArchivioSuCloud.WorkerReportsProgress = True
        '
        'LabelTitolo
        '
        Me.LabelTitolo.BackColor = System.Drawing.Color.Transparent
        Me.LabelTitolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitolo.ForeColor = System.Drawing.Color.Red
        Me.LabelTitolo.Location = New System.Drawing.Point(-2, 545)
        Me.LabelTitolo.Name = "LabelTitolo"
        Me.LabelTitolo.Size = New System.Drawing.Size(167, 39)
        Me.LabelTitolo.TabIndex = 57
        Me.LabelTitolo.Text = "Welvovik"
        Me.LabelTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BackgroundWorkerTerminalinoVecchioSamp
        '
        Me.BackgroundWorkerTerminalinoVecchioSamp.WorkerReportsProgress = True
        '
        'BackgroundWorkerUploadPrestashop
        '
        Me.BackgroundWorkerUploadPrestashop.WorkerReportsProgress = True
        '
        'BackgroundWorkerTerminalinoF8
        '
        Me.BackgroundWorkerTerminalinoF8.WorkerReportsProgress = True
        '
        'ToolStripMenuItem54
        '
        Me.ToolStripMenuItem54.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UploadArchivioSuCloudToolStripMenuItem, Me.MontaSchemaToolStripMenuItem, Me.AggiornaDatabaseSuAltroServerToolStripMenuItem, Me.ListaSchemaToolStripMenuItem, Me.CopiaDiSicurezzaIntegraleToolStripMenuItem, Me.CopiaDiSicurezzaUltimi365GgToolStripMenuItem, Me.CopiaDiSicurezzaSoloStoricoToolStripMenuItem})
        Me.ToolStripMenuItem54.Name = "ToolStripMenuItem54"
        Me.ToolStripMenuItem54.Size = New System.Drawing.Size(206, 22)
        Me.ToolStripMenuItem54.Text = "Database"
        '
        'UploadArchivioSuCloudToolStripMenuItem
        '
        Me.UploadArchivioSuCloudToolStripMenuItem.Name = "UploadArchivioSuCloudToolStripMenuItem"
        Me.UploadArchivioSuCloudToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.UploadArchivioSuCloudToolStripMenuItem.Text = "Upload archivio su cloud"
        '
        'MontaSchemaToolStripMenuItem
        '
        Me.MontaSchemaToolStripMenuItem.Name = "MontaSchemaToolStripMenuItem"
        Me.MontaSchemaToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.MontaSchemaToolStripMenuItem.Text = "Monta schema"
        '
        'AggiornaDatabaseSuAltroServerToolStripMenuItem
        '
        Me.AggiornaDatabaseSuAltroServerToolStripMenuItem.Name = "AggiornaDatabaseSuAltroServerToolStripMenuItem"
        Me.AggiornaDatabaseSuAltroServerToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.AggiornaDatabaseSuAltroServerToolStripMenuItem.Text = "Aggiorna database su altro server"
        '
        'ListaSchemaToolStripMenuItem
        '
        Me.ListaSchemaToolStripMenuItem.Name = "ListaSchemaToolStripMenuItem"
        Me.ListaSchemaToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.ListaSchemaToolStripMenuItem.Text = "Lista schema"
        '
        'CopiaDiSicurezzaUltimi365GgToolStripMenuItem
        '
        Me.CopiaDiSicurezzaUltimi365GgToolStripMenuItem.Name = "CopiaDiSicurezzaUltimi365GgToolStripMenuItem"
        Me.CopiaDiSicurezzaUltimi365GgToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.CopiaDiSicurezzaUltimi365GgToolStripMenuItem.Text = "Copia di sicurezza senza storico"
        '
        'CopiaDiSicurezzaIntegraleToolStripMenuItem
        '
        Me.CopiaDiSicurezzaIntegraleToolStripMenuItem.Name = "CopiaDiSicurezzaIntegraleToolStripMenuItem"
        Me.CopiaDiSicurezzaIntegraleToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.CopiaDiSicurezzaIntegraleToolStripMenuItem.Text = "Copia di sicurezza integrale"
        '
        'CopiaDiSicurezzaSoloStoricoToolStripMenuItem
        '
        Me.CopiaDiSicurezzaSoloStoricoToolStripMenuItem.Name = "CopiaDiSicurezzaSoloStoricoToolStripMenuItem"
        Me.CopiaDiSicurezzaSoloStoricoToolStripMenuItem.Size = New System.Drawing.Size(249, 22)
        Me.CopiaDiSicurezzaSoloStoricoToolStripMenuItem.Text = "Copia di sicurezza solo storico"
        '
        'frmmenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(915, 590)
        Me.Controls.Add(Me.DayView1)
        Me.Controls.Add(Me.LabelTitolo)
        Me.Controls.Add(Me.grigliascadenze)
        Me.Controls.Add(Me.lbl_dataora)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.rigabassanarticoli)
        Me.Controls.Add(Me.RigaBassaIntestazione)
        Me.Controls.Add(Me.Chart2)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.MonthCalendar1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmmenu"
        Me.Text = "Welvovik - Gestione magazzino"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grigliascadenze, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
