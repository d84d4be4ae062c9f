Imports System.IO
Imports Newtonsoft.Json

Partial Module Module1
    ' Stato di sessione: sottocassa e tipo operazione correnti della vendita
    Public Sottocassan As Integer
    Public SottocassaCn As Integer
    Public TipoOperazioneV_A As Integer
    Public FlagProvenienza As String = ""

    ' Percorsi
    Public PercorsoArchivio As String = ""
    Public PercorsoCopimag As String = ""

    ' Utente collegato
    Public TipoUtente As Integer
    Public glchiaveutente As String = ""
    Public nomeutente As String = ""
    Public LoginSucceeded As Boolean
    Public IdCausaleVenditaMain As Integer
    Public IdCausaleAcquistoMain As Integer

    ' Formati e decimali
    Public SFormatoF As String = "#,##0.00"
    Public SFormatoL As String = "#,##0.00"
    ' Passo di arrotondamento (Arrot) di prezzi, costi, fattura e righe: 0,01 per due cifre
    Public NDecP As Decimal = 0.01D
    Public NDecC As Decimal = 0.01D

    ' Database
    Public ConnBuilder As MySqlConnector.MySqlConnectionStringBuilder
    Public NomeSchemaMySql As String = ""

    ' Licenza
    Public FatturaElettronicaAbilitata As Boolean
    Public FlagDemo As Boolean
    Public BloccoGlobal As Boolean

    Public VediScad As Boolean
    Public flagDaCreaPDF As Boolean
    Public NomeFileArchivio As String = ""
    Public RicordaData As String = ""
    Public DataPerF3 As String = ""
    Public FrmPartClienti_PagatoAdessonote As String = ""
    Public FrmContRegistrazione_Visible As Boolean
    Public ListaIdDaSelezionatoFrmElenco As New List(Of Integer)
    Public DefaultPrinterName As String = ""

    ' Fatturazione DDT di fine mese
    Public Flag_Stampa_DDT_Fine_Mese As Boolean
    Public Flag_Stampa_DDT_Fine_Mese_prova As Boolean
    Public Flag_Stampa_DDT_Fine_Mese_eliminaddtpartitario As Boolean
    Public Flag_Stampa_DDT_Fine_Mese_NonInviareSuCarta As Boolean
    Public Flag_Stampa_DDT_Fine_Ricalcola As Boolean
    Public Flag_Stampa_DDT_NCopie As Integer
    Public Flag_Stampa_DDT_NomeStampante As String = ""
    Public Flag_Fattura_Assegna_lettera As String = ""

    Public Const vbKeyDelete As Integer = Keys.Delete
    Public Const vbKeyF2 As Integer = Keys.F2

    ''' <summary>
    ''' Avvio: parametri di connessione, archivio, parametri generali, controlli di licenza,
    ''' accesso dell'utente e menu principale.
    ''' </summary>
    <STAThread>
    Public Sub Main()
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)
        ' Un'eccezione sfuggita a un gestore mostra la finestra standard, come .NET: Mono la mostra
        ' solo se Environment.UserInteractive, che lì è sempre False, e se no chiude le finestre.
        ' Come .NET, Interrompi chiude il programma (l'Application.Exit di Mono lo lascia vivo).
        AddHandler Application.ThreadException, Sub(s, e) If New ThreadExceptionDialog(e.Exception).ShowDialog() = DialogResult.Abort Then End
        ImpostaCaratteriPdf()

        ' Senza parametrimysql.txt si apre la maschera che lo scrive (e chiude il programma)
        If Not File.Exists(My.Application.Info.DirectoryPath & "\parametrimysql.txt") Then
            Dim f As New frmparametriMySql
            f.ShowDialog()
            Exit Sub
        End If

        ApriArchivio()
        CaricaParametri()

        Dim cv As New ClassiVarie
        cv.AdeguaNumeroCompleto()
        ModificaTabelle()

        ' Licenza
        cv.ControlloPeriodoProva()
        cv.VerificaAttivazioneFatturaElettronica()
        BloccoGlobal = ParametriObj.BloccoTotale

        ' Accesso utente
        Dim fl As New frmLogin
        If fl.ShowDialog() <> DialogResult.OK Then End
        fl.Dispose()

        If ParametriObjB.ControlloInattivita Then InactivityMonitor.StartMonitoring()

        Sottocassan = 1
        SottocassaCn = 1
        TipoOperazioneV_A = 1
        VediScad = True

        Application.Run(My.Forms.frmmenu)
    End Sub

    ''' <summary>
    ''' Legge parametrimysql.txt (righe chiave=valore), prepara StringaConnessione, NomeSchemaMySql
    ''' e ConnBuilder, apre Conn e il recordset globale Parametri.
    ''' </summary>
    Public Sub ApriArchivio()
        Dim righe() As String = File.ReadAllLines(My.Application.Info.DirectoryPath & "\parametrimysql.txt")
        StringaConnessione = Join(righe, ";")
        Dim p As Welvovik0.MysqlParametri = GetParametriMySql(StringaConnessione)
        Dim porta As String = EstraiElementoStringaConnessione("PORT")
        If porta = "" Then porta = "3306"

        NomeSchemaMySql = p.Database
        ConnBuilder = New MySqlConnector.MySqlConnectionStringBuilder With {
            .Server = p.Server,
            .Database = p.Database,
            .UserID = p.Username,
            .Password = p.Password,
            .Port = CUInt(porta)
        }

        Conn = New ADODB.Connection
        Conn.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Conn.Open(StringaConnessione)

        Parametri = New ADODB.Recordset
        Parametri.Open("select * from parametrigenerali order by id limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
    End Sub

    ''' <summary>
    ''' Carica ParametriObj, ParametriObjB e ParametriPerPCObj, calcola IdentificativoPc/Cassan e
    ''' imposta formati, decimali, anno contabile, percorsi e dati ftp.
    ''' </summary>
    Public Sub CaricaParametri()
        Using db As New Welvovik0.DBWelvovik
            ParametriObj = (From x In db.ParametriObjs).FirstOrDefault
            ParametriObjB = Nothing
            If ParametriObj.ParametriB <> "" Then ParametriObjB = JsonConvert.DeserializeObject(Of Welvovik0.ParametriObjB)(ParametriObj.ParametriB)
            If ParametriObjB Is Nothing Then ParametriObjB = New Welvovik0.ParametriObjB

            Init()

            ParametriPerPCObj = (From x In db.ParametriPerPCs Where x.identificativopc = Cassan).FirstOrDefault
            ' Nuova postazione: la riga di parametriperpc che Parametri legge e scrive
            If ParametriPerPCObj Is Nothing Then
                Conn.Execute("insert into parametriperpc (identificativopc) values (" & Cassan & ")")
                ParametriPerPCObj = (From x In db.ParametriPerPCs Where x.identificativopc = Cassan).FirstOrDefault
            End If
            ' Nessuna impostazione per pc salvata: l'oggetto vuoto che SendDataToEcr e Parametri leggono
            If ParametriPerPCObj.ParametriPerPCB & "" = "" Then
                ParametriPerPCObj.ParametriPerPCB = JsonConvert.SerializeObject(New Welvovik0.ParametriPerPCB)
                db.SaveChanges()
            End If
        End Using

        Dim cifreP As Integer = IIf(ParametriObj.CifrePrezzo > 0, ParametriObj.CifrePrezzo, 2)
        Dim cifreC As Integer = IIf(ParametriObj.CifreCosto > 0, ParametriObj.CifreCosto, 2)
        Dim cifreF As Integer = IIf(ParametriObj.DecimaliFattura > 0, ParametriObj.DecimaliFattura, 2)
        NDecP = CDec(10 ^ -cifreP)
        NDecC = CDec(10 ^ -cifreC)
        NDec = CDec(10 ^ -cifreF)
        NDecL = NDec
        SFormato = "0." & StrDup(cifreP, "0")
        SFormatop = SFormato
        SFormatoC = "0." & StrDup(cifreC, "0")
        SFormatoF = "#,##0." & StrDup(cifreF, "0")
        SFormatoL = "#,##0." & StrDup(cifreP, "0")
        MyAnnoContabile = IIf(ParametriObj.annocontabile > 0, ParametriObj.annocontabile, Today.Year)

        PercorsoArchivio = My.Application.Info.DirectoryPath
        PercorsoCopimag = PercorsoArchivio & "\copiamag"

        indirizzoftp = ParametriObj.PDAFTPIndirizzo
        nomeutenteftp = ParametriObj.PDAFTPNomeUtente
        passwordftp = ParametriObj.PDAFTPPassword
    End Sub

End Module
