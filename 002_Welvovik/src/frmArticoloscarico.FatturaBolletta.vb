' Turns the open sale lines of the current till and sub-till (Cassan, Sottocassan) into sales
' documents: an invoice, pro-forma or receipt through frmfattura, a bolletta or DDT through
' frmBolletta or frmfattura, or extra lines on an existing bolletta of the current year. Each
' handler first checks the user's rights in glchiaveutente, where type-1 users pass. It then loads
' the lines through the DBWelvovik context, attaches their article and VAT code, sets
' FlagProvenienza and the target form's flags, and shows that form modally. Afterwards it
' refreshes the grid with RiempiGrigliaVendite and returns focus to Chiave. The sale lines are
' read and written both by ADODB recordsets on Conn and by the context, so each side saves its
' changes before the other reads. A helper copies the lines into sub-till 77, and the constructor
' restores the per-PC switches.
Imports ADODB
Imports System.Data.Entity
Imports System.Data.Entity.Migrations
Imports Welvovik.Welvovik0

Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    Dim myBindingSource As New System.Windows.Forms.BindingSource
    Dim PulsantiTipoPagamento As Boolean = False
    Public PulsantiTipoPagamentoHaiScelto As Boolean = False
    Dim CategoriaAttiva As String = "A"
    Dim mymassimo As Byte = 50
    Dim FirstDisplayedScrollingRowIndex As Integer = -1
    Public FlagDaModificaArticoliDocumento As Boolean = False
    Public FlagScaricoMagazzinoAvvennuto As Boolean = False
    Public iddocumentofatturedati As Long = 0
    Private WithEvents myWebClient As New System.Net.WebClient

    Public Sub btn_fattura_Click(sender As Object, e As EventArgs) Handles btn_fattura.Click, ToolStripMenuItem55.Click, ToolStripMenuItem18.Click, ToolStripMenuItem48.Click
        Using db As New DBWelvovik
            ' For users other than type 1, a "0" at character 5 of glchiaveutente blocks every
            ' document from this handler.
            If Not TipoUtente = 1 And Mid(glchiaveutente, 5, 1) = "0" Then Exit Sub
            ' A "0" at character 20 turns on the minimum-price check, but only for operation type
            ' 1; a True result from ControlloMinimoPrezzo cancels the document.
            If Not TipoUtente = 1 And Mid(glchiaveutente, 20, 1) = "0" Then
                If TipoOperazioneV_A = 1 Then
                    If ControlloMinimoPrezzo() Then Exit Sub
                End If
            End If

            Dim vv As New ADODB.Recordset
            Dim operator1 As New ADODB.Recordset
            Dim riga As New ADODB.Recordset
            ' When the parameter richiedioperatore is set, an operator code is required: an empty
            ' field, or one matching no user, puts focus back on it and issues nothing.
            If CBool(Parametri!richiedioperatore) Then
                If operatore.Text = "" Then
                    operatore.Focus()
                    Exit Sub
                Else
                    Dim cmdOperatore As New ADODB.Command
                    cmdOperatore.ActiveConnection = Conn
                    cmdOperatore.CommandText = "select * from NomiUtenti where concat(codiceoperatore,codiceoperatore2)=?"
                    ' The match is on codiceoperatore joined to codiceoperatore2, and the
                    ' parameter size follows the typed length with a minimum of 1.
                    cmdOperatore.Parameters.Append(cmdOperatore.CreateParameter("codice", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, Math.Max(1, Len(operatore.Text)), operatore.Text))
                    operator1.Open(cmdOperatore, Type.Missing, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                    If operator1.BOF Then
                        operatore.Focus()
                        operator1.Close()
                        Exit Sub
                    End If
                    ' The typed code is replaced with the first part alone. For example, "AB12"
                    ' matching codiceoperatore "AB" and codiceoperatore2 "12" becomes "AB" on the
                    ' invoice.
                    operatore.Text = operator1!codiceoperatore
                    operator1.Close()
                End If
            End If

            ' A non-zero ConversioneCodiceIvaInFatturazione overwrites the VAT code of every line
            ' of this till and sub-till, whatever its operation type. The save comes before the
            ' ADODB reads below, so they see the new code.
            If ParametriObj.ConversioneCodiceIvaInFatturazione <> 0 Then
                Dim lista As List(Of Vendita) = db.Venditas.Where(Function(x) x.Cassan = Cassan).Where(Function(x) x.SottoCassaN = Sottocassan).ToList()
                For Each jj As Vendita In lista
                    jj.Aliquota = ParametriObj.ConversioneCodiceIvaInFatturazione
                    db.Venditas.AddOrUpdate(jj)
                Next
                db.SaveChanges()
            End If

            ' With no type-1 lines on this till, the handler ends here and no form opens.
            vv.Open("select * from vendite where  tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by idpos", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If vv.BOF Then
                vv.Close()
                Exit Sub
            End If
            vv.Close()
            vv.Open("select vendite.* from Vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by idpos", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

            ' Each sale line is checked against the rows of stringapuntotel, and only the first
            ' row whose riga1 appears in the line's description counts (Exit Do).
            Dim trovato As Boolean = False
            While Not vv.EOF
                riga.Open("select * from stringapuntotel", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                Do While Not riga.EOF
                    If InStr(vv.Fields("descrizione").Value, riga!riga1) > 0 Then
                        Dim sottocassa As New ADODB.Recordset
                        ' If no line with codice equal to riga1 exists yet, one is added with um
                        ' "*", the matched line's VAT code and riga2 as description. Two lines
                        ' matching the same riga1 therefore add a single extra line, because the
                        ' second finds the first one's addition.
                        sottocassa.Open("select * from Vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " and codice='" & Rp(riga!riga1) & "' order by idpos", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
                        If sottocassa.BOF Then
                            sottocassa.AddNew()
                            RecordVuoto(sottocassa)
                            sottocassa!tipooperazione = 1
                            sottocassa!codice = riga!riga1
                            sottocassa!um = "*"
                            sottocassa!aliquota = vv!aliquota
                            sottocassa!descrizione = riga!riga2
                            sottocassa.Fields("SottoCassaN").Value = Sottocassan
                            sottocassa.Fields("CassaN").Value = Cassan
                            sottocassa.Update()
                        End If
                        sottocassa.Close()
                        trovato = True
                        Exit Do
                    End If
                    riga.MoveNext()
                Loop
                riga.Close()
                vv.MoveNext()
            End While
            vv.Close()

            ' The grid is reloaded so it shows any lines just added before the invoice form opens.
            RiempiGrigliaVendite()
            FlagProvenienza = "IMMEDIATA"
            ' Inserisci in fattura Pro-Forma and Stampa > Ricevuta issue the same document as their type.
            If sender Is ToolStripMenuItem18 Or sender Is ToolStripMenuItem39 Then FlagProvenienza = "PRO-FORMA"
            ' btn_fattura and ToolStripMenuItem55 keep "IMMEDIATA".
            If sender Is ToolStripMenuItem48 Then FlagProvenienza = "RICEVUTAFISCALE"
            Dim f As New frmfattura
            f.myform = Me

            ' This query filters on TipoOperazioneV_A, while the checks above use operation type 1
            ' alone. Include loads the related rows, and the loop still assigns Magazz and
            ' CodiceIva by separate lookups, leaving Nothing where no article or VAT code matches.
            f.venditaDaGestires = db.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = Sottocassan).Include(Function(x) x.CodiceIva).Include(Function(x) x.Magazz).OrderBy(Function(x) x.IdPos).ToList()
            For Each jj In f.venditaDaGestires
                jj.Magazz = db.Magazzs.FirstOrDefault(Function(x) x.Id = jj.IdArticolo)
                jj.CodiceIva = db.CodiceIvas.FirstOrDefault(Function(x) x.Codice = jj.Aliquota)
            Next
            f.Sconto.Text = sconto.Text
            f.FlagMemorizzaDocumenti = True
            f.FlagMemorizzaPartitario = True
            f.FlagScaricoMagazzino = True
            f.FlagScadenze = True
            f.FlagLuogodidestinazione = True
            f.flagdatiddt.Checked = True
            f.FlagContabileBassa = True
            f.operatore.Text = operatore.Text
            f.TerminaleN.Text = CStr(Cassan)
            f.dettaglioaprezziivaesclusa.Checked = CBool(Parametri!TrattAMENTOIvaADebITO)
            ' With ncollidaquantita, the number of packages is the first space-separated word of
            ' nav, so "12 pz" gives "12", and the weight comes from Nav_convers12.
            If ParametriObj.ncollidaquantita Then
                f.Ncolli.Text = nav.Text.Split(" "c)(0)
                f.peso.Text = Nav_convers12.Text
            End If
            f.idcliente.Text = clienteattivo.Text
            f.idagente.Text = codagente.Text
            ' The dialog is modal, so the grid refresh runs only after the invoice form closes and
            ' shows whatever that form left in the sale lines. The operator is cleared so the next
            ' document asks for it again.
            f.ShowDialog()
            f.Dispose()
            RiempiGrigliaVendite()
            operatore.Text = ""
            Chiave.Focus()
        End Using

    End Sub


    ''' <summary>
    ''' Bolletta and DDT: the lines of this till go to frmBolletta (tipo BOLLETTA) or to frmfattura
    ''' (tipo DDT), with the flags the archive gives each (a DDT in the ledger only with ddtinpartitario,
    ''' and with no due dates).
    ''' </summary>
    Private Sub btn_bolletta_Click(sender As Object, e As EventArgs) Handles btn_bolletta.Click, btn_ddt.Click, ToolStripMenuItem56.Click, ToolStripMenuItem57.Click
        ' The same rights checks as the invoice; here the character-20 check is a single-line
        ' nested If, so ControlloMinimoPrezzo runs only when all three conditions hold.
        If Not TipoUtente = 1 And Mid(glchiaveutente, 5, 1) = "0" Then Exit Sub
        If Not TipoUtente = 1 And Mid(glchiaveutente, 20, 1) = "0" And TipoOperazioneV_A = 1 Then If ControlloMinimoPrezzo() Then Exit Sub
        Using db As New DBWelvovik
            Dim righe = db.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = Sottocassan).OrderBy(Function(x) x.IdPos).ToList()
            ' With no lines for this till, neither form opens and the grid is not refreshed.
            If righe.Count = 0 Then Exit Sub
            For Each jj In righe
                jj.Magazz = db.Magazzs.FirstOrDefault(Function(x) x.Id = jj.IdArticolo)
                jj.CodiceIva = db.CodiceIvas.FirstOrDefault(Function(x) x.Codice = jj.Aliquota)
            Next
            ' btn_bolletta and ToolStripMenuItem57 open frmBolletta; btn_ddt and
            ' ToolStripMenuItem56 take the DDT branch.
            If sender Is btn_bolletta Or sender Is ToolStripMenuItem57 Then
                FlagProvenienza = "BOLLETTA"
                Dim f As New frmBolletta
                f.myform = Me
                f.venditaDaGestires = righe
                f.Sconto.Text = sconto.Text
                f.FlagMemorizzaDocumenti = True
                f.FlagMemorizzaPartitario = True
                f.FlagScaricoMagazzino = True
                f.FlagScadenze = True
                f.FlagLuogodidestinazione = True
                f.FlagDatiDDT = True
                f.FlagContabileBassa = True
                f.TerminaleN.Text = CStr(Cassan)
                f.dettaglioaprezziivaesclusa.Checked = CBool(Parametri!TrattAMENTOIvaADebITO)
                f.idcliente.Text = clienteattivo.Text
                f.idagente.Text = codagente.Text
                f.ShowDialog()
                f.Dispose()
            Else
                FlagProvenienza = "DDT"
                Dim f As New frmfattura
                f.myform = Me
                f.venditaDaGestires = righe
                f.Sconto.Text = sconto.Text
                f.FlagMemorizzaDocumenti = True
                f.FlagMemorizzaPartitario = CBool(Parametri("ddtinpartitario").Value)
                f.FlagScaricoMagazzino = True
                f.FlagScadenze = False
                f.FlagLuogodidestinazione = True
                f.flagdatiddt.Checked = True
                ' Unlike every other document opened in this class, a DDT sets FlagContabileBassa
                ' to False.
                f.FlagContabileBassa = False
                f.operatore.Text = operatore.Text
                f.TerminaleN.Text = CStr(Cassan)
                f.dettaglioaprezziivaesclusa.Checked = CBool(Parametri!TrattAMENTOIvaADebITO)
                f.idcliente.Text = clienteattivo.Text
                f.idagente.Text = codagente.Text
                f.ShowDialog()
                f.Dispose()
            End If
        End Using
        RiempiGrigliaVendite()
        Chiave.Focus()
    End Sub

    ''' <summary>
    ''' Aggiungi a bolletta esistente: the lines of this till join the bolletta of the number asked
    ''' (of this year), copied into its lines as a new bolletta copies them, and unloaded as a new
    ''' bolletta unloads hers; then the bolletta opens as the archive reopens it, with every line,
    ''' and its save writes the new totals, ledger and due dates.
    ''' </summary>
    Private Sub AggiungiABollettaEsistenteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AggiungiABollettaEsistenteToolStripMenuItem.Click
        If Not TipoUtente = 1 And Mid(glchiaveutente, 5, 1) = "0" Then Exit Sub
        Dim numero As String = InputBox("Numero bolletta esistente").Trim
        If numero = "" Then Exit Sub
        ' The number must belong to a BOLLETTA with tipomovimento 0 dated this calendar year. Rows
        ' are ordered by idnumber descending, so when several match, the newest is used.
        Dim rs As Recordset = EseguiSqlParametri("select idnumber, numdoc, lettera, datadoc, codcliente, causaletrasporto from fatturedati where tipodocumento='BOLLETTA' and tipomovimento=0 and numdoc=? and year(datadoc)=? order by idnumber desc", New List(Of String)({numero, CStr(Year(Today))}))
        If rs.EOF Then
            rs.Close()
            MsgBox("Bolletta non trovata", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim idnumber As Integer = CInt(rs!idnumber.Value)
        Dim sc As New FrmArticoloScaricoUscita
        ' The number shown is numdoc followed by "/" and lettera only when lettera is not empty:
        ' numdoc 15 with lettera "B" gives "15/B", with no lettera just "15".
        sc.numerodoc.Text = NullotoVuoto(rs!numdoc.Value) & IIf(NullotoVuoto(rs!lettera.Value) <> "", "/" & NullotoVuoto(rs!lettera.Value), "")
        sc.datadoc.Text = Format(rs!datadoc.Value, "dd/MM/yyyy")
        sc.data.Text = sc.datadoc.Text
        sc.codmovimento.Text = NullotoVuoto(rs!causaletrasporto.Value)
        ' A null customer becomes "0".
        sc.idanagrafica.Text = CStr(Nulloto0(rs!codcliente.Value))
        rs.Close()
        FlagProvenienza = "BOLLETTA"
        Using db As New DBWelvovik
            Dim righe = db.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = Sottocassan).OrderBy(Function(x) x.IdPos).ToList()
            ' With no lines on the till, the handler stops before anything is added to the
            ' bolletta.
            If righe.Count = 0 Then Exit Sub
            For Each v1 In righe
                ' Each line gets a new empty FattureArticoli record, whose idpos receives a copy
                ' of the vendite row. The sale line keeps that id in Idfatturearticoli, and the
                ' copy is tied to the bolletta through numrecdati.
                Dim IdRecordArticolo = RecordVuotoMysql("FattureArticoli", Conn, "idpos", 0)
                CopiaRecordMySql("vendite", "fatturearticoli", Conn, "idpos", v1.IdPos, IdRecordArticolo, "idpos", Nothing)
                v1.Idfatturearticoli = IdRecordArticolo
                EseguiSqlParametri("update fatturearticoli set numrecdati=? where idpos=?", New List(Of String)({CStr(idnumber), CStr(IdRecordArticolo)}))
            Next
            ' The save writes the Idfatturearticoli links set in the loop.
            db.SaveChanges()
        End Using
        ' OrElse stops at the first true term, so the question appears only when neither the
        ' user's character 24 (for non-type-1 users) nor NessunaDomandaInFatturazione skips it.
        ' Cancel leaves the lines added but not unloaded.
        If (TipoUtente <> 1 And Mid(glchiaveutente, 24, 1) = "1") OrElse CBool(Parametri("NessunaDomandaInFatturazione").Value) OrElse MsgBox("Effettuare lo scarico di magazzino?", vbQuestion + vbOKCancel) = vbOK Then
            sc.myform = Me
            sc.tipodocumento.Text = FlagProvenienza
            sc.IdNumberFattura.Text = CStr(idnumber)
            ' NoScontrino is True when Noscontrinodopobolletta is non-zero; a null counts as zero.
            sc.NoScontrino = Nulloto0(Parametri!Noscontrinodopobolletta.Value) <> 0
            ScaricoDaKey = Keys.F9
            sc.btn_scarico_Click(sc.btn_scarico, New EventArgs)
        End If
        sc.Dispose()
        Using db As New DBWelvovik
            Dim f As New frmBolletta
            f.myform = Me
            f.idfatturaDaRistampa.Text = CStr(idnumber)
            ' The lines are read back from FatturaDetts by NumRecdati, so the form gets the old
            ' lines and the ones just added, as a deep-copied List(Of Vendita) in idpos order.
            f.venditaDaGestires = Funzioni.CreateDeepCopy(Of List(Of Vendita))(db.FatturaDetts.Where(Function(x) x.NumRecdati = idnumber).OrderBy(Function(x) x.Idpos).ToList)
            For Each vend In f.venditaDaGestires
                vend.Magazz = db.Magazzs.FirstOrDefault(Function(x) x.Id = vend.IdArticolo)
                vend.CodiceIva = db.CodiceIvas.FirstOrDefault(Function(x) x.Codice = vend.Aliquota)
            Next
            f.FlagMemorizzaDocumenti = True
            f.FlagMemorizzaPartitario = True
            f.FlagScaricoMagazzino = True
            f.FlagScadenze = True
            f.FlagLuogodidestinazione = True
            f.FlagDatiDDT = True
            f.FlagContabileBassa = True
            f.dettaglioaprezziivaesclusa.Checked = CBool(Parametri!TrattAMENTOIvaADebITO)
            f.ShowDialog()
            f.Dispose()
        End Using
        RiempiGrigliaVendite()
        Chiave.Focus()
    End Sub

    Private Sub TraslaVenditeAlla77()
        Dim v1 As New Recordset, v2 As New Recordset
        ' Lines already in sub-till 77 for this till are deleted first, so it holds only the copy
        ' made here.
        Conn.Execute("DELETE  from Vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=77")
        v1.Open("select * from Vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by idpos", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' v2 is opened on the whole table only to append the copies with AddNew.
        v2.Open("select * from Vendite", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        Dim idrit As Long = 0, idrigaarticolo As Long = 0, prezzounit As Decimal = 0
        While Not v1.EOF
            Dim trovato As Boolean = False
            If 0 And v1!numeroseriale.ToString <> "" Then
                If v1!idarticolo = idrigaarticolo Then
                    If v1!prezzo_unitario = prezzounit Then
                        Conn.Execute("update vendite set quantità=quantità+" & v1!quantità & " where idpos=" & idrit)
                        Conn.Execute("update vendite set descrizione=concat(descrizione,' ','" & Rp(v1!numeroseriale) & "') where idpos=" & idrit)
                        trovato = True
                    End If
                End If
            End If
            If Not trovato Then
                v2.AddNew()
                CopiaRecord(v1, v2)
                ' Each copy keeps every field of its source except the sub-till, which becomes 77.
                v2.Fields("SottoCassaN").Value = 77
                v2.Update()
                ' The idpos is read back from the row just added.
                idrit = CLng(v2.Fields("idpos").Value)
                idrigaarticolo = Nulloto0(v1!IDARTICOLO)
                prezzounit = Nulloto0(v1!PREZZO_UNITARIO)
                ' A line with a serial number gets it appended to the copy's description after "
                ' SN ": "Phone" with serial "X1" becomes "Phone SN X1". The serial is passed as a
                ' parameter sized to its length, with a minimum of 1.
                If v1!numeroseriale.ToString <> "" Then
                    Dim seriale As String = CStr(v1.Fields("numeroseriale").Value)
                    Dim cmdSeriale As New ADODB.Command
                    cmdSeriale.ActiveConnection = Conn
                    cmdSeriale.CommandText = "update vendite set descrizione=concat(descrizione,' SN ',?) where idpos=" & idrit
                    cmdSeriale.Parameters.Append(cmdSeriale.CreateParameter("seriale", DataTypeEnum.adVarChar, ParameterDirectionEnum.adParamInput, Math.Max(1, Len(seriale)), seriale))
                    cmdSeriale.Execute()
                End If
            End If
            v1.MoveNext()
        End While
        v1.Close()
        v2.Close()
    End Sub


    Private Sub idarticolo_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub idarticolo_TextChanged(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' The timer runs only while Chiave is out of focus: it is started when Chiave loses focus and
    ''' stopped when Chiave gets it back.
    ''' </summary>
    Private Sub Chiave_GotFocus(sender As Object, e As EventArgs) Handles Chiave.GotFocus
        TimerRitornaSuChiave.Stop()
    End Sub
    Private Sub Chiave_KeyDown(sender As Object, e As KeyEventArgs) Handles Chiave.KeyDown

    End Sub
    Private Sub Chiave_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Chiave.KeyPress

    End Sub
    Private Sub Chiave_LostFocus(sender As Object, e As EventArgs) Handles Chiave.LostFocus
        TimerRitornaSuChiave.Start()
    End Sub

    Private Sub Chiave_TextChanged(sender As Object, e As EventArgs) Handles Chiave.TextChanged

    End Sub

    Private Sub btn_cassa1_Click(sender As Object, e As EventArgs)

    End Sub

    Public Sub New()
        ' InitializeComponent must run first, since every line below sets controls it creates.
        Me.InitializeComponent()
        Dim parametriperui As ParametriPerPC
        Using db As New DBWelvovik
            NPrezzo.Text = "1"
            ' The per-PC settings row is found by IdentificativoPc. If it is missing, each
            ' null-conditional below falls back to 0 or False, so every switch starts unchecked.
            parametriperui = db.ParametriPerPCs.Where(Function(x) x.identificativopc = IdentificativoPc).FirstOrDefault()

            ' A stored non-zero value checks the menu item; zero or a missing row leaves it
            ' unchecked.
            mnuivati.Checked = If(parametriperui?.acquistoacostiivati, 0) <> 0

            chklistaridotta.Checked = If(parametriperui?.listaridottainvendita, False)
            ' The switches of Impostazioni, as their clicks store them.
            toolusacoloriingriglia.Checked = If(parametriperui?.usacoloriingriglia, 0) <> 0
            ListaArticoliStop.Checked = If(parametriperui?.ListaArticoliStop, 0) <> 0
            ricaricamediavisibile.Checked = If(parametriperui?.ricaricamedia, 0) <> 0
            inserisciconincolla.Checked = If(parametriperui?.inserisciconincolla, 0) <> 0
            soloarticoligiamovimentati.Checked = If(parametriperui?.soloarticoligiamovimentati, 0) <> 0
            Listadiversoda0.Checked = If(parametriperui?.Listadiversoda0, False)
            ' The average-markup label and field are shown only when ricaricamediavisibile is
            ' checked.
            Label13.Visible = ricaricamediavisibile.Checked
            rendimento.Visible = ricaricamediavisibile.Checked
            ' These two switches come from LeggiValoredefault for this PC and are on only when the
            ' stored value is "SI".
            CodiceABarreInGrigliaScarico.Checked = LeggiValoredefault("CodiceABarreInGrigliaScarico", IdentificativoPc) = "SI"
            ScaricoFlash.Checked = LeggiValoredefault("ScaricoFlash", IdentificativoPc) = "SI"
            ' These three switches come from the global parameter objects, not from the per-PC
            ' row.
            raggruppaVenditeStessoIdarticolo.Checked = If(ParametriObj?.raggruppavenditestessoidarticolo, False)
            PulsantiTipoPagamentoTool.Checked = If(ParametriObj?.PulsantiTipoPagamento, False)
            Giacenza2InGrigliaVendita.Checked = If(ParametriObjB?.Giacenza2InGrigliaVendita, False)

            ' With BloccoGlobal set, the "Welvovik" cell of the first grid row is emptied; this
            ' needs at least one row in the grid.
            If BloccoGlobal Then
                griglia.Rows(0).Cells("Welvovik").Value = ""
            End If
        End Using
    End Sub


End Class
