Partial Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim Label1 As System.Windows.Forms.Label
        Dim Label3 As System.Windows.Forms.Label
        Dim Label4 As System.Windows.Forms.Label
        Dim Label6 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Dim Label2 As System.Windows.Forms.Label
        Dim Label7 As System.Windows.Forms.Label
        Dim Label8 As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label12 As System.Windows.Forms.Label
        Dim Label14 As System.Windows.Forms.Label
        Dim Label15 As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArticoloscarico))
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ImpostaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem54 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem58 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem59 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.AlCosto = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScaricoFlash = New System.Windows.Forms.ToolStripMenuItem()
        Me.raggruppaVenditeStessoIdarticolo = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanellTouch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListaArticoliStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem53 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolusacoloriingriglia = New System.Windows.Forms.ToolStripMenuItem()
        Me.CodiceABarreInGrigliaScarico = New System.Windows.Forms.ToolStripMenuItem()
        Me.ricaricamediavisibile = New System.Windows.Forms.ToolStripMenuItem()
        Me.inserisciconincolla = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuivati = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImpostaNumeroAltroTerminaleDaVisualizzareToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PulsantiTipoPagamentoTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.SafeMoneyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Giacenza2InGrigliaVendita = New System.Windows.Forms.ToolStripMenuItem()
        Me.soloarticoligiamovimentati = New System.Windows.Forms.ToolStripMenuItem()
        Me.Listadiversoda0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem52 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistroOlioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.EliminaListaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaUltimaRigaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NuovaAnagraficaArticoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RichiamaListaDaArchivioCollegatoVer10ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.InPreventivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem65 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem55 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem56 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem57 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.AggiungiABollettaEsistenteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportDaStoricoScaricoClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportDaCLSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificaSchedaArticoloUltimaRigaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem39 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListaEtichetteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem48 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem66 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem43 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListaArticoliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem38 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem30 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem37 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FatturaDDTFineMeseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CostoDegliArticoliInListaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RapportoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TotaleDelGiornoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripFitofarmaci = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem49 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScontrinoDiCortesiaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaUltimoScontrinoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrecontoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DividiContoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReportRegistratoreCassaSenzaAzzeramentoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AzzeramentoFiscaleRegistratoreCassaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.AperturaCassettoCassaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComandoEcrToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.TipoPagamento1TContanteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipoPagamento3TCartaElettronicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TipoPagamento7TCreditoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemCRAI = New System.Windows.Forms.ToolStripMenuItem()
        Me.InserisciInOrdineCRAIToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StampaEtichetteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UtilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemmaiscf4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem47 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrasformaPrezziAlCostoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IvaInclusaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IvaEsclusaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrasformaPrezziAlPrezzo1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.APrezzo1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.APrezzo2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.APrezzo3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem46 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AumentaDellivaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScorporaIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlPrezzoPrevistoPerIlClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UltimoPrezzoApplicatoAlClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AumentaDiUnaPercentualeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortaAPromozioneTipo0ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortaAPromozioneTipo1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PortaAPromozioneTipo2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrasformaPrezzoAlPrezzoDiListinoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CovertiAllaPrimaUnitàDiMisuraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaRigheConPrezziUgualiAllanagraficaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CambiaTipoPromozionecoloreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.RaggruppaArticoliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerDescrizioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerMovimentazioneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerGiacenzaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.RichiamaListaArticoliDaAltroTerminaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssegnaIdarticoloDaCodiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AssegnaDaListaAdAnagraficaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrezzoDiVenditaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CostoDacquistoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Esistenza1A0ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Esistenza1AQuantitàToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AttivaSafeMoneyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisattivaSafeMoneyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem51 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SafeMoneyAspettaConclusioneTransizione = New System.Windows.Forms.ToolStripMenuItem()
        Me.ServizioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FidelitySottrazionePuntiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem60 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem61 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LeggiPrebollaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem35 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem36 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem44 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem45 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.LeggiXmlFatturaElettronicaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreaAnagraficaDaListaCaricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ListaArticoliInOrdineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EliminaRigaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EliminaTuttoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SchedaAnagraficaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem42 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem62 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem63 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem64 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChiudiColonnaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetColonneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ricerca = New System.Windows.Forms.Button()
        Me.btn_scarico = New System.Windows.Forms.Button()
        Me.btn_fattura = New System.Windows.Forms.Button()
        Me.btn_bolletta = New System.Windows.Forms.Button()
        Me.btn_ddt = New System.Windows.Forms.Button()
        Me.ScontoL = New System.Windows.Forms.Label()
        Me.nav = New System.Windows.Forms.Label()
        Me.Totaleeuro = New System.Windows.Forms.Label()
        Me.Contanti = New System.Windows.Forms.Label()
        Me.Resto = New System.Windows.Forms.Label()
        Me.help = New System.Windows.Forms.Label()
        Me.lbl_prog_d = New System.Windows.Forms.Label()
        Me.Moltiplicatore = New System.Windows.Forms.Label()
        Me.btn_fatturadifferita = New System.Windows.Forms.Button()
        Me.cliente_desc = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.agente_desc = New System.Windows.Forms.Label()
        Me.Totaleivaesclusa = New System.Windows.Forms.Label()
        Me.btn_modificadocumentiemessi = New System.Windows.Forms.Button()
        Me.lbl_Prog_n = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btn_chiudi = New System.Windows.Forms.Button()
        Me.NPrezzo = New System.Windows.Forms.Label()
        Me.codicefiscale = New System.Windows.Forms.Label()
        Me.lbl_totaleprecedente = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.bandiera = New System.Windows.Forms.Label()
        Me.sconto = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.fidelity = New System.Windows.Forms.Label()
        Me.PanelTouch = New System.Windows.Forms.Panel()
        Me.Categoria_0 = New System.Windows.Forms.Button()
        Me.Categoria_1 = New System.Windows.Forms.Button()
        Me.Categoria_2 = New System.Windows.Forms.Button()
        Me.Categoria_3 = New System.Windows.Forms.Button()
        Me.FlowBottoni = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.PanelTastierino = New System.Windows.Forms.Panel()
        Me.btn_punto = New System.Windows.Forms.Label()
        Me.btn_contante = New System.Windows.Forms.Label()
        Me.btn_per = New System.Windows.Forms.Label()
        Me.btn_meno = New System.Windows.Forms.Label()
        Me.btn_piu = New System.Windows.Forms.Label()
        Me.btn_invio = New System.Windows.Forms.Label()
        Me.btn_canc = New System.Windows.Forms.Label()
        Me.btn_n0 = New System.Windows.Forms.Label()
        Me.btn_n3 = New System.Windows.Forms.Label()
        Me.btn_n2 = New System.Windows.Forms.Label()
        Me.btn_n1 = New System.Windows.Forms.Label()
        Me.btn_n6 = New System.Windows.Forms.Label()
        Me.btn_n5 = New System.Windows.Forms.Label()
        Me.btn_n4 = New System.Windows.Forms.Label()
        Me.btn_n9 = New System.Windows.Forms.Label()
        Me.btn_n8 = New System.Windows.Forms.Label()
        Me.btn_n7 = New System.Windows.Forms.Label()
        Me.FlowAlti = New System.Windows.Forms.FlowLayoutPanel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grigliacasse = New System.Windows.Forms.DataGridView()
        Me.mscomm1 = New System.IO.Ports.SerialPort(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.panel_basso = New System.Windows.Forms.Panel()
        Me.crai_label = New System.Windows.Forms.Label()
        Me.codicelotteria = New System.Windows.Forms.Label()
        Me.btn_lista_altro_terminale2 = New System.Windows.Forms.Button()
        Me.btn_lista_altro_terminale1 = New System.Windows.Forms.Button()
        Me.Chiave = New Welvovik.TestoG()
        Me.operatore = New Welvovik.TestoG()
        Me.codagente = New Welvovik.TestoG()
        Me.TimerRitornaSuChiave = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPortLetturaScanner = New System.IO.Ports.SerialPort(Me.components)
        Me.PrintDocumentF11 = New System.Drawing.Printing.PrintDocument()
        Me.rendimento = New System.Windows.Forms.Label()
        Me.PrintDocumentSTf11 = New System.Drawing.Printing.PrintDocument()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.chklistaridotta = New System.Windows.Forms.CheckBox()
        Me.tipopagamento = New System.Windows.Forms.ComboBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.nrighe = New System.Windows.Forms.Label()
        Me.Nav_convers12 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.RendimentoEuro = New System.Windows.Forms.Label()
        Me.clienteattivo = New Welvovik.TestoG()
        Me.griglia = New Welvovik.DoubleBufferedDataGridView()
        Label1 = New System.Windows.Forms.Label()
        Label3 = New System.Windows.Forms.Label()
        Label4 = New System.Windows.Forms.Label()
        Label6 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Label7 = New System.Windows.Forms.Label()
        Label8 = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label12 = New System.Windows.Forms.Label()
        Label14 = New System.Windows.Forms.Label()
        Label15 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.PanelTouch.SuspendLayout()
        Me.FlowBottoni.SuspendLayout()
        Me.PanelTastierino.SuspendLayout()
        CType(Me.grigliacasse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panel_basso.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label1.Location = New System.Drawing.Point(3, 20)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(112, 20)
        Label1.TabIndex = 226
        Label1.Text = "Sconto"
        '
        'Label3
        '
        Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label3.Location = New System.Drawing.Point(3, 0)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(112, 20)
        Label3.TabIndex = 226
        Label3.Text = "Tot. righe"
        '
        'Label4
        '
        Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label4.Location = New System.Drawing.Point(3, 80)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(112, 46)
        Label4.TabIndex = 228
        Label4.Text = "Totale"
        '
        'Label6
        '
        Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label6.Location = New System.Drawing.Point(3, 153)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(112, 39)
        Label6.TabIndex = 232
        Label6.Text = "Resto"
        '
        'Label11
        '
        Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label11.Location = New System.Drawing.Point(275, 61)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(59, 20)
        Label11.TabIndex = 235
        Label11.Text = "Molt."
        Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label2.Location = New System.Drawing.Point(7, 59)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(82, 20)
        Label2.TabIndex = 244
        Label2.Text = "Cod. agente"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label7.Location = New System.Drawing.Point(12, 24)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(82, 35)
        Label7.TabIndex = 246
        Label7.Text = "Anagrafiica attiva"
        Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label8.Location = New System.Drawing.Point(3, 40)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(112, 20)
        Label8.TabIndex = 256
        Label8.Text = "Totale iva esclusa"
        '
        'Label9
        '
        Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label9.Location = New System.Drawing.Point(274, 83)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(59, 20)
        Label9.TabIndex = 263
        Label9.Text = "Listino"
        Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label10.Location = New System.Drawing.Point(3, 60)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(112, 20)
        Label10.TabIndex = 266
        Label10.Text = "Totale precedente"
        '
        'Label12
        '
        Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label12.Location = New System.Drawing.Point(7, 83)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(82, 20)
        Label12.TabIndex = 271
        Label12.Text = "Cod. operatore"
        Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label14.Location = New System.Drawing.Point(7, 197)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(82, 19)
        Label14.TabIndex = 287
        Label14.Text = "Cod. fiscale \"
        Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label15
        '
        Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Label15.Location = New System.Drawing.Point(7, 175)
        Label15.Name = "Label15"
        Label15.Size = New System.Drawing.Size(82, 19)
        Label15.TabIndex = 289
        Label15.Text = "Cod. lotteria #"
        Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Location = New System.Drawing.Point(211, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(38, 20)
        Me.Label13.TabIndex = 285
        Me.Label13.Text = "Ric.M."
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ImpostaToolStripMenuItem, Me.ToolStripMenuItem4, Me.StampaToolStripMenuItem, Me.ToolStripFitofarmaci, Me.ToolStripMenuItem49, Me.ToolStripMenuItemCRAI, Me.UtilityToolStripMenuItem, Me.ToolStripMenuItem50, Me.ServizioToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1019, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ImpostaToolStripMenuItem
        '
        Me.ImpostaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem6, Me.ToolStripMenuItem10, Me.ToolStripMenuItem7, Me.ToolStripSeparator2, Me.ToolStripMenuItem13, Me.ToolStripMenuItem14, Me.ToolStripMenuItem21, Me.ToolStripMenuItem23, Me.ToolStripMenuItem54, Me.ToolStripSeparator16, Me.ToolStripMenuItem58, Me.ToolStripMenuItem59, Me.ToolStripSeparator5, Me.AlCosto, Me.soloarticoligiamovimentati, Me.Listadiversoda0, Me.ToolStripSeparator17, Me.ToolStripMenuItem52, Me.RegistroOlioToolStripMenuItem, Me.ToolStripSeparator18, Me.EliminaListaToolStripMenuItem, Me.EliminaUltimaRigaToolStripMenuItem, Me.NuovaAnagraficaArticoloToolStripMenuItem, Me.RichiamaListaDaArchivioCollegatoVer10ToolStripMenuItem})
        Me.ImpostaToolStripMenuItem.Name = "ImpostaToolStripMenuItem"
        Me.ImpostaToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.ImpostaToolStripMenuItem.Text = "Imposta"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(351, 22)
        Me.ToolStripMenuItem6.Text = "Scarico/Carico"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(351, 22)
        Me.ToolStripMenuItem10.Text = "Scarico F11"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(351, 22)
        Me.ToolStripMenuItem7.Text = "Scarico F12"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(348, 6)
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(351, 22)
        Me.ToolStripMenuItem13.Text = "Copia lista"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(351, 22)
        Me.ToolStripMenuItem14.Text = "Incolla lista"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(351, 22)
        Me.ToolStripMenuItem21.Text = "Salva lista"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(351, 22)
        Me.ToolStripMenuItem23.Text = "Leggi lista"
        '
        'ToolStripMenuItem54
        '
        Me.ToolStripMenuItem54.Name = "ToolStripMenuItem54"
        Me.ToolStripMenuItem54.Size = New System.Drawing.Size(351, 22)
        Me.ToolStripMenuItem54.Text = "Copia per Excel"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(348, 6)
        '
        'ToolStripMenuItem58
        '
        Me.ToolStripMenuItem58.Name = "ToolStripMenuItem58"
        Me.ToolStripMenuItem58.Size = New System.Drawing.Size(351, 22)
        Me.ToolStripMenuItem58.Text = "Salva lista CSV"
        '
        'ToolStripMenuItem59
        '
        Me.ToolStripMenuItem59.Name = "ToolStripMenuItem59"
        Me.ToolStripMenuItem59.Size = New System.Drawing.Size(351, 22)
        Me.ToolStripMenuItem59.Text = "Leggi lista CSV"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(348, 6)
        '
        'AlCosto
        '
        Me.AlCosto.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ScaricoFlash, Me.raggruppaVenditeStessoIdarticolo, Me.PanellTouch, Me.ListaArticoliStop, Me.ToolStripMenuItem53, Me.toolusacoloriingriglia, Me.CodiceABarreInGrigliaScarico, Me.ricaricamediavisibile, Me.inserisciconincolla, Me.mnuivati, Me.ImpostaNumeroAltroTerminaleDaVisualizzareToolStripMenuItem1, Me.PulsantiTipoPagamentoTool, Me.SafeMoneyToolStripMenuItem, Me.Giacenza2InGrigliaVendita})
        Me.AlCosto.Name = "AlCosto"
        Me.AlCosto.Size = New System.Drawing.Size(351, 22)
        Me.AlCosto.Text = "Impostazioni"
        '
        'ScaricoFlash
        '
        Me.ScaricoFlash.Name = "ScaricoFlash"
        Me.ScaricoFlash.Size = New System.Drawing.Size(320, 22)
        Me.ScaricoFlash.Text = "Scarico flash"
        '
        'raggruppaVenditeStessoIdarticolo
        '
        Me.raggruppaVenditeStessoIdarticolo.Name = "raggruppaVenditeStessoIdarticolo"
        Me.raggruppaVenditeStessoIdarticolo.Size = New System.Drawing.Size(320, 22)
        Me.raggruppaVenditeStessoIdarticolo.Text = "Raggruppa articoli stesso codice"
        '
        'PanellTouch
        '
        Me.PanellTouch.Name = "PanellTouch"
        Me.PanellTouch.Size = New System.Drawing.Size(320, 22)
        Me.PanellTouch.Text = "Pannello touch visibile"
        '
        'ListaArticoliStop
        '
        Me.ListaArticoliStop.Name = "ListaArticoliStop"
        Me.ListaArticoliStop.Size = New System.Drawing.Size(320, 22)
        Me.ListaArticoliStop.Text = "Lista articoli permanente"
        '
        'ToolStripMenuItem53
        '
        Me.ToolStripMenuItem53.Name = "ToolStripMenuItem53"
        Me.ToolStripMenuItem53.Size = New System.Drawing.Size(320, 22)
        Me.ToolStripMenuItem53.Text = "Ripara tabella vendite"
        '
        'toolusacoloriingriglia
        '
        Me.toolusacoloriingriglia.Name = "toolusacoloriingriglia"
        Me.toolusacoloriingriglia.Size = New System.Drawing.Size(320, 22)
        Me.toolusacoloriingriglia.Text = "Usa colori in griglia"
        '
        'CodiceABarreInGrigliaScarico
        '
        Me.CodiceABarreInGrigliaScarico.Name = "CodiceABarreInGrigliaScarico"
        Me.CodiceABarreInGrigliaScarico.Size = New System.Drawing.Size(320, 22)
        Me.CodiceABarreInGrigliaScarico.Text = "Codice a barre in griglia"
        '
        'ricaricamediavisibile
        '
        Me.ricaricamediavisibile.Name = "ricaricamediavisibile"
        Me.ricaricamediavisibile.Size = New System.Drawing.Size(320, 22)
        Me.ricaricamediavisibile.Text = "Ricarica media visibile"
        '
        'inserisciconincolla
        '
        Me.inserisciconincolla.Name = "inserisciconincolla"
        Me.inserisciconincolla.Size = New System.Drawing.Size(320, 22)
        Me.inserisciconincolla.Text = "Inserisci con incolla"
        '
        'mnuivati
        '
        Me.mnuivati.Name = "mnuivati"
        Me.mnuivati.Size = New System.Drawing.Size(320, 22)
        Me.mnuivati.Text = "Inserimento a costi ivati"
        '
        'ImpostaNumeroAltroTerminaleDaVisualizzareToolStripMenuItem1
        '
        Me.ImpostaNumeroAltroTerminaleDaVisualizzareToolStripMenuItem1.Name = "ImpostaNumeroAltroTerminaleDaVisualizzareToolStripMenuItem1"
        Me.ImpostaNumeroAltroTerminaleDaVisualizzareToolStripMenuItem1.Size = New System.Drawing.Size(320, 22)
        Me.ImpostaNumeroAltroTerminaleDaVisualizzareToolStripMenuItem1.Text = "Imposta numero altro terminale da visualizzare"
        '
        'PulsantiTipoPagamentoTool
        '
        Me.PulsantiTipoPagamentoTool.Name = "PulsantiTipoPagamentoTool"
        Me.PulsantiTipoPagamentoTool.Size = New System.Drawing.Size(320, 22)
        Me.PulsantiTipoPagamentoTool.Text = "Pulsanto tipo pagamento"
        '
        'SafeMoneyToolStripMenuItem
        '
        Me.SafeMoneyToolStripMenuItem.Name = "SafeMoneyToolStripMenuItem"
        Me.SafeMoneyToolStripMenuItem.Size = New System.Drawing.Size(320, 22)
        Me.SafeMoneyToolStripMenuItem.Text = "SafeMoney"
        '
        'Giacenza2InGrigliaVendita
        '
        Me.Giacenza2InGrigliaVendita.Name = "Giacenza2InGrigliaVendita"
        Me.Giacenza2InGrigliaVendita.Size = New System.Drawing.Size(320, 22)
        Me.Giacenza2InGrigliaVendita.Text = "Giacenza 2 in lista"
        '
        'soloarticoligiamovimentati
        '
        Me.soloarticoligiamovimentati.Name = "soloarticoligiamovimentati"
        Me.soloarticoligiamovimentati.Size = New System.Drawing.Size(351, 22)
        Me.soloarticoligiamovimentati.Text = "Solo articoli già movimentati"
        '
        'Listadiversoda0
        '
        Me.Listadiversoda0.Name = "Listadiversoda0"
        Me.Listadiversoda0.Size = New System.Drawing.Size(351, 22)
        Me.Listadiversoda0.Text = "Lista di ricerca con quantità diverso da 0"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(348, 6)
        '
        'ToolStripMenuItem52
        '
        Me.ToolStripMenuItem52.Name = "ToolStripMenuItem52"
        Me.ToolStripMenuItem52.Size = New System.Drawing.Size(351, 22)
        Me.ToolStripMenuItem52.Text = "Distinta base/Articoli composti"
        '
        'RegistroOlioToolStripMenuItem
        '
        Me.RegistroOlioToolStripMenuItem.Name = "RegistroOlioToolStripMenuItem"
        Me.RegistroOlioToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.RegistroOlioToolStripMenuItem.Text = "Trasforma in componenti da distinta base"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(348, 6)
        '
        'EliminaListaToolStripMenuItem
        '
        Me.EliminaListaToolStripMenuItem.Name = "EliminaListaToolStripMenuItem"
        Me.EliminaListaToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.EliminaListaToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.EliminaListaToolStripMenuItem.Text = "Elimina intera lista"
        '
        'EliminaUltimaRigaToolStripMenuItem
        '
        Me.EliminaUltimaRigaToolStripMenuItem.Name = "EliminaUltimaRigaToolStripMenuItem"
        Me.EliminaUltimaRigaToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.EliminaUltimaRigaToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.EliminaUltimaRigaToolStripMenuItem.Text = "Elimina ultima riga"
        '
        'NuovaAnagraficaArticoloToolStripMenuItem
        '
        Me.NuovaAnagraficaArticoloToolStripMenuItem.Name = "NuovaAnagraficaArticoloToolStripMenuItem"
        Me.NuovaAnagraficaArticoloToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.NuovaAnagraficaArticoloToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.NuovaAnagraficaArticoloToolStripMenuItem.Text = "Nuova anagrafica articolo"
        '
        'RichiamaListaDaArchivioCollegatoVer10ToolStripMenuItem
        '
        Me.RichiamaListaDaArchivioCollegatoVer10ToolStripMenuItem.Name = "RichiamaListaDaArchivioCollegatoVer10ToolStripMenuItem"
        Me.RichiamaListaDaArchivioCollegatoVer10ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.RichiamaListaDaArchivioCollegatoVer10ToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.RichiamaListaDaArchivioCollegatoVer10ToolStripMenuItem.Text = "Richiama lista da archivio collegato Ver. 1.0"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InPreventivoToolStripMenuItem, Me.ToolStripMenuItem8, Me.ToolStripMenuItem32, Me.ToolStripMenuItem65, Me.ToolStripSeparator20, Me.ToolStripMenuItem55, Me.ToolStripMenuItem56, Me.ToolStripMenuItem57, Me.ToolStripMenuItem18, Me.ToolStripSeparator21, Me.AggiungiABollettaEsistenteToolStripMenuItem, Me.ImportDaStoricoScaricoClienteToolStripMenuItem, Me.ImportDaCLSToolStripMenuItem, Me.ModificaSchedaArticoloUltimaRigaToolStripMenuItem, Me.ToolStripMenuItem39})
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(61, 20)
        Me.ToolStripMenuItem4.Text = "Inserisci"
        '
        'InPreventivoToolStripMenuItem
        '
        Me.InPreventivoToolStripMenuItem.Name = "InPreventivoToolStripMenuItem"
        Me.InPreventivoToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.InPreventivoToolStripMenuItem.Text = "Inserisci in preventivo"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(317, 22)
        Me.ToolStripMenuItem8.Text = "Inserisci in ordine"
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(317, 22)
        Me.ToolStripMenuItem32.Text = "Inserisci in ordine per fornitore"
        '
        'ToolStripMenuItem65
        '
        Me.ToolStripMenuItem65.Name = "ToolStripMenuItem65"
        Me.ToolStripMenuItem65.Size = New System.Drawing.Size(317, 22)
        Me.ToolStripMenuItem65.Text = "Inserisci in pallet"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(314, 6)
        '
        'ToolStripMenuItem55
        '
        Me.ToolStripMenuItem55.Name = "ToolStripMenuItem55"
        Me.ToolStripMenuItem55.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem55.Size = New System.Drawing.Size(317, 22)
        Me.ToolStripMenuItem55.Text = "Inserisci in Fattura accompagnatoria"
        '
        'ToolStripMenuItem56
        '
        Me.ToolStripMenuItem56.Name = "ToolStripMenuItem56"
        Me.ToolStripMenuItem56.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem56.Size = New System.Drawing.Size(317, 22)
        Me.ToolStripMenuItem56.Text = "Inserisci in DDT"
        '
        'ToolStripMenuItem57
        '
        Me.ToolStripMenuItem57.Name = "ToolStripMenuItem57"
        Me.ToolStripMenuItem57.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem57.Size = New System.Drawing.Size(317, 22)
        Me.ToolStripMenuItem57.Text = "Inserisci in Bolletta"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(317, 22)
        Me.ToolStripMenuItem18.Text = "Inserisci in fattura Pro-Forma"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(314, 6)
        '
        'AggiungiABollettaEsistenteToolStripMenuItem
        '
        Me.AggiungiABollettaEsistenteToolStripMenuItem.Name = "AggiungiABollettaEsistenteToolStripMenuItem"
        Me.AggiungiABollettaEsistenteToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.AggiungiABollettaEsistenteToolStripMenuItem.Text = "Aggiungi a bolletta esistente"
        '
        'ImportDaStoricoScaricoClienteToolStripMenuItem
        '
        Me.ImportDaStoricoScaricoClienteToolStripMenuItem.Name = "ImportDaStoricoScaricoClienteToolStripMenuItem"
        Me.ImportDaStoricoScaricoClienteToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportDaStoricoScaricoClienteToolStripMenuItem.Text = "Import da storico scarico fornitore"
        '
        'ImportDaCLSToolStripMenuItem
        '
        Me.ImportDaCLSToolStripMenuItem.Name = "ImportDaCLSToolStripMenuItem"
        Me.ImportDaCLSToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ImportDaCLSToolStripMenuItem.Text = "Import da CLS"
        '
        'ModificaSchedaArticoloUltimaRigaToolStripMenuItem
        '
        Me.ModificaSchedaArticoloUltimaRigaToolStripMenuItem.Name = "ModificaSchedaArticoloUltimaRigaToolStripMenuItem"
        Me.ModificaSchedaArticoloUltimaRigaToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.ModificaSchedaArticoloUltimaRigaToolStripMenuItem.Size = New System.Drawing.Size(317, 22)
        Me.ModificaSchedaArticoloUltimaRigaToolStripMenuItem.Text = "Modifica scheda articolo ultima riga"
        '
        'ToolStripMenuItem39
        '
        Me.ToolStripMenuItem39.Name = "ToolStripMenuItem39"
        Me.ToolStripMenuItem39.Size = New System.Drawing.Size(317, 22)
        Me.ToolStripMenuItem39.Text = "Inserisci in fattura Pro-Forma"
        '
        'StampaToolStripMenuItem
        '
        Me.StampaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListaEtichetteToolStripMenuItem, Me.ToolStripMenuItem48, Me.ToolStripMenuItem1, Me.ToolStripMenuItem26, Me.ToolStripMenuItem66, Me.ToolStripMenuItem43, Me.ListaArticoliToolStripMenuItem, Me.ToolStripMenuItem19, Me.ToolStripMenuItem38, Me.ToolStripMenuItem30, Me.ToolStripMenuItem24, Me.ToolStripMenuItem37, Me.FatturaDDTFineMeseToolStripMenuItem, Me.CostoDegliArticoliInListaToolStripMenuItem, Me.RapportoToolStripMenuItem, Me.TotaleDelGiornoToolStripMenuItem})
        Me.StampaToolStripMenuItem.Name = "StampaToolStripMenuItem"
        Me.StampaToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.StampaToolStripMenuItem.Text = "Stampa"
        '
        'ListaEtichetteToolStripMenuItem
        '
        Me.ListaEtichetteToolStripMenuItem.Name = "ListaEtichetteToolStripMenuItem"
        Me.ListaEtichetteToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.ListaEtichetteToolStripMenuItem.Text = "Etichette con barcode"
        '
        'ToolStripMenuItem48
        '
        Me.ToolStripMenuItem48.Name = "ToolStripMenuItem48"
        Me.ToolStripMenuItem48.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem48.Text = "Ricevuta"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem1.Text = "Etichetta anagrafica"
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem26.Text = "Riepilogo articoli"
        '
        'ToolStripMenuItem66
        '
        Me.ToolStripMenuItem66.Name = "ToolStripMenuItem66"
        Me.ToolStripMenuItem66.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem66.Text = "Ultime fatture a cliente"
        '
        'ToolStripMenuItem43
        '
        Me.ToolStripMenuItem43.Name = "ToolStripMenuItem43"
        Me.ToolStripMenuItem43.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem43.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem43.Text = "Stampa testo su ST-F11"
        '
        'ListaArticoliToolStripMenuItem
        '
        Me.ListaArticoliToolStripMenuItem.Name = "ListaArticoliToolStripMenuItem"
        Me.ListaArticoliToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.ListaArticoliToolStripMenuItem.Text = "Lista articoli"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem19.Text = "Liksta articoli A"
        '
        'ToolStripMenuItem38
        '
        Me.ToolStripMenuItem38.Name = "ToolStripMenuItem38"
        Me.ToolStripMenuItem38.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem38.Text = "Liquidazione produttore"
        '
        'ToolStripMenuItem30
        '
        Me.ToolStripMenuItem30.Name = "ToolStripMenuItem30"
        Me.ToolStripMenuItem30.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem30.Text = "Lista su modello excel"
        '
        'ToolStripMenuItem24
        '
        Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
        Me.ToolStripMenuItem24.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem24.Tag = "ivaesclusa"
        Me.ToolStripMenuItem24.Text = "Listino con PFU iva esclusa"
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(256, 22)
        Me.ToolStripMenuItem37.Tag = "ivainclusa"
        Me.ToolStripMenuItem37.Text = "Listino con PFU iva inclusa"
        '
        'FatturaDDTFineMeseToolStripMenuItem
        '
        Me.FatturaDDTFineMeseToolStripMenuItem.Name = "FatturaDDTFineMeseToolStripMenuItem"
        Me.FatturaDDTFineMeseToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.FatturaDDTFineMeseToolStripMenuItem.Text = "Fattura DDT fine mese"
        '
        'CostoDegliArticoliInListaToolStripMenuItem
        '
        Me.CostoDegliArticoliInListaToolStripMenuItem.Name = "CostoDegliArticoliInListaToolStripMenuItem"
        Me.CostoDegliArticoliInListaToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.CostoDegliArticoliInListaToolStripMenuItem.Text = "Totale costo degli articoli in lista"
        '
        'RapportoToolStripMenuItem
        '
        Me.RapportoToolStripMenuItem.Name = "RapportoToolStripMenuItem"
        Me.RapportoToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.RapportoToolStripMenuItem.Text = "Rapporto"
        '
        'TotaleDelGiornoToolStripMenuItem
        '
        Me.TotaleDelGiornoToolStripMenuItem.Name = "TotaleDelGiornoToolStripMenuItem"
        Me.TotaleDelGiornoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.TotaleDelGiornoToolStripMenuItem.Size = New System.Drawing.Size(256, 22)
        Me.TotaleDelGiornoToolStripMenuItem.Text = "Totale del giorno"
        '
        'ToolStripFitofarmaci
        '
        Me.ToolStripFitofarmaci.Name = "ToolStripFitofarmaci"
        Me.ToolStripFitofarmaci.Size = New System.Drawing.Size(118, 20)
        Me.ToolStripFitofarmaci.Text = "Scheda fitofarmaci"
        '
        'ToolStripMenuItem49
        '
        Me.ToolStripMenuItem49.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ScontrinoDiCortesiaToolStripMenuItem, Me.StampaUltimoScontrinoToolStripMenuItem, Me.PrecontoToolStripMenuItem, Me.DividiContoToolStripMenuItem, Me.ToolStripSeparator10, Me.ReportRegistratoreCassaSenzaAzzeramentoToolStripMenuItem, Me.AzzeramentoFiscaleRegistratoreCassaToolStripMenuItem, Me.ToolStripSeparator11, Me.AperturaCassettoCassaToolStripMenuItem, Me.ComandoEcrToolStripMenuItem, Me.ToolStripSeparator13, Me.TipoPagamento1TContanteToolStripMenuItem, Me.TipoPagamento3TCartaElettronicaToolStripMenuItem, Me.TipoPagamento7TCreditoToolStripMenuItem})
        Me.ToolStripMenuItem49.Name = "ToolStripMenuItem49"
        Me.ToolStripMenuItem49.Size = New System.Drawing.Size(40, 20)
        Me.ToolStripMenuItem49.Text = "ECR"
        '
        'ScontrinoDiCortesiaToolStripMenuItem
        '
        Me.ScontrinoDiCortesiaToolStripMenuItem.Name = "ScontrinoDiCortesiaToolStripMenuItem"
        Me.ScontrinoDiCortesiaToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.ScontrinoDiCortesiaToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.ScontrinoDiCortesiaToolStripMenuItem.Text = "Scontrino di cortesia"
        '
        'StampaUltimoScontrinoToolStripMenuItem
        '
        Me.StampaUltimoScontrinoToolStripMenuItem.Name = "StampaUltimoScontrinoToolStripMenuItem"
        Me.StampaUltimoScontrinoToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.StampaUltimoScontrinoToolStripMenuItem.Text = "Stampa ultimo scontrino"
        '
        'PrecontoToolStripMenuItem
        '
        Me.PrecontoToolStripMenuItem.Name = "PrecontoToolStripMenuItem"
        Me.PrecontoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.PrecontoToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.PrecontoToolStripMenuItem.Text = "Preconto"
        '
        'DividiContoToolStripMenuItem
        '
        Me.DividiContoToolStripMenuItem.Name = "DividiContoToolStripMenuItem"
        Me.DividiContoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.DividiContoToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.DividiContoToolStripMenuItem.Text = "Dividi conto"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(363, 6)
        '
        'ReportRegistratoreCassaSenzaAzzeramentoToolStripMenuItem
        '
        Me.ReportRegistratoreCassaSenzaAzzeramentoToolStripMenuItem.Name = "ReportRegistratoreCassaSenzaAzzeramentoToolStripMenuItem"
        Me.ReportRegistratoreCassaSenzaAzzeramentoToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.ReportRegistratoreCassaSenzaAzzeramentoToolStripMenuItem.Text = "Report registratore cassa senza azzeramento"
        '
        'AzzeramentoFiscaleRegistratoreCassaToolStripMenuItem
        '
        Me.AzzeramentoFiscaleRegistratoreCassaToolStripMenuItem.Name = "AzzeramentoFiscaleRegistratoreCassaToolStripMenuItem"
        Me.AzzeramentoFiscaleRegistratoreCassaToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.AzzeramentoFiscaleRegistratoreCassaToolStripMenuItem.Text = "Azzeramento fiscale registratore cassa"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(363, 6)
        '
        'AperturaCassettoCassaToolStripMenuItem
        '
        Me.AperturaCassettoCassaToolStripMenuItem.Name = "AperturaCassettoCassaToolStripMenuItem"
        Me.AperturaCassettoCassaToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.AperturaCassettoCassaToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.AperturaCassettoCassaToolStripMenuItem.Text = "Apertura cassetto cassa"
        '
        'ComandoEcrToolStripMenuItem
        '
        Me.ComandoEcrToolStripMenuItem.Name = "ComandoEcrToolStripMenuItem"
        Me.ComandoEcrToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.ComandoEcrToolStripMenuItem.Text = "Comando Ecr programmata"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(363, 6)
        '
        'TipoPagamento1TContanteToolStripMenuItem
        '
        Me.TipoPagamento1TContanteToolStripMenuItem.Name = "TipoPagamento1TContanteToolStripMenuItem"
        Me.TipoPagamento1TContanteToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.TipoPagamento1TContanteToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.TipoPagamento1TContanteToolStripMenuItem.Text = "Tipo pagamento 1T Contante"
        '
        'TipoPagamento3TCartaElettronicaToolStripMenuItem
        '
        Me.TipoPagamento3TCartaElettronicaToolStripMenuItem.Name = "TipoPagamento3TCartaElettronicaToolStripMenuItem"
        Me.TipoPagamento3TCartaElettronicaToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D3), System.Windows.Forms.Keys)
        Me.TipoPagamento3TCartaElettronicaToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.TipoPagamento3TCartaElettronicaToolStripMenuItem.Text = "Tipo pagamento 3T Carta elettronica"
        '
        'TipoPagamento7TCreditoToolStripMenuItem
        '
        Me.TipoPagamento7TCreditoToolStripMenuItem.Name = "TipoPagamento7TCreditoToolStripMenuItem"
        Me.TipoPagamento7TCreditoToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D7), System.Windows.Forms.Keys)
        Me.TipoPagamento7TCreditoToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.TipoPagamento7TCreditoToolStripMenuItem.Text = "Tipo pagamento 7T Credito"
        '
        'ToolStripMenuItemCRAI
        '
        Me.ToolStripMenuItemCRAI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InserisciInOrdineCRAIToolStripMenuItem1, Me.StampaEtichetteToolStripMenuItem})
        Me.ToolStripMenuItemCRAI.Name = "ToolStripMenuItemCRAI"
        Me.ToolStripMenuItemCRAI.Size = New System.Drawing.Size(45, 20)
        Me.ToolStripMenuItemCRAI.Text = "CRAI"
        Me.ToolStripMenuItemCRAI.Visible = False
        '
        'InserisciInOrdineCRAIToolStripMenuItem1
        '
        Me.InserisciInOrdineCRAIToolStripMenuItem1.Name = "InserisciInOrdineCRAIToolStripMenuItem1"
        Me.InserisciInOrdineCRAIToolStripMenuItem1.Size = New System.Drawing.Size(195, 22)
        Me.InserisciInOrdineCRAIToolStripMenuItem1.Text = "Inserisci in ordine CRAI"
        '
        'StampaEtichetteToolStripMenuItem
        '
        Me.StampaEtichetteToolStripMenuItem.Name = "StampaEtichetteToolStripMenuItem"
        Me.StampaEtichetteToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.StampaEtichetteToolStripMenuItem.Text = "Stampa etichette"
        '
        'UtilityToolStripMenuItem
        '
        Me.UtilityToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItemmaiscf4, Me.ToolStripSeparator14, Me.ToolStripMenuItem47, Me.ToolStripMenuItem3, Me.ToolStripMenuItem22, Me.ToolStripMenuItem15, Me.ToolStripMenuItem5, Me.TrasformaPrezziAlCostoToolStripMenuItem, Me.TrasformaPrezziAlPrezzo1ToolStripMenuItem, Me.ToolStripMenuItem20, Me.ToolStripMenuItem12, Me.ToolStripSeparator3, Me.ToolStripMenuItem17, Me.ToolStripMenuItem16, Me.ToolStripSeparator6, Me.RaggruppaArticoliToolStripMenuItem, Me.ToolStripMenuItem33, Me.ToolStripMenuItem11, Me.ToolStripMenuItem34, Me.ToolStripSeparator4, Me.RichiamaListaArticoliDaAltroTerminaleToolStripMenuItem, Me.AssegnaIdarticoloDaCodiceToolStripMenuItem, Me.AssegnaDaListaAdAnagraficaToolStripMenuItem})
        Me.UtilityToolStripMenuItem.Name = "UtilityToolStripMenuItem"
        Me.UtilityToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.UtilityToolStripMenuItem.Text = "Utility"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem2.Text = "Lettura terminalino PDA"
        '
        'ToolStripMenuItemmaiscf4
        '
        Me.ToolStripMenuItemmaiscf4.Name = "ToolStripMenuItemmaiscf4"
        Me.ToolStripMenuItemmaiscf4.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.ToolStripMenuItemmaiscf4.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItemmaiscf4.Tag = "FTP"
        Me.ToolStripMenuItemmaiscf4.Text = "Lettora terminalino PDA FTP"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(363, 6)
        '
        'ToolStripMenuItem47
        '
        Me.ToolStripMenuItem47.Name = "ToolStripMenuItem47"
        Me.ToolStripMenuItem47.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem47.Text = "Copia lista con multi-barcode"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem3.Text = "Ultimo scarico/carico"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem22.Text = "Import da num. operazione"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem15.Text = "Selezione articoli rapida"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem5.Text = "Modifica codice iva"
        '
        'TrasformaPrezziAlCostoToolStripMenuItem
        '
        Me.TrasformaPrezziAlCostoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IvaInclusaToolStripMenuItem, Me.IvaEsclusaToolStripMenuItem})
        Me.TrasformaPrezziAlCostoToolStripMenuItem.Name = "TrasformaPrezziAlCostoToolStripMenuItem"
        Me.TrasformaPrezziAlCostoToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.TrasformaPrezziAlCostoToolStripMenuItem.Text = "Trasforma prezzi al costo..."
        '
        'IvaInclusaToolStripMenuItem
        '
        Me.IvaInclusaToolStripMenuItem.Name = "IvaInclusaToolStripMenuItem"
        Me.IvaInclusaToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.IvaInclusaToolStripMenuItem.Text = "Iva inclusa"
        '
        'IvaEsclusaToolStripMenuItem
        '
        Me.IvaEsclusaToolStripMenuItem.Name = "IvaEsclusaToolStripMenuItem"
        Me.IvaEsclusaToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.IvaEsclusaToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.IvaEsclusaToolStripMenuItem.Text = "Iva esclusa"
        '
        'TrasformaPrezziAlPrezzo1ToolStripMenuItem
        '
        Me.TrasformaPrezziAlPrezzo1ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.APrezzo1ToolStripMenuItem, Me.APrezzo2ToolStripMenuItem, Me.APrezzo3ToolStripMenuItem, Me.ToolStripMenuItem46, Me.AumentaDellivaToolStripMenuItem, Me.ScorporaIvaToolStripMenuItem, Me.AlPrezzoPrevistoPerIlClienteToolStripMenuItem, Me.UltimoPrezzoApplicatoAlClienteToolStripMenuItem, Me.AumentaDiUnaPercentualeToolStripMenuItem})
        Me.TrasformaPrezziAlPrezzo1ToolStripMenuItem.Name = "TrasformaPrezziAlPrezzo1ToolStripMenuItem"
        Me.TrasformaPrezziAlPrezzo1ToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.TrasformaPrezziAlPrezzo1ToolStripMenuItem.Tag = "1"
        Me.TrasformaPrezziAlPrezzo1ToolStripMenuItem.Text = "Trasforma prezzo... "
        '
        'APrezzo1ToolStripMenuItem
        '
        Me.APrezzo1ToolStripMenuItem.Name = "APrezzo1ToolStripMenuItem"
        Me.APrezzo1ToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.APrezzo1ToolStripMenuItem.Tag = "1"
        Me.APrezzo1ToolStripMenuItem.Text = "a Prezzo 1"
        '
        'APrezzo2ToolStripMenuItem
        '
        Me.APrezzo2ToolStripMenuItem.Name = "APrezzo2ToolStripMenuItem"
        Me.APrezzo2ToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.APrezzo2ToolStripMenuItem.Tag = "2"
        Me.APrezzo2ToolStripMenuItem.Text = "a Prezzo 2"
        '
        'APrezzo3ToolStripMenuItem
        '
        Me.APrezzo3ToolStripMenuItem.Name = "APrezzo3ToolStripMenuItem"
        Me.APrezzo3ToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.APrezzo3ToolStripMenuItem.Tag = "3"
        Me.APrezzo3ToolStripMenuItem.Text = "a Prezzo 3"
        '
        'ToolStripMenuItem46
        '
        Me.ToolStripMenuItem46.Name = "ToolStripMenuItem46"
        Me.ToolStripMenuItem46.Size = New System.Drawing.Size(248, 22)
        Me.ToolStripMenuItem46.Text = "a Prezzo listino + Iva"
        '
        'AumentaDellivaToolStripMenuItem
        '
        Me.AumentaDellivaToolStripMenuItem.Name = "AumentaDellivaToolStripMenuItem"
        Me.AumentaDellivaToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.AumentaDellivaToolStripMenuItem.Text = "Aumenta dell'iva"
        '
        'ScorporaIvaToolStripMenuItem
        '
        Me.ScorporaIvaToolStripMenuItem.Name = "ScorporaIvaToolStripMenuItem"
        Me.ScorporaIvaToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.ScorporaIvaToolStripMenuItem.Text = "Scorpora iva"
        '
        'AlPrezzoPrevistoPerIlClienteToolStripMenuItem
        '
        Me.AlPrezzoPrevistoPerIlClienteToolStripMenuItem.Name = "AlPrezzoPrevistoPerIlClienteToolStripMenuItem"
        Me.AlPrezzoPrevistoPerIlClienteToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.AlPrezzoPrevistoPerIlClienteToolStripMenuItem.Text = "al prezzo previsto per il cliente"
        '
        'UltimoPrezzoApplicatoAlClienteToolStripMenuItem
        '
        Me.UltimoPrezzoApplicatoAlClienteToolStripMenuItem.Name = "UltimoPrezzoApplicatoAlClienteToolStripMenuItem"
        Me.UltimoPrezzoApplicatoAlClienteToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.UltimoPrezzoApplicatoAlClienteToolStripMenuItem.Text = "ultimo prezzo applicato al cliente"
        '
        'AumentaDiUnaPercentualeToolStripMenuItem
        '
        Me.AumentaDiUnaPercentualeToolStripMenuItem.Name = "AumentaDiUnaPercentualeToolStripMenuItem"
        Me.AumentaDiUnaPercentualeToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.AumentaDiUnaPercentualeToolStripMenuItem.Text = "Aumenta di una percentuale"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem28, Me.ToolStripMenuItem25, Me.ToolStripMenuItem27, Me.ToolStripMenuItem31, Me.PortaAPromozioneTipo0ToolStripMenuItem, Me.PortaAPromozioneTipo1ToolStripMenuItem, Me.PortaAPromozioneTipo2ToolStripMenuItem, Me.TrasformaPrezzoAlPrezzoDiListinoToolStripMenuItem, Me.CovertiAllaPrimaUnitàDiMisuraToolStripMenuItem, Me.EliminaRigheConPrezziUgualiAllanagraficaToolStripMenuItem, Me.CambiaTipoPromozionecoloreToolStripMenuItem})
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem20.Text = "Altri Trasforma..."
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem28.Text = "Porta a zero il prezzo in lista"
        '
        'ToolStripMenuItem25
        '
        Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
        Me.ToolStripMenuItem25.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F7), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem25.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem25.Text = "Porta a zero le quantità in lista"
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem27.Text = "Porta a uno le quantità in lista"
        '
        'ToolStripMenuItem31
        '
        Me.ToolStripMenuItem31.Name = "ToolStripMenuItem31"
        Me.ToolStripMenuItem31.Size = New System.Drawing.Size(308, 22)
        Me.ToolStripMenuItem31.Text = "Moltiplica le quantità per..."
        '
        'PortaAPromozioneTipo0ToolStripMenuItem
        '
        Me.PortaAPromozioneTipo0ToolStripMenuItem.Checked = True
        Me.PortaAPromozioneTipo0ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PortaAPromozioneTipo0ToolStripMenuItem.Name = "PortaAPromozioneTipo0ToolStripMenuItem"
        Me.PortaAPromozioneTipo0ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.PortaAPromozioneTipo0ToolStripMenuItem.Text = "Porta anagrafica senza  promozione"
        '
        'PortaAPromozioneTipo1ToolStripMenuItem
        '
        Me.PortaAPromozioneTipo1ToolStripMenuItem.Name = "PortaAPromozioneTipo1ToolStripMenuItem"
        Me.PortaAPromozioneTipo1ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.PortaAPromozioneTipo1ToolStripMenuItem.Text = "Porta anagrafica a promozione tipo Verde"
        '
        'PortaAPromozioneTipo2ToolStripMenuItem
        '
        Me.PortaAPromozioneTipo2ToolStripMenuItem.Name = "PortaAPromozioneTipo2ToolStripMenuItem"
        Me.PortaAPromozioneTipo2ToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.PortaAPromozioneTipo2ToolStripMenuItem.Text = "Porta anagrafica a promozione tipo Rosso"
        '
        'TrasformaPrezzoAlPrezzoDiListinoToolStripMenuItem
        '
        Me.TrasformaPrezzoAlPrezzoDiListinoToolStripMenuItem.Name = "TrasformaPrezzoAlPrezzoDiListinoToolStripMenuItem"
        Me.TrasformaPrezzoAlPrezzoDiListinoToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.TrasformaPrezzoAlPrezzoDiListinoToolStripMenuItem.Text = "Trasforma prezzo al prezzo di listino"
        '
        'CovertiAllaPrimaUnitàDiMisuraToolStripMenuItem
        '
        Me.CovertiAllaPrimaUnitàDiMisuraToolStripMenuItem.Name = "CovertiAllaPrimaUnitàDiMisuraToolStripMenuItem"
        Me.CovertiAllaPrimaUnitàDiMisuraToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.CovertiAllaPrimaUnitàDiMisuraToolStripMenuItem.Text = "Converti alla prima unità di misura"
        '
        'EliminaRigheConPrezziUgualiAllanagraficaToolStripMenuItem
        '
        Me.EliminaRigheConPrezziUgualiAllanagraficaToolStripMenuItem.Name = "EliminaRigheConPrezziUgualiAllanagraficaToolStripMenuItem"
        Me.EliminaRigheConPrezziUgualiAllanagraficaToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.EliminaRigheConPrezziUgualiAllanagraficaToolStripMenuItem.Text = "Elimina righe con prezzi uguali all'anagrafica"
        '
        'CambiaTipoPromozionecoloreToolStripMenuItem
        '
        Me.CambiaTipoPromozionecoloreToolStripMenuItem.Name = "CambiaTipoPromozionecoloreToolStripMenuItem"
        Me.CambiaTipoPromozionecoloreToolStripMenuItem.Size = New System.Drawing.Size(308, 22)
        Me.CambiaTipoPromozionecoloreToolStripMenuItem.Text = "Cambia tipo promozione (colore)"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem12.Text = "Assegna lotto"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(363, 6)
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem17.Text = "Trasferisci lista in acquisti"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem16.Text = "Trasferisci lista in vendite"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(363, 6)
        '
        'RaggruppaArticoliToolStripMenuItem
        '
        Me.RaggruppaArticoliToolStripMenuItem.Name = "RaggruppaArticoliToolStripMenuItem"
        Me.RaggruppaArticoliToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.RaggruppaArticoliToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.RaggruppaArticoliToolStripMenuItem.Text = "Raggruppa articoli con codice e prezzo uguale"
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem33.Text = "Raggruppa articoli con codice uguale"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PerDescrizioneToolStripMenuItem, Me.PerMovimentazioneToolStripMenuItem, Me.PerGiacenzaToolStripMenuItem})
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem11.Text = "Riordina righe"
        '
        'PerDescrizioneToolStripMenuItem
        '
        Me.PerDescrizioneToolStripMenuItem.Name = "PerDescrizioneToolStripMenuItem"
        Me.PerDescrizioneToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.PerDescrizioneToolStripMenuItem.Text = "per descrizione"
        '
        'PerMovimentazioneToolStripMenuItem
        '
        Me.PerMovimentazioneToolStripMenuItem.Name = "PerMovimentazioneToolStripMenuItem"
        Me.PerMovimentazioneToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.PerMovimentazioneToolStripMenuItem.Text = "per movimentazione"
        '
        'PerGiacenzaToolStripMenuItem
        '
        Me.PerGiacenzaToolStripMenuItem.Name = "PerGiacenzaToolStripMenuItem"
        Me.PerGiacenzaToolStripMenuItem.Size = New System.Drawing.Size(183, 22)
        Me.PerGiacenzaToolStripMenuItem.Text = "per giacenza"
        '
        'ToolStripMenuItem34
        '
        Me.ToolStripMenuItem34.Name = "ToolStripMenuItem34"
        Me.ToolStripMenuItem34.Size = New System.Drawing.Size(366, 22)
        Me.ToolStripMenuItem34.Text = "Filtra per codice fornitore"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(363, 6)
        '
        'RichiamaListaArticoliDaAltroTerminaleToolStripMenuItem
        '
        Me.RichiamaListaArticoliDaAltroTerminaleToolStripMenuItem.Name = "RichiamaListaArticoliDaAltroTerminaleToolStripMenuItem"
        Me.RichiamaListaArticoliDaAltroTerminaleToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.RichiamaListaArticoliDaAltroTerminaleToolStripMenuItem.Text = "Richiama lista articoli da altro terminale"
        '
        'AssegnaIdarticoloDaCodiceToolStripMenuItem
        '
        Me.AssegnaIdarticoloDaCodiceToolStripMenuItem.Name = "AssegnaIdarticoloDaCodiceToolStripMenuItem"
        Me.AssegnaIdarticoloDaCodiceToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.AssegnaIdarticoloDaCodiceToolStripMenuItem.Text = "Adegua idarticolo da codice"
        '
        'AssegnaDaListaAdAnagraficaToolStripMenuItem
        '
        Me.AssegnaDaListaAdAnagraficaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrezzoDiVenditaToolStripMenuItem, Me.CostoDacquistoToolStripMenuItem, Me.Esistenza1A0ToolStripMenuItem, Me.Esistenza1AQuantitàToolStripMenuItem})
        Me.AssegnaDaListaAdAnagraficaToolStripMenuItem.Name = "AssegnaDaListaAdAnagraficaToolStripMenuItem"
        Me.AssegnaDaListaAdAnagraficaToolStripMenuItem.Size = New System.Drawing.Size(366, 22)
        Me.AssegnaDaListaAdAnagraficaToolStripMenuItem.Text = "Assegna da lista ad anagrafica"
        '
        'PrezzoDiVenditaToolStripMenuItem
        '
        Me.PrezzoDiVenditaToolStripMenuItem.Name = "PrezzoDiVenditaToolStripMenuItem"
        Me.PrezzoDiVenditaToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.PrezzoDiVenditaToolStripMenuItem.Text = "Prezzo di vendita"
        '
        'CostoDacquistoToolStripMenuItem
        '
        Me.CostoDacquistoToolStripMenuItem.Name = "CostoDacquistoToolStripMenuItem"
        Me.CostoDacquistoToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.CostoDacquistoToolStripMenuItem.Text = "Costo d'acquisto"
        '
        'Esistenza1A0ToolStripMenuItem
        '
        Me.Esistenza1A0ToolStripMenuItem.Name = "Esistenza1A0ToolStripMenuItem"
        Me.Esistenza1A0ToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.Esistenza1A0ToolStripMenuItem.Text = "Esistenza1 a zero"
        '
        'Esistenza1AQuantitàToolStripMenuItem
        '
        Me.Esistenza1AQuantitàToolStripMenuItem.Name = "Esistenza1AQuantitàToolStripMenuItem"
        Me.Esistenza1AQuantitàToolStripMenuItem.Size = New System.Drawing.Size(223, 22)
        Me.Esistenza1AQuantitàToolStripMenuItem.Text = "Esistenza1 a quantità da lista"
        '
        'ToolStripMenuItem50
        '
        Me.ToolStripMenuItem50.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AttivaSafeMoneyToolStripMenuItem, Me.DisattivaSafeMoneyToolStripMenuItem, Me.ToolStripSeparator15, Me.ToolStripMenuItem51, Me.SafeMoneyAspettaConclusioneTransizione})
        Me.ToolStripMenuItem50.Name = "ToolStripMenuItem50"
        Me.ToolStripMenuItem50.Size = New System.Drawing.Size(78, 20)
        Me.ToolStripMenuItem50.Text = "SafeMoney"
        '
        'AttivaSafeMoneyToolStripMenuItem
        '
        Me.AttivaSafeMoneyToolStripMenuItem.Name = "AttivaSafeMoneyToolStripMenuItem"
        Me.AttivaSafeMoneyToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.AttivaSafeMoneyToolStripMenuItem.Text = "Attiva SafeMoney"
        '
        'DisattivaSafeMoneyToolStripMenuItem
        '
        Me.DisattivaSafeMoneyToolStripMenuItem.Name = "DisattivaSafeMoneyToolStripMenuItem"
        Me.DisattivaSafeMoneyToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.DisattivaSafeMoneyToolStripMenuItem.Text = "Disattiva SafeMoney"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(238, 6)
        '
        'ToolStripMenuItem51
        '
        Me.ToolStripMenuItem51.Name = "ToolStripMenuItem51"
        Me.ToolStripMenuItem51.Size = New System.Drawing.Size(241, 22)
        Me.ToolStripMenuItem51.Text = "Livelli banconote e monete"
        '
        'SafeMoneyAspettaConclusioneTransizione
        '
        Me.SafeMoneyAspettaConclusioneTransizione.Name = "SafeMoneyAspettaConclusioneTransizione"
        Me.SafeMoneyAspettaConclusioneTransizione.Size = New System.Drawing.Size(241, 22)
        Me.SafeMoneyAspettaConclusioneTransizione.Text = "Aspetta conclusione transizione"
        '
        'ServizioToolStripMenuItem
        '
        Me.ServizioToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FidelitySottrazionePuntiToolStripMenuItem, Me.ToolStripMenuItem60, Me.ToolStripSeparator8, Me.ToolStripMenuItem61, Me.LeggiPrebollaToolStripMenuItem, Me.ToolStripMenuItem35, Me.ToolStripMenuItem36, Me.ToolStripMenuItem44, Me.ToolStripMenuItem45, Me.ToolStripSeparator9, Me.LeggiXmlFatturaElettronicaToolStripMenuItem, Me.CreaAnagraficaDaListaCaricoToolStripMenuItem, Me.ToolStripMenuItem29, Me.ToolStripSeparator12, Me.ListaArticoliInOrdineToolStripMenuItem})
        Me.ServizioToolStripMenuItem.Name = "ServizioToolStripMenuItem"
        Me.ServizioToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ServizioToolStripMenuItem.Text = "Servizio"
        '
        'FidelitySottrazionePuntiToolStripMenuItem
        '
        Me.FidelitySottrazionePuntiToolStripMenuItem.Name = "FidelitySottrazionePuntiToolStripMenuItem"
        Me.FidelitySottrazionePuntiToolStripMenuItem.Size = New System.Drawing.Size(304, 22)
        Me.FidelitySottrazionePuntiToolStripMenuItem.Text = "Assegnazione premio fidelity"
        '
        'ToolStripMenuItem60
        '
        Me.ToolStripMenuItem60.Name = "ToolStripMenuItem60"
        Me.ToolStripMenuItem60.Size = New System.Drawing.Size(304, 22)
        Me.ToolStripMenuItem60.Text = "Lista fidelity"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(301, 6)
        '
        'ToolStripMenuItem61
        '
        Me.ToolStripMenuItem61.Name = "ToolStripMenuItem61"
        Me.ToolStripMenuItem61.Size = New System.Drawing.Size(304, 22)
        Me.ToolStripMenuItem61.Text = "Leggi file CSV codice art. fornitore"
        '
        'LeggiPrebollaToolStripMenuItem
        '
        Me.LeggiPrebollaToolStripMenuItem.Name = "LeggiPrebollaToolStripMenuItem"
        Me.LeggiPrebollaToolStripMenuItem.Size = New System.Drawing.Size(304, 22)
        Me.LeggiPrebollaToolStripMenuItem.Text = "Leggi pre-bolla"
        '
        'ToolStripMenuItem35
        '
        Me.ToolStripMenuItem35.Name = "ToolStripMenuItem35"
        Me.ToolStripMenuItem35.Size = New System.Drawing.Size(304, 22)
        Me.ToolStripMenuItem35.Text = "Leggi bolla elettronica A"
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(304, 22)
        Me.ToolStripMenuItem36.Text = "Leggi bolla elettronica B"
        '
        'ToolStripMenuItem44
        '
        Me.ToolStripMenuItem44.Name = "ToolStripMenuItem44"
        Me.ToolStripMenuItem44.Size = New System.Drawing.Size(304, 22)
        Me.ToolStripMenuItem44.Text = "Leggi bolla elettronica C"
        '
        'ToolStripMenuItem45
        '
        Me.ToolStripMenuItem45.Name = "ToolStripMenuItem45"
        Me.ToolStripMenuItem45.Size = New System.Drawing.Size(304, 22)
        Me.ToolStripMenuItem45.Text = "Leggi bolla Filconad"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(301, 6)
        '
        'LeggiXmlFatturaElettronicaToolStripMenuItem
        '
        Me.LeggiXmlFatturaElettronicaToolStripMenuItem.Name = "LeggiXmlFatturaElettronicaToolStripMenuItem"
        Me.LeggiXmlFatturaElettronicaToolStripMenuItem.Size = New System.Drawing.Size(304, 22)
        Me.LeggiXmlFatturaElettronicaToolStripMenuItem.Text = "Leggi Xml Fattura elettronica"
        '
        'CreaAnagraficaDaListaCaricoToolStripMenuItem
        '
        Me.CreaAnagraficaDaListaCaricoToolStripMenuItem.Name = "CreaAnagraficaDaListaCaricoToolStripMenuItem"
        Me.CreaAnagraficaDaListaCaricoToolStripMenuItem.Size = New System.Drawing.Size(304, 22)
        Me.CreaAnagraficaDaListaCaricoToolStripMenuItem.Text = "Crea anagrafica da lista carico"
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(304, 22)
        Me.ToolStripMenuItem29.Text = "Importa file Excel e crea schede anagrafiche"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(301, 6)
        '
        'ListaArticoliInOrdineToolStripMenuItem
        '
        Me.ListaArticoliInOrdineToolStripMenuItem.Name = "ListaArticoliInOrdineToolStripMenuItem"
        Me.ListaArticoliInOrdineToolStripMenuItem.Size = New System.Drawing.Size(304, 22)
        Me.ListaArticoliInOrdineToolStripMenuItem.Text = "Lista articoli in Ordine"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EliminaRigaToolStripMenuItem, Me.ToolStripMenuItem9, Me.EliminaTuttoToolStripMenuItem, Me.ToolStripSeparator1, Me.SchedaAnagraficaToolStripMenuItem, Me.ToolStripMenuItem40, Me.ToolStripMenuItem41, Me.ToolStripMenuItem42, Me.ToolStripSeparator7, Me.ToolStripMenuItem62, Me.ToolStripMenuItem63, Me.ToolStripMenuItem64, Me.ToolStripSeparator19, Me.ChiudiColonnaToolStripMenuItem, Me.ResetColonneToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(236, 286)
        '
        'EliminaRigaToolStripMenuItem
        '
        Me.EliminaRigaToolStripMenuItem.Name = "EliminaRigaToolStripMenuItem"
        Me.EliminaRigaToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.EliminaRigaToolStripMenuItem.Text = "Elimina riga"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItem9.Text = "Inserisci riga"
        '
        'EliminaTuttoToolStripMenuItem
        '
        Me.EliminaTuttoToolStripMenuItem.Name = "EliminaTuttoToolStripMenuItem"
        Me.EliminaTuttoToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.EliminaTuttoToolStripMenuItem.Text = "Elimina tutto"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(232, 6)
        '
        'SchedaAnagraficaToolStripMenuItem
        '
        Me.SchedaAnagraficaToolStripMenuItem.Name = "SchedaAnagraficaToolStripMenuItem"
        Me.SchedaAnagraficaToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.SchedaAnagraficaToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.SchedaAnagraficaToolStripMenuItem.Text = "Scheda anagrafica"
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItem40.Text = "Crea scheda anagrafica da riga"
        '
        'ToolStripMenuItem41
        '
        Me.ToolStripMenuItem41.Name = "ToolStripMenuItem41"
        Me.ToolStripMenuItem41.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItem41.Text = "Da ordinare"
        '
        'ToolStripMenuItem42
        '
        Me.ToolStripMenuItem42.Name = "ToolStripMenuItem42"
        Me.ToolStripMenuItem42.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItem42.Text = "Incolla appunti"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(232, 6)
        '
        'ToolStripMenuItem62
        '
        Me.ToolStripMenuItem62.Name = "ToolStripMenuItem62"
        Me.ToolStripMenuItem62.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItem62.Text = "Sposta riga all'inizio della lista"
        '
        'ToolStripMenuItem63
        '
        Me.ToolStripMenuItem63.Name = "ToolStripMenuItem63"
        Me.ToolStripMenuItem63.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItem63.Text = "Sposta riga sopra"
        '
        'ToolStripMenuItem64
        '
        Me.ToolStripMenuItem64.Name = "ToolStripMenuItem64"
        Me.ToolStripMenuItem64.Size = New System.Drawing.Size(235, 22)
        Me.ToolStripMenuItem64.Text = "Sposta riga sotto"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(232, 6)
        '
        'ChiudiColonnaToolStripMenuItem
        '
        Me.ChiudiColonnaToolStripMenuItem.Name = "ChiudiColonnaToolStripMenuItem"
        Me.ChiudiColonnaToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.ChiudiColonnaToolStripMenuItem.Text = "Chiudi colonna"
        '
        'ResetColonneToolStripMenuItem
        '
        Me.ResetColonneToolStripMenuItem.Name = "ResetColonneToolStripMenuItem"
        Me.ResetColonneToolStripMenuItem.Size = New System.Drawing.Size(235, 22)
        Me.ResetColonneToolStripMenuItem.Text = "Reset colonne"
        '
        'ricerca
        '
        Me.ricerca.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ricerca.Image = CType(resources.GetObject("ricerca.Image"), System.Drawing.Image)
        Me.ricerca.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ricerca.Location = New System.Drawing.Point(410, 2)
        Me.ricerca.Name = "ricerca"
        Me.ricerca.Size = New System.Drawing.Size(132, 31)
        Me.ricerca.TabIndex = 2
        Me.ricerca.Text = "Ricerca"
        Me.ricerca.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ricerca.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ricerca.UseVisualStyleBackColor = True
        '
        'btn_scarico
        '
        Me.btn_scarico.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_scarico.Image = CType(resources.GetObject("btn_scarico.Image"), System.Drawing.Image)
        Me.btn_scarico.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_scarico.Location = New System.Drawing.Point(410, 34)
        Me.btn_scarico.Name = "btn_scarico"
        Me.btn_scarico.Size = New System.Drawing.Size(132, 66)
        Me.btn_scarico.TabIndex = 3
        Me.btn_scarico.Text = "Scarico (F9)"
        Me.btn_scarico.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_scarico.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_scarico.UseVisualStyleBackColor = True
        '
        'btn_fattura
        '
        Me.btn_fattura.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_fattura.Image = CType(resources.GetObject("btn_fattura.Image"), System.Drawing.Image)
        Me.btn_fattura.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_fattura.Location = New System.Drawing.Point(410, 106)
        Me.btn_fattura.Name = "btn_fattura"
        Me.btn_fattura.Size = New System.Drawing.Size(132, 31)
        Me.btn_fattura.TabIndex = 11
        Me.btn_fattura.Text = "Fattura immediata"
        Me.btn_fattura.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_fattura.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_fattura.UseVisualStyleBackColor = True
        '
        'btn_bolletta
        '
        Me.btn_bolletta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_bolletta.Image = CType(resources.GetObject("btn_bolletta.Image"), System.Drawing.Image)
        Me.btn_bolletta.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_bolletta.Location = New System.Drawing.Point(410, 209)
        Me.btn_bolletta.Name = "btn_bolletta"
        Me.btn_bolletta.Size = New System.Drawing.Size(132, 31)
        Me.btn_bolletta.TabIndex = 14
        Me.btn_bolletta.Text = "Bolletta"
        Me.btn_bolletta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_bolletta.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_bolletta.UseVisualStyleBackColor = True
        '
        'btn_ddt
        '
        Me.btn_ddt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_ddt.Image = CType(resources.GetObject("btn_ddt.Image"), System.Drawing.Image)
        Me.btn_ddt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_ddt.Location = New System.Drawing.Point(410, 172)
        Me.btn_ddt.Name = "btn_ddt"
        Me.btn_ddt.Size = New System.Drawing.Size(132, 31)
        Me.btn_ddt.TabIndex = 13
        Me.btn_ddt.Text = "DDT"
        Me.btn_ddt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_ddt.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_ddt.UseVisualStyleBackColor = True
        '
        'ScontoL
        '
        Me.ScontoL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ScontoL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ScontoL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ScontoL.Location = New System.Drawing.Point(211, 20)
        Me.ScontoL.Name = "ScontoL"
        Me.ScontoL.Size = New System.Drawing.Size(95, 20)
        Me.ScontoL.TabIndex = 225
        Me.ScontoL.Text = " "
        Me.ScontoL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'nav
        '
        Me.nav.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nav.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nav.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nav.Location = New System.Drawing.Point(121, 0)
        Me.nav.Name = "nav"
        Me.nav.Size = New System.Drawing.Size(84, 20)
        Me.nav.TabIndex = 225
        Me.nav.Text = " "
        Me.nav.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Totaleeuro
        '
        Me.Totaleeuro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Totaleeuro.BackColor = System.Drawing.Color.LightBlue
        Me.Totaleeuro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Totaleeuro.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Totaleeuro.Location = New System.Drawing.Point(121, 80)
        Me.Totaleeuro.Name = "Totaleeuro"
        Me.Totaleeuro.Size = New System.Drawing.Size(185, 46)
        Me.Totaleeuro.TabIndex = 227
        Me.Totaleeuro.Text = " "
        Me.Totaleeuro.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Contanti
        '
        Me.Contanti.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Contanti.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Contanti.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Contanti.Location = New System.Drawing.Point(121, 130)
        Me.Contanti.Name = "Contanti"
        Me.Contanti.Size = New System.Drawing.Size(185, 23)
        Me.Contanti.TabIndex = 229
        Me.Contanti.Text = " "
        Me.Contanti.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Resto
        '
        Me.Resto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Resto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Resto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Resto.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Resto.Location = New System.Drawing.Point(121, 153)
        Me.Resto.Name = "Resto"
        Me.Resto.Size = New System.Drawing.Size(185, 39)
        Me.Resto.TabIndex = 231
        Me.Resto.Text = " "
        Me.Resto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'help
        '
        Me.help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.help.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.help.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.help.Location = New System.Drawing.Point(274, 106)
        Me.help.Name = "help"
        Me.help.Size = New System.Drawing.Size(130, 132)
        Me.help.TabIndex = 215
        Me.help.Text = " "
        '
        'lbl_prog_d
        '
        Me.lbl_prog_d.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_prog_d.BackColor = System.Drawing.Color.Tan
        Me.lbl_prog_d.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_prog_d.Location = New System.Drawing.Point(198, 86)
        Me.lbl_prog_d.Name = "lbl_prog_d"
        Me.lbl_prog_d.Size = New System.Drawing.Size(70, 83)
        Me.lbl_prog_d.TabIndex = 215
        Me.lbl_prog_d.Text = " "
        '
        'Moltiplicatore
        '
        Me.Moltiplicatore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Moltiplicatore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Moltiplicatore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Moltiplicatore.Location = New System.Drawing.Point(339, 60)
        Me.Moltiplicatore.Name = "Moltiplicatore"
        Me.Moltiplicatore.Size = New System.Drawing.Size(65, 20)
        Me.Moltiplicatore.TabIndex = 234
        Me.Moltiplicatore.Text = " "
        Me.Moltiplicatore.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_fatturadifferita
        '
        Me.btn_fatturadifferita.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btn_fatturadifferita.Image = CType(resources.GetObject("btn_fatturadifferita.Image"), System.Drawing.Image)
        Me.btn_fatturadifferita.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_fatturadifferita.Location = New System.Drawing.Point(410, 138)
        Me.btn_fatturadifferita.Name = "btn_fatturadifferita"
        Me.btn_fatturadifferita.Size = New System.Drawing.Size(132, 31)
        Me.btn_fatturadifferita.TabIndex = 12
        Me.btn_fatturadifferita.Text = "Fattura diff./Nota"
        Me.btn_fatturadifferita.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_fatturadifferita.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_fatturadifferita.UseVisualStyleBackColor = True
        '
        'cliente_desc
        '
        Me.cliente_desc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cliente_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cliente_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cliente_desc.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cliente_desc.Location = New System.Drawing.Point(195, 24)
        Me.cliente_desc.Name = "cliente_desc"
        Me.cliente_desc.Size = New System.Drawing.Size(555, 33)
        Me.cliente_desc.TabIndex = 249
        Me.cliente_desc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button6.Location = New System.Drawing.Point(274, 256)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(27, 23)
        Me.Button6.TabIndex = 250
        Me.Button6.Text = "4"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'agente_desc
        '
        Me.agente_desc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.agente_desc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.agente_desc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.agente_desc.Location = New System.Drawing.Point(164, 61)
        Me.agente_desc.Name = "agente_desc"
        Me.agente_desc.Size = New System.Drawing.Size(105, 20)
        Me.agente_desc.TabIndex = 254
        Me.agente_desc.Text = " "
        Me.agente_desc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Totaleivaesclusa
        '
        Me.Totaleivaesclusa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Totaleivaesclusa.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Totaleivaesclusa.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Totaleivaesclusa.Location = New System.Drawing.Point(121, 40)
        Me.Totaleivaesclusa.Name = "Totaleivaesclusa"
        Me.Totaleivaesclusa.Size = New System.Drawing.Size(84, 20)
        Me.Totaleivaesclusa.TabIndex = 255
        Me.Totaleivaesclusa.Text = " "
        Me.Totaleivaesclusa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_modificadocumentiemessi
        '
        Me.btn_modificadocumentiemessi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_modificadocumentiemessi.Location = New System.Drawing.Point(857, 24)
        Me.btn_modificadocumentiemessi.Name = "btn_modificadocumentiemessi"
        Me.btn_modificadocumentiemessi.Size = New System.Drawing.Size(150, 35)
        Me.btn_modificadocumentiemessi.TabIndex = 258
        Me.btn_modificadocumentiemessi.Text = "Archivio documenti emessi"
        Me.btn_modificadocumentiemessi.UseVisualStyleBackColor = True
        '
        'lbl_Prog_n
        '
        Me.lbl_Prog_n.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Prog_n.BackColor = System.Drawing.Color.BurlyWood
        Me.lbl_Prog_n.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Prog_n.Location = New System.Drawing.Point(161, 86)
        Me.lbl_Prog_n.Name = "lbl_Prog_n"
        Me.lbl_Prog_n.Size = New System.Drawing.Size(40, 83)
        Me.lbl_Prog_n.TabIndex = 259
        Me.lbl_Prog_n.Text = " "
        Me.lbl_Prog_n.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(756, 24)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(98, 35)
        Me.Button1.TabIndex = 260
        Me.Button1.Text = "Anagrafica"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btn_chiudi
        '
        Me.btn_chiudi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_chiudi.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_chiudi.Location = New System.Drawing.Point(928, 328)
        Me.btn_chiudi.Name = "btn_chiudi"
        Me.btn_chiudi.Size = New System.Drawing.Size(79, 31)
        Me.btn_chiudi.TabIndex = 261
        Me.btn_chiudi.Text = "Chiudi"
        Me.btn_chiudi.UseVisualStyleBackColor = True
        '
        'NPrezzo
        '
        Me.NPrezzo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.NPrezzo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NPrezzo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NPrezzo.Location = New System.Drawing.Point(339, 83)
        Me.NPrezzo.Name = "NPrezzo"
        Me.NPrezzo.Size = New System.Drawing.Size(65, 20)
        Me.NPrezzo.TabIndex = 262
        Me.NPrezzo.Text = " "
        Me.NPrezzo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'codicefiscale
        '
        Me.codicefiscale.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.codicefiscale.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.codicefiscale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.codicefiscale.Location = New System.Drawing.Point(91, 197)
        Me.codicefiscale.Name = "codicefiscale"
        Me.codicefiscale.Size = New System.Drawing.Size(110, 20)
        Me.codicefiscale.TabIndex = 264
        Me.codicefiscale.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_totaleprecedente
        '
        Me.lbl_totaleprecedente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_totaleprecedente.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_totaleprecedente.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_totaleprecedente.Location = New System.Drawing.Point(121, 60)
        Me.lbl_totaleprecedente.Name = "lbl_totaleprecedente"
        Me.lbl_totaleprecedente.Size = New System.Drawing.Size(84, 20)
        Me.lbl_totaleprecedente.TabIndex = 265
        Me.lbl_totaleprecedente.Text = " "
        Me.lbl_totaleprecedente.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        '
        'bandiera
        '
        Me.bandiera.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bandiera.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bandiera.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.bandiera.Font = New System.Drawing.Font("Microsoft Sans Serif", 70.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bandiera.ForeColor = System.Drawing.Color.Red
        Me.bandiera.Location = New System.Drawing.Point(697, 328)
        Me.bandiera.Name = "bandiera"
        Me.bandiera.Size = New System.Drawing.Size(53, 23)
        Me.bandiera.TabIndex = 267
        Me.bandiera.Text = " "
        Me.bandiera.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.bandiera.Visible = False
        '
        'sconto
        '
        Me.sconto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sconto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sconto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sconto.Location = New System.Drawing.Point(121, 20)
        Me.sconto.Name = "sconto"
        Me.sconto.Size = New System.Drawing.Size(84, 20)
        Me.sconto.TabIndex = 268
        Me.sconto.Text = " "
        Me.sconto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(6, 103)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(148, 37)
        Me.Button2.TabIndex = 269
        Me.Button2.Text = "Nuova anagrafica articolo (Ctrl+A)"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(7, 139)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(148, 36)
        Me.Button3.TabIndex = 272
        Me.Button3.Text = "Ultime vendite"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(744, 330)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(178, 10)
        Me.ProgressBar1.TabIndex = 277
        '
        'fidelity
        '
        Me.fidelity.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.fidelity.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.fidelity.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fidelity.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fidelity.Location = New System.Drawing.Point(7, 221)
        Me.fidelity.Name = "fidelity"
        Me.fidelity.Size = New System.Drawing.Size(194, 29)
        Me.fidelity.TabIndex = 278
        Me.fidelity.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.fidelity.Visible = False
        '
        'PanelTouch
        '
        Me.PanelTouch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanelTouch.Controls.Add(Me.Categoria_0)
        Me.PanelTouch.Controls.Add(Me.Categoria_1)
        Me.PanelTouch.Controls.Add(Me.Categoria_2)
        Me.PanelTouch.Controls.Add(Me.Categoria_3)
        Me.PanelTouch.Controls.Add(Me.FlowBottoni)
        Me.PanelTouch.Location = New System.Drawing.Point(5, 81)
        Me.PanelTouch.Name = "PanelTouch"
        Me.PanelTouch.Size = New System.Drawing.Size(263, 504)
        Me.PanelTouch.TabIndex = 280
        Me.PanelTouch.Visible = False
        '
        'Categoria_0
        '
        Me.Categoria_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Categoria_0.Font = New System.Drawing.Font("Comic Sans MS", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Categoria_0.ForeColor = System.Drawing.Color.Yellow
        Me.Categoria_0.Location = New System.Drawing.Point(3, 3)
        Me.Categoria_0.Name = "Categoria_0"
        Me.Categoria_0.Size = New System.Drawing.Size(63, 40)
        Me.Categoria_0.TabIndex = 100
        Me.Categoria_0.Text = "A"
        Me.Categoria_0.UseVisualStyleBackColor = False
        '
        'Categoria_1
        '
        Me.Categoria_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Categoria_1.Font = New System.Drawing.Font("Comic Sans MS", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Categoria_1.ForeColor = System.Drawing.Color.Yellow
        Me.Categoria_1.Location = New System.Drawing.Point(68, 3)
        Me.Categoria_1.Name = "Categoria_1"
        Me.Categoria_1.Size = New System.Drawing.Size(63, 40)
        Me.Categoria_1.TabIndex = 101
        Me.Categoria_1.Text = "B"
        Me.Categoria_1.UseVisualStyleBackColor = False
        '
        'Categoria_2
        '
        Me.Categoria_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Categoria_2.Font = New System.Drawing.Font("Comic Sans MS", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Categoria_2.ForeColor = System.Drawing.Color.Yellow
        Me.Categoria_2.Location = New System.Drawing.Point(133, 3)
        Me.Categoria_2.Name = "Categoria_2"
        Me.Categoria_2.Size = New System.Drawing.Size(63, 40)
        Me.Categoria_2.TabIndex = 102
        Me.Categoria_2.Text = "C"
        Me.Categoria_2.UseVisualStyleBackColor = False
        '
        'Categoria_3
        '
        Me.Categoria_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Categoria_3.Font = New System.Drawing.Font("Comic Sans MS", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Categoria_3.ForeColor = System.Drawing.Color.Yellow
        Me.Categoria_3.Location = New System.Drawing.Point(198, 3)
        Me.Categoria_3.Name = "Categoria_3"
        Me.Categoria_3.Size = New System.Drawing.Size(63, 40)
        Me.Categoria_3.TabIndex = 103
        Me.Categoria_3.Text = "D"
        Me.Categoria_3.UseVisualStyleBackColor = False
        '
        'FlowBottoni
        '
        Me.FlowBottoni.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FlowBottoni.Controls.Add(Me.FlowLayoutPanel1)
        Me.FlowBottoni.Location = New System.Drawing.Point(3, 49)
        Me.FlowBottoni.Name = "FlowBottoni"
        Me.FlowBottoni.Size = New System.Drawing.Size(260, 192)
        Me.FlowBottoni.TabIndex = 95
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(276, 0)
        Me.FlowLayoutPanel1.TabIndex = 96
        '
        'PanelTastierino
        '
        Me.PanelTastierino.Controls.Add(Me.btn_punto)
        Me.PanelTastierino.Controls.Add(Me.btn_contante)
        Me.PanelTastierino.Controls.Add(Me.btn_per)
        Me.PanelTastierino.Controls.Add(Me.btn_meno)
        Me.PanelTastierino.Controls.Add(Me.btn_piu)
        Me.PanelTastierino.Controls.Add(Me.btn_invio)
        Me.PanelTastierino.Controls.Add(Me.btn_canc)
        Me.PanelTastierino.Controls.Add(Me.btn_n0)
        Me.PanelTastierino.Controls.Add(Me.btn_n3)
        Me.PanelTastierino.Controls.Add(Me.btn_n2)
        Me.PanelTastierino.Controls.Add(Me.btn_n1)
        Me.PanelTastierino.Controls.Add(Me.btn_n6)
        Me.PanelTastierino.Controls.Add(Me.btn_n5)
        Me.PanelTastierino.Controls.Add(Me.btn_n4)
        Me.PanelTastierino.Controls.Add(Me.btn_n9)
        Me.PanelTastierino.Controls.Add(Me.btn_n8)
        Me.PanelTastierino.Controls.Add(Me.btn_n7)
        Me.PanelTastierino.Location = New System.Drawing.Point(272, 84)
        Me.PanelTastierino.Name = "PanelTastierino"
        Me.PanelTastierino.Size = New System.Drawing.Size(247, 223)
        Me.PanelTastierino.TabIndex = 0
        Me.PanelTastierino.Visible = False
        '
        'btn_punto
        '
        Me.btn_punto.BackColor = System.Drawing.Color.White
        Me.btn_punto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_punto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_punto.Location = New System.Drawing.Point(124, 132)
        Me.btn_punto.Name = "btn_punto"
        Me.btn_punto.Size = New System.Drawing.Size(59, 42)
        Me.btn_punto.TabIndex = 252
        Me.btn_punto.Tag = "."
        Me.btn_punto.Text = "."
        Me.btn_punto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_contante
        '
        Me.btn_contante.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_contante.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_contante.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_contante.Location = New System.Drawing.Point(4, 176)
        Me.btn_contante.Name = "btn_contante"
        Me.btn_contante.Size = New System.Drawing.Size(119, 42)
        Me.btn_contante.TabIndex = 251
        Me.btn_contante.Tag = "C{enter}"
        Me.btn_contante.Text = "Contante"
        Me.btn_contante.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_per
        '
        Me.btn_per.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_per.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_per.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_per.Location = New System.Drawing.Point(184, 89)
        Me.btn_per.Name = "btn_per"
        Me.btn_per.Size = New System.Drawing.Size(59, 42)
        Me.btn_per.TabIndex = 250
        Me.btn_per.Tag = "*"
        Me.btn_per.Text = "*"
        Me.btn_per.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_meno
        '
        Me.btn_meno.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_meno.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_meno.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_meno.Location = New System.Drawing.Point(184, 46)
        Me.btn_meno.Name = "btn_meno"
        Me.btn_meno.Size = New System.Drawing.Size(59, 42)
        Me.btn_meno.TabIndex = 249
        Me.btn_meno.Tag = "*-1{enter}"
        Me.btn_meno.Text = "-"
        Me.btn_meno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_piu
        '
        Me.btn_piu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_piu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_piu.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_piu.Location = New System.Drawing.Point(184, 3)
        Me.btn_piu.Name = "btn_piu"
        Me.btn_piu.Size = New System.Drawing.Size(59, 42)
        Me.btn_piu.TabIndex = 248
        Me.btn_piu.Tag = "{ADD}"
        Me.btn_piu.Text = "+"
        Me.btn_piu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_invio
        '
        Me.btn_invio.BackColor = System.Drawing.Color.Silver
        Me.btn_invio.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_invio.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_invio.Location = New System.Drawing.Point(124, 176)
        Me.btn_invio.Name = "btn_invio"
        Me.btn_invio.Size = New System.Drawing.Size(119, 42)
        Me.btn_invio.TabIndex = 247
        Me.btn_invio.Tag = "{enter}"
        Me.btn_invio.Text = "Invio"
        Me.btn_invio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_canc
        '
        Me.btn_canc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btn_canc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_canc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_canc.Location = New System.Drawing.Point(184, 132)
        Me.btn_canc.Name = "btn_canc"
        Me.btn_canc.Size = New System.Drawing.Size(59, 42)
        Me.btn_canc.TabIndex = 246
        Me.btn_canc.Tag = "{BACKSPACE}"
        Me.btn_canc.Text = "Canc"
        Me.btn_canc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_n0
        '
        Me.btn_n0.BackColor = System.Drawing.Color.White
        Me.btn_n0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_n0.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_n0.Location = New System.Drawing.Point(4, 132)
        Me.btn_n0.Name = "btn_n0"
        Me.btn_n0.Size = New System.Drawing.Size(119, 42)
        Me.btn_n0.TabIndex = 245
        Me.btn_n0.Tag = "0"
        Me.btn_n0.Text = "0"
        Me.btn_n0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_n3
        '
        Me.btn_n3.BackColor = System.Drawing.Color.White
        Me.btn_n3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_n3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_n3.Location = New System.Drawing.Point(124, 89)
        Me.btn_n3.Name = "btn_n3"
        Me.btn_n3.Size = New System.Drawing.Size(59, 42)
        Me.btn_n3.TabIndex = 244
        Me.btn_n3.Tag = "3"
        Me.btn_n3.Text = "3"
        Me.btn_n3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_n2
        '
        Me.btn_n2.BackColor = System.Drawing.Color.White
        Me.btn_n2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_n2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_n2.Location = New System.Drawing.Point(64, 89)
        Me.btn_n2.Name = "btn_n2"
        Me.btn_n2.Size = New System.Drawing.Size(59, 42)
        Me.btn_n2.TabIndex = 243
        Me.btn_n2.Tag = "2"
        Me.btn_n2.Text = "2"
        Me.btn_n2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_n1
        '
        Me.btn_n1.BackColor = System.Drawing.Color.White
        Me.btn_n1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_n1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_n1.Location = New System.Drawing.Point(4, 89)
        Me.btn_n1.Name = "btn_n1"
        Me.btn_n1.Size = New System.Drawing.Size(59, 42)
        Me.btn_n1.TabIndex = 242
        Me.btn_n1.Tag = "1"
        Me.btn_n1.Text = "1"
        Me.btn_n1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_n6
        '
        Me.btn_n6.BackColor = System.Drawing.Color.White
        Me.btn_n6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_n6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_n6.Location = New System.Drawing.Point(124, 46)
        Me.btn_n6.Name = "btn_n6"
        Me.btn_n6.Size = New System.Drawing.Size(59, 42)
        Me.btn_n6.TabIndex = 241
        Me.btn_n6.Tag = "6"
        Me.btn_n6.Text = "6"
        Me.btn_n6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_n5
        '
        Me.btn_n5.BackColor = System.Drawing.Color.White
        Me.btn_n5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_n5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_n5.Location = New System.Drawing.Point(64, 46)
        Me.btn_n5.Name = "btn_n5"
        Me.btn_n5.Size = New System.Drawing.Size(59, 42)
        Me.btn_n5.TabIndex = 240
        Me.btn_n5.Tag = "5"
        Me.btn_n5.Text = "5"
        Me.btn_n5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_n4
        '
        Me.btn_n4.BackColor = System.Drawing.Color.White
        Me.btn_n4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_n4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_n4.Location = New System.Drawing.Point(4, 46)
        Me.btn_n4.Name = "btn_n4"
        Me.btn_n4.Size = New System.Drawing.Size(59, 42)
        Me.btn_n4.TabIndex = 239
        Me.btn_n4.Tag = "4"
        Me.btn_n4.Text = "4"
        Me.btn_n4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_n9
        '
        Me.btn_n9.BackColor = System.Drawing.Color.White
        Me.btn_n9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_n9.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_n9.Location = New System.Drawing.Point(124, 3)
        Me.btn_n9.Name = "btn_n9"
        Me.btn_n9.Size = New System.Drawing.Size(59, 42)
        Me.btn_n9.TabIndex = 238
        Me.btn_n9.Tag = "9"
        Me.btn_n9.Text = "9"
        Me.btn_n9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_n8
        '
        Me.btn_n8.BackColor = System.Drawing.Color.White
        Me.btn_n8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_n8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_n8.Location = New System.Drawing.Point(64, 3)
        Me.btn_n8.Name = "btn_n8"
        Me.btn_n8.Size = New System.Drawing.Size(59, 42)
        Me.btn_n8.TabIndex = 237
        Me.btn_n8.Tag = "8"
        Me.btn_n8.Text = "8"
        Me.btn_n8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_n7
        '
        Me.btn_n7.BackColor = System.Drawing.Color.White
        Me.btn_n7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btn_n7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_n7.Location = New System.Drawing.Point(4, 3)
        Me.btn_n7.Name = "btn_n7"
        Me.btn_n7.Size = New System.Drawing.Size(59, 42)
        Me.btn_n7.TabIndex = 236
        Me.btn_n7.Tag = "7"
        Me.btn_n7.Text = "7"
        Me.btn_n7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FlowAlti
        '
        Me.FlowAlti.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowAlti.AutoScroll = True
        Me.FlowAlti.Location = New System.Drawing.Point(5, 25)
        Me.FlowAlti.Name = "FlowAlti"
        Me.FlowAlti.Size = New System.Drawing.Size(1014, 57)
        Me.FlowAlti.TabIndex = 282
        Me.FlowAlti.Visible = False
        '
        'grigliacasse
        '
        Me.grigliacasse.AllowUserToAddRows = False
        Me.grigliacasse.AllowUserToDeleteRows = False
        Me.grigliacasse.AllowUserToResizeColumns = False
        Me.grigliacasse.AllowUserToResizeRows = False
        Me.grigliacasse.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grigliacasse.Location = New System.Drawing.Point(3, 32)
        Me.grigliacasse.Name = "grigliacasse"
        Me.grigliacasse.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grigliacasse.Size = New System.Drawing.Size(401, 26)
        Me.grigliacasse.TabIndex = 286
        Me.ToolTip1.SetToolTip(Me.grigliacasse, "Doppio click per espandere")
        '
        'mscomm1
        '
        '
        'panel_basso
        '
        Me.panel_basso.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.panel_basso.Controls.Add(Me.crai_label)
        Me.panel_basso.Controls.Add(Label15)
        Me.panel_basso.Controls.Add(Me.codicelotteria)
        Me.panel_basso.Controls.Add(Label14)
        Me.panel_basso.Controls.Add(Me.grigliacasse)
        Me.panel_basso.Controls.Add(Me.btn_lista_altro_terminale2)
        Me.panel_basso.Controls.Add(Me.btn_lista_altro_terminale1)
        Me.panel_basso.Controls.Add(Me.fidelity)
        Me.panel_basso.Controls.Add(Label9)
        Me.panel_basso.Controls.Add(Me.NPrezzo)
        Me.panel_basso.Controls.Add(Me.btn_fatturadifferita)
        Me.panel_basso.Controls.Add(Label11)
        Me.panel_basso.Controls.Add(Me.Moltiplicatore)
        Me.panel_basso.Controls.Add(Me.btn_bolletta)
        Me.panel_basso.Controls.Add(Me.help)
        Me.panel_basso.Controls.Add(Me.btn_ddt)
        Me.panel_basso.Controls.Add(Me.btn_fattura)
        Me.panel_basso.Controls.Add(Me.btn_scarico)
        Me.panel_basso.Controls.Add(Me.ricerca)
        Me.panel_basso.Controls.Add(Me.Chiave)
        Me.panel_basso.Controls.Add(Me.operatore)
        Me.panel_basso.Controls.Add(Label12)
        Me.panel_basso.Controls.Add(Me.Button2)
        Me.panel_basso.Controls.Add(Me.codicefiscale)
        Me.panel_basso.Controls.Add(Me.lbl_Prog_n)
        Me.panel_basso.Controls.Add(Me.agente_desc)
        Me.panel_basso.Controls.Add(Me.codagente)
        Me.panel_basso.Controls.Add(Label2)
        Me.panel_basso.Controls.Add(Me.lbl_prog_d)
        Me.panel_basso.Controls.Add(Me.Button3)
        Me.panel_basso.Location = New System.Drawing.Point(5, 328)
        Me.panel_basso.Name = "panel_basso"
        Me.panel_basso.Size = New System.Drawing.Size(587, 257)
        Me.panel_basso.TabIndex = 283
        '
        'crai_label
        '
        Me.crai_label.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.crai_label.BackColor = System.Drawing.Color.Tan
        Me.crai_label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.crai_label.Location = New System.Drawing.Point(161, 169)
        Me.crai_label.Name = "crai_label"
        Me.crai_label.Size = New System.Drawing.Size(108, 34)
        Me.crai_label.TabIndex = 285
        Me.crai_label.Text = " "
        '
        'codicelotteria
        '
        Me.codicelotteria.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.codicelotteria.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.codicelotteria.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.codicelotteria.Location = New System.Drawing.Point(91, 175)
        Me.codicelotteria.Name = "codicelotteria"
        Me.codicelotteria.Size = New System.Drawing.Size(110, 20)
        Me.codicelotteria.TabIndex = 288
        Me.codicelotteria.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_lista_altro_terminale2
        '
        Me.btn_lista_altro_terminale2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_lista_altro_terminale2.Location = New System.Drawing.Point(548, 34)
        Me.btn_lista_altro_terminale2.Name = "btn_lista_altro_terminale2"
        Me.btn_lista_altro_terminale2.Size = New System.Drawing.Size(37, 31)
        Me.btn_lista_altro_terminale2.TabIndex = 283
        Me.btn_lista_altro_terminale2.Tag = "2"
        Me.btn_lista_altro_terminale2.Text = "2"
        Me.btn_lista_altro_terminale2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_lista_altro_terminale2.UseVisualStyleBackColor = True
        Me.btn_lista_altro_terminale2.Visible = False
        '
        'btn_lista_altro_terminale1
        '
        Me.btn_lista_altro_terminale1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_lista_altro_terminale1.Location = New System.Drawing.Point(548, 0)
        Me.btn_lista_altro_terminale1.Name = "btn_lista_altro_terminale1"
        Me.btn_lista_altro_terminale1.Size = New System.Drawing.Size(37, 31)
        Me.btn_lista_altro_terminale1.TabIndex = 282
        Me.btn_lista_altro_terminale1.Tag = "1"
        Me.btn_lista_altro_terminale1.Text = "1"
        Me.btn_lista_altro_terminale1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_lista_altro_terminale1.UseVisualStyleBackColor = True
        Me.btn_lista_altro_terminale1.Visible = False
        '
        'Chiave
        '
        Me.Chiave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Chiave.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chiave.Location = New System.Drawing.Point(3, 0)
        Me.Chiave.Name = "Chiave"
        Me.Chiave.Size = New System.Drawing.Size(401, 31)
        Me.Chiave.TabIndex = 1
        Me.Chiave.Tipo = 0
        '
        'operatore
        '
        Me.operatore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.operatore.Location = New System.Drawing.Point(91, 84)
        Me.operatore.Name = "operatore"
        Me.operatore.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.operatore.Size = New System.Drawing.Size(64, 20)
        Me.operatore.TabIndex = 270
        Me.operatore.Tipo = 0
        '
        'codagente
        '
        Me.codagente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.codagente.Location = New System.Drawing.Point(91, 60)
        Me.codagente.Name = "codagente"
        Me.codagente.Size = New System.Drawing.Size(64, 20)
        Me.codagente.TabIndex = 10
        Me.codagente.Tipo = 0
        '
        'TimerRitornaSuChiave
        '
        Me.TimerRitornaSuChiave.Interval = 30000
        '
        'SerialPortLetturaScanner
        '
        '
        'PrintDocumentF11
        '
        '
        'rendimento
        '
        Me.rendimento.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rendimento.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rendimento.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rendimento.Location = New System.Drawing.Point(255, 40)
        Me.rendimento.Name = "rendimento"
        Me.rendimento.Size = New System.Drawing.Size(51, 20)
        Me.rendimento.TabIndex = 284
        Me.rendimento.Text = " "
        Me.rendimento.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PrintDocumentSTf11
        '
        '
        'BackgroundWorker1
        '
        '
        'chklistaridotta
        '
        Me.chklistaridotta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklistaridotta.AutoSize = True
        Me.chklistaridotta.Location = New System.Drawing.Point(840, 344)
        Me.chklistaridotta.Name = "chklistaridotta"
        Me.chklistaridotta.Size = New System.Drawing.Size(83, 17)
        Me.chklistaridotta.TabIndex = 286
        Me.chklistaridotta.Text = "Lista veloce"
        Me.chklistaridotta.UseVisualStyleBackColor = True
        '
        'tipopagamento
        '
        Me.tipopagamento.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tipopagamento.BackColor = System.Drawing.Color.White
        Me.tipopagamento.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tipopagamento.FormattingEnabled = True
        Me.tipopagamento.Items.AddRange(New Object() {"Contante", "Assegni", "Carta elettronica", "Generico", "Buono pasto", "Bonifico", "Credito"})
        Me.tipopagamento.Location = New System.Drawing.Point(3, 129)
        Me.tipopagamento.Name = "tipopagamento"
        Me.tipopagamento.Size = New System.Drawing.Size(112, 21)
        Me.tipopagamento.TabIndex = 287
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Location = New System.Drawing.Point(596, 330)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(272, 216)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 287
        Me.PictureBox1.TabStop = False
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel2.Controls.Add(Label3)
        Me.FlowLayoutPanel2.Controls.Add(Me.nav)
        Me.FlowLayoutPanel2.Controls.Add(Me.nrighe)
        Me.FlowLayoutPanel2.Controls.Add(Me.Nav_convers12)
        Me.FlowLayoutPanel2.Controls.Add(Label1)
        Me.FlowLayoutPanel2.Controls.Add(Me.sconto)
        Me.FlowLayoutPanel2.Controls.Add(Me.ScontoL)
        Me.FlowLayoutPanel2.Controls.Add(Label8)
        Me.FlowLayoutPanel2.Controls.Add(Me.Totaleivaesclusa)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label13)
        Me.FlowLayoutPanel2.Controls.Add(Me.rendimento)
        Me.FlowLayoutPanel2.Controls.Add(Label10)
        Me.FlowLayoutPanel2.Controls.Add(Me.lbl_totaleprecedente)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label16)
        Me.FlowLayoutPanel2.Controls.Add(Me.RendimentoEuro)
        Me.FlowLayoutPanel2.Controls.Add(Label4)
        Me.FlowLayoutPanel2.Controls.Add(Me.Totaleeuro)
        Me.FlowLayoutPanel2.Controls.Add(Me.tipopagamento)
        Me.FlowLayoutPanel2.Controls.Add(Me.Contanti)
        Me.FlowLayoutPanel2.Controls.Add(Label6)
        Me.FlowLayoutPanel2.Controls.Add(Me.Resto)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(704, 365)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(315, 199)
        Me.FlowLayoutPanel2.TabIndex = 288
        '
        'nrighe
        '
        Me.nrighe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nrighe.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.nrighe.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nrighe.Location = New System.Drawing.Point(211, 0)
        Me.nrighe.Name = "nrighe"
        Me.nrighe.Size = New System.Drawing.Size(43, 20)
        Me.nrighe.TabIndex = 290
        Me.nrighe.Text = " "
        Me.nrighe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Nav_convers12
        '
        Me.Nav_convers12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Nav_convers12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Nav_convers12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Nav_convers12.Location = New System.Drawing.Point(260, 0)
        Me.Nav_convers12.Name = "Nav_convers12"
        Me.Nav_convers12.Size = New System.Drawing.Size(46, 20)
        Me.Nav_convers12.TabIndex = 291
        Me.Nav_convers12.Text = " "
        Me.Nav_convers12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Location = New System.Drawing.Point(211, 60)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 20)
        Me.Label16.TabIndex = 289
        Me.Label16.Text = "Ric.€"
        '
        'RendimentoEuro
        '
        Me.RendimentoEuro.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RendimentoEuro.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.RendimentoEuro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RendimentoEuro.Location = New System.Drawing.Point(255, 60)
        Me.RendimentoEuro.Name = "RendimentoEuro"
        Me.RendimentoEuro.Size = New System.Drawing.Size(51, 20)
        Me.RendimentoEuro.TabIndex = 288
        Me.RendimentoEuro.Text = " "
        Me.RendimentoEuro.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'clienteattivo
        '
        Me.clienteattivo.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clienteattivo.Location = New System.Drawing.Point(96, 25)
        Me.clienteattivo.Name = "clienteattivo"
        Me.clienteattivo.Size = New System.Drawing.Size(93, 32)
        Me.clienteattivo.TabIndex = 0
        Me.clienteattivo.Tipo = 0
        '
        'griglia
        '
        Me.griglia.AllowUserToOrderColumns = True
        Me.griglia.AllowUserToResizeRows = False
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.LightCyan
        Me.griglia.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle13
        Me.griglia.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.griglia.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.griglia.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.griglia.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.griglia.DefaultCellStyle = DataGridViewCellStyle14
        Me.griglia.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.griglia.Location = New System.Drawing.Point(12, 84)
        Me.griglia.Name = "griglia"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.griglia.RowHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.griglia.RowHeadersVisible = False
        Me.griglia.Size = New System.Drawing.Size(995, 238)
        Me.griglia.TabIndex = 212
        '
        'frmArticoloscarico
        '
        Me.AcceptButton = Me.ricerca
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.CancelButton = Me.btn_chiudi
        Me.ClientSize = New System.Drawing.Size(1019, 620)
        Me.Controls.Add(Me.bandiera)
        Me.Controls.Add(Me.FlowLayoutPanel2)
        Me.Controls.Add(Me.chklistaridotta)
        Me.Controls.Add(Me.btn_chiudi)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.FlowAlti)
        Me.Controls.Add(Me.panel_basso)
        Me.Controls.Add(Me.PanelTastierino)
        Me.Controls.Add(Me.PanelTouch)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cliente_desc)
        Me.Controls.Add(Me.btn_modificadocumentiemessi)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.clienteattivo)
        Me.Controls.Add(Me.griglia)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmArticoloscarico"
        Me.ShowInTaskbar = False
        Me.Text = "Movimentazione"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.PanelTouch.ResumeLayout(False)
        Me.FlowBottoni.ResumeLayout(False)
        Me.PanelTastierino.ResumeLayout(False)
        CType(Me.grigliacasse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panel_basso.ResumeLayout(False)
        Me.panel_basso.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        CType(Me.griglia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
