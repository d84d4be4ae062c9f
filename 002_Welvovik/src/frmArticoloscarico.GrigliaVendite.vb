Imports System.Data.Entity
Imports Welvovik.Welvovik0

Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    Public QuaredorCard As String = ""
    Public QuaredorImportoScontrino As Decimal
    Public QuaredorPuntiCalcolati As Integer
    Public QuaredorPuntiPrecedenti As Integer

    ''' <summary>
    ''' Sub-till of the list on screen: Sottocassan for a sale, SottocassaCn for a load.
    ''' </summary>
    Private ReadOnly Property SottocassaLista As Integer
        Get
            Return IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn)
        End Get
    End Property

    Private Sub frmArticoloscarico_Load(sender As Object, e As EventArgs) Handles Me.Load
        If TipoOperazioneV_A = 1 Then
            Me.Text = "Scarico"
        Else
            Me.Text = "Carico"
        End If
        RiempiGrigliaVendite()
        coloreSottocassa()
        panel_basso.Controls.Add(quaredor_label) ' fidelity points beside crai_label (frmArticoloscarico.BolleFidelity)
        tipopagamento.SelectedIndex = 0 ' Contante (register key 1T, the sale's tipopagamento) until another is chosen
    End Sub

    ''' <summary>
    ''' Reads the list of this till and sub-till from vendite and binds it to the grid, then
    ''' recomputes the totals.
    ''' </summary>
    Public Sub RiempiGrigliaVendite()
        Using db As New DBWelvovik
            Dim sc As Integer = SottocassaLista
            Dim righe = db.Venditas.Include(Function(x) x.Magazz).Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = sc).OrderBy(Function(x) x.IdPos).ToList()
            Dim lista As New List(Of VenditaGrigliaViewModel)
            For Each v As Vendita In righe
                lista.Add(New VenditaGrigliaViewModel With {.IdPos = v.IdPos, .IdArticolo = v.IdArticolo, .Codice = v.Codice, .Descrizione = v.Descrizione, .UM = v.UM,
                    .Quantità = v.Quantità, .Quantità2 = v.Quantità2, .Prezzo_Unitario = v.Prezzo_Unitario, .Sconto1 = v.Sconto1, .Sconto2 = v.Sconto2, .Sconto3 = v.Sconto3, .Sconto4 = v.Sconto4,
                    .ScontoStringa = v.ScontoStringa, .PrezzoTotale = Arrot(v.PrezzoTotale, 0.01D), .Aliquota = v.Aliquota, .Provvigione = v.Provvigione, .NumeroSeriale = v.NumeroSeriale,
                    .ScontoValore = v.ScontoValore, .Colli = v.Colli, .Lotto = v.Lotto, .SubLotto = v.SubLotto, .DataScadenza = v.datascadenza, .Taglia = v.Taglia,
                    .Iddocumentofatturearticoli = v.Iddocumentofatturearticoli, .Magazz = v.Magazz})
            Next
            griglia.DataSource = Nothing
            griglia.Columns.Clear()
            myBindingSource.DataSource = lista
            ' Lines come from the article search, not from a grid new row: Mono's grid adds to the
            ' list on entering that row and leaves the add pending, which breaks the next reload.
            myBindingSource.AllowNew = False
            griglia.DataSource = myBindingSource
            If griglia.Columns.Contains("Magazz") Then griglia.Columns("Magazz").Visible = False
            If griglia.Columns.Contains("Giacenza2") Then griglia.Columns("Giacenza2").Visible = Giacenza2InGrigliaVendita.Checked
            ' The list's handlers read the columns in lower case (Cells("idpos"), Cells("codice")…).
            For Each c As DataGridViewColumn In griglia.Columns
                If c.Name <> "ScontoStringa" And c.Name <> "Quantità" Then c.Name = c.Name.ToLower
            Next
            ' The widths the list stored (ColumnWidthChanged, Chiudi colonna): 5 or less hides a column.
            LeggilarghezzaColonne(griglia)
            If griglia.RowCount > 0 Then griglia.FirstDisplayedScrollingRowIndex = griglia.RowCount - 1
        End Using
        CalcolaVendite()
    End Sub

    ''' <summary>
    ''' Adds (NuovaRiga) or refreshes the grid row of one vendite line, read by idvendita.
    ''' SoloRiga skips the totals.
    ''' </summary>
    Public Sub ScriviRigaGrigliaVendita(NuovaRiga As Boolean, vendite As ADODB.Fields, idvendita As Long, SoloRiga As Boolean)
        Dim riga As VenditaGrigliaViewModel = Nothing
        If Not NuovaRiga AndAlso TypeOf myBindingSource.DataSource Is List(Of VenditaGrigliaViewModel) Then riga = CType(myBindingSource.DataSource, List(Of VenditaGrigliaViewModel)).FirstOrDefault(Function(x) x.IdPos = idvendita)
        ' A new line (or one not on screen) reloads the list, so the grid keeps the order of vendite.
        If riga Is Nothing Then
            RiempiGrigliaVendite()
            Exit Sub
        End If
        Using db As New DBWelvovik
            Dim v = db.Venditas.Include(Function(x) x.Magazz).FirstOrDefault(Function(x) x.IdPos = idvendita)
            If v Is Nothing Then Exit Sub
            riga.Quantità = v.Quantità : riga.Quantità2 = v.Quantità2 : riga.Prezzo_Unitario = v.Prezzo_Unitario
            riga.Sconto1 = v.Sconto1 : riga.Sconto2 = v.Sconto2 : riga.Sconto3 = v.Sconto3 : riga.Sconto4 = v.Sconto4 : riga.ScontoStringa = v.ScontoStringa
            riga.PrezzoTotale = Arrot(v.PrezzoTotale, 0.01D) : riga.Aliquota = v.Aliquota : riga.Descrizione = v.Descrizione : riga.Magazz = v.Magazz
            myBindingSource.ResetBindings(False)
        End Using
        If Not SoloRiga Then CalcolaVendite()
    End Sub

    ''' <summary>
    ''' Load list in the unbound layout that ScriviRigaGrigliaAcquisti writes.
    ''' </summary>
    Public Sub RiempiGrigliaAcquisti()
        griglia.DataSource = Nothing
        griglia.Columns.Clear()
        For Each c As String In {"id", "idarticolo", "codice", "descrizione", "um", "Quantità", "quantità2", "prezzo_unitario", "SCONTO1", "PREZZOT", "aliquota", "taglia", "codfornitoreda", "numeroseriale", "scaffale", "lotto", "datascadenza", "pfu valore", "esistenza1"}
            griglia.Columns.Add(c, c)
        Next
        griglia.Columns("taglia").Visible = Parametri.Fields("gestionetaglia").Value
        griglia.Columns("codfornitoreda").Visible = Parametri.Fields("richiestacodfornitoreda").Value
        Dim rs As New ADODB.Recordset
        rs.Open("Select vendite.*,magazz.categoria,magazz.scaffale,magazz.esistenza1,magazz.id As magazz_id,magazz.scortaminima from vendite left join magazz On magazz.id=vendite.idarticolo where tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocassan=" & SottocassaLista & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim i As Integer = -1
        Do Until rs.EOF
            i += 1
            griglia.Rows.Add()
            ScriviRigaGrigliaAcquisti(i, rs.Fields)
            rs.MoveNext()
        Loop
        rs.Close()
        CalcolaVendite()
    End Sub

    ' Cost of the goods in the list, from the last CalcolaVendite.
    Dim CostoLista As Decimal

    ''' <summary>
    ''' Totals of the list: lines, goods, discount (sconto is "n%" or an amount), total, change.
    ''' </summary>
    Public Sub CalcolaVendite()
        Using db As New DBWelvovik
            Dim sc As Integer = SottocassaLista
            Dim righe = db.Venditas.Include(Function(x) x.CodiceIva).Include(Function(x) x.Magazz).Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = sc).ToList()
            Dim totale As Decimal = 0
            Dim ivaesclusa As Decimal = 0
            For Each v As Vendita In righe
                If TipoOperazioneV_A <> 1 Or ParametriObj.TrattamentoIvaADebito Then
                    ivaesclusa += v.PrezzoTotale
                    totale += v.PrezzoTotaleMettiIva
                Else
                    totale += v.PrezzoTotale
                    ivaesclusa += v.PrezzoTotaleTogliIva
                End If
            Next
            totale = Arrot(totale, 0.01D)
            Dim scontoimporto As Decimal = 0
            If sconto.Text.EndsWith("%") Then
                scontoimporto = Arrot(totale * CdblX(sconto.Text.TrimEnd("%"c)) / 100, 0.01D)
            Else
                scontoimporto = CdblX(sconto.Text)
            End If
            nrighe.Text = righe.Count
            ScontoL.Text = Format(scontoimporto, SFormato)
            Totaleeuro.Text = Format(totale - scontoimporto, SFormato)
            Totaleivaesclusa.Text = Format(Arrot(ivaesclusa, 0.01D), SFormato)
            ' Ric.M.: the average markup of the list over the articles' cost (rendimento, which the
            ' bolletta stores with the document).
            CostoLista = righe.Sum(Function(v) v.Quantità * If(v.Magazz?.Costo, 0D))
            rendimento.Text = If(CostoLista = 0, "", Format((ivaesclusa - CostoLista) / CostoLista * 100, "0.00") & "%")
            If CdblX(Contanti.Text) <> 0 Then
                Resto.Text = Format(CdblX(Contanti.Text) - (totale - scontoimporto), SFormato)
            Else
                Resto.Text = ""
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Flash-mode warning for a key that gives no article: beep and keep the key selected.
    ''' </summary>
    Public Sub Giubilo()
        Beep()
        Chiave.SelectAll()
    End Sub

    ''' <summary>
    ''' True (and a message) when a sale line is priced below the article cost plus
    ''' ParametriObj.GuadagnoMinimo; the caller then stops.
    ''' </summary>
    Public Function ControlloMinimoPrezzo() As Boolean
        Using db As New DBWelvovik
            Dim sc As Integer = SottocassaLista
            Dim righe = db.Venditas.Include(Function(x) x.Magazz).Where(Function(x) x.TipoOperazione = 1 And x.Cassan = Cassan And x.SottoCassaN = sc).ToList()
            For Each v As Vendita In righe
                If v.Magazz Is Nothing Then Continue For
                Dim minimo As Decimal = If(ParametriObj.TrattamentoIvaADebito, v.Magazz.Costo, v.Magazz.CostoIvato) * (1 + ParametriObj.GuadagnoMinimo / 100)
                If v.PrezzoScontato < minimo Then
                    MsgBox("Prezzo inferiore al minimo consentito: " & v.Descrizione, MsgBoxStyle.Exclamation)
                    Return True
                End If
            Next
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Marks the active sub-till: the list background changes colour when not on sub-till 1.
    ''' </summary>
    Public Sub coloreSottocassa()
        If SottocassaLista <= 1 Then
            griglia.BackgroundColor = Color.White
        Else
            griglia.BackgroundColor = Color.LightYellow
        End If
        lbl_Prog_n.Text = SottocassaLista
    End Sub

    ''' <summary>
    ''' Clears the fields of the sale in progress (customer, discount, cash, fidelity).
    ''' </summary>
    Public Sub PulisciCaselleVendita()
        clienteattivo.Text = ""
        cliente_desc.Text = ""
        codicefiscale.Text = ""
        codagente.Text = ""
        sconto.Text = ""
        ScontoL.Text = ""
        Contanti.Text = ""
        Resto.Text = ""
        fidelity.Text = ""
        Moltiplicatore.Text = ""
        Chiave.Text = ""
    End Sub

    ''' <summary>
    ''' While editing a document's items, writes the list lines back to their fatturearticoli rows.
    ''' </summary>
    Public Sub AllineaFatturearticolidamodifica()
        Using db As New DBWelvovik
            Dim sc As Integer = SottocassaLista
            Dim righe = db.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = sc).ToList()
            For Each v As Vendita In righe
                If Nulloto0(v.Iddocumentofatturearticoli) = 0 Then Continue For
                Dim fa = db.FatturaDetts.FirstOrDefault(Function(x) x.Idpos = v.Iddocumentofatturearticoli)
                If fa Is Nothing Then Continue For
                fa.Quantità = v.Quantità
                fa.Prezzo_Unitario = v.Prezzo_Unitario
                fa.Sconto1 = v.Sconto1 : fa.Sconto2 = v.Sconto2 : fa.Sconto3 = v.Sconto3 : fa.Sconto4 = v.Sconto4
                fa.Aliquota = v.Aliquota
                fa.Descrizione = v.Descrizione
            Next
            db.SaveChanges()
        End Using
    End Sub

    ''' <summary>
    ''' "Adegua idarticolo da codice": sets idarticolo of each list line from magazz by its code.
    ''' </summary>
    Private Sub AssegnaIdarticoloDaCodiceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AssegnaIdarticoloDaCodiceToolStripMenuItem.Click
        Conn.Execute("update vendite inner join magazz on magazz.codice=vendite.codice set vendite.idarticolo=magazz.id where tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocassan=" & SottocassaLista)
        RiempiGrigliaVendite()
    End Sub

    Private Sub btn_scarico_Click(sender As Object, e As EventArgs) Handles btn_scarico.Click, ToolStripMenuItem6.Click
        If griglia.RowCount = 0 Then Chiave.Focus() : Exit Sub
        If TipoOperazioneV_A = 1 Then
            If TipoUtente <> 1 And Mid(glchiaveutente, 20, 1) = "0" Then If ControlloMinimoPrezzo() Then Exit Sub
            Dim f As New FrmArticoloScaricoUscita
            f.myform = Me
            f.idanagrafica.Text = clienteattivo.Text
            ' Scarico F11 and F12 unload without a receipt, as they do at the till.
            f.NoScontrino = ScaricoDaKey = Keys.F11 Or ScaricoDaKey = Keys.F12
            f.ShowDialog()
            f.Dispose()
        Else
            Dim f As New FrmArticoloCaricoUscita
            f.myform = Me
            f.ShowDialog()
            f.Dispose()
        End If
        RiempiGrigliaVendite()
        Chiave.Focus()
    End Sub

    Private Sub frmArticoloscarico_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F9 Then
            ScaricoDaKey = e.KeyCode
            btn_scarico_Click(btn_scarico, e)
        End If
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

    Dim Giavenuto As Boolean = False

    ' The first activation puts the cursor on Chiave, where the sale starts (as the cards do).
    Private Sub frmArticoloscarico_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        If Giavenuto Then Exit Sub
        Giavenuto = True
        Chiave.Focus()
    End Sub

    ' The devices and buttons of this PC (parametriperpc): the serial barcode reader, when a port
    ' is set, and the recall buttons of the other terminals set for this PC.
    Private Sub frmArticoloscarico_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Using db As New DBWelvovik
            Dim ppc = db.ParametriPerPCs.Where(Function(x) x.identificativopc = IdentificativoPc).FirstOrDefault()
            If ppc Is Nothing Then Exit Sub
            btn_lista_altro_terminale1.Visible = ppc.IdentificativopcRichiamoListaVendite <> 0
            btn_lista_altro_terminale2.Visible = ppc.identificativopcRichiamoListaVenditeB <> 0
            If Trim(ppc.SerialportLetturascanner) = "" Then Exit Sub
            Try
                SerialPortLetturaScanner.PortName = Trim(ppc.SerialportLetturascanner)
                SerialPortLetturaScanner.Open()
            Catch ex As Exception
                MsgBox("Lettore codici a barre su " & ppc.SerialportLetturascanner & " non disponibile: " & ex.Message, vbExclamation)
            End Try
        End Using
    End Sub

    ' A character typed or scanned while the cursor is on a button or a box (not in a field, not
    ' on the list, whose cells take keys) goes into Chiave, searched at Invio as if typed there.
    Private Sub frmArticoloscarico_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If Char.IsControl(e.KeyChar) Then Exit Sub
        If TypeOf ActiveControl Is TextBoxBase Or TypeOf ActiveControl Is ComboBox Or TypeOf ActiveControl Is DataGridView Then Exit Sub
        Chiave.Focus()
        Chiave.Text &= e.KeyChar
        ' After the selection that Chiave makes when it gets the focus (TestoG, deferred).
        BeginInvoke(Sub() Chiave.Select(Chiave.Text.Length, 0))
        e.Handled = True
    End Sub

    Private Sub frmArticoloscarico_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove

    End Sub

    Dim LetturaScanner As String = ""

    ' The serial reader sends each code ended by CR or LF: the code goes into Chiave and is
    ' searched as a typed one (Ricerca), on the form's thread.
    Private Sub SerialPortLetturaScanner_DataReceived(sender As Object, e As IO.Ports.SerialDataReceivedEventArgs) Handles SerialPortLetturaScanner.DataReceived
        LetturaScanner &= SerialPortLetturaScanner.ReadExisting()
        Do While LetturaScanner.IndexOfAny({ChrW(13), ChrW(10)}) >= 0
            Dim fine As Integer = LetturaScanner.IndexOfAny({ChrW(13), ChrW(10)})
            Dim codice As String = LetturaScanner.Substring(0, fine).Trim
            LetturaScanner = LetturaScanner.Substring(fine + 1)
            If codice <> "" Then BeginInvoke(Sub()
                                                   Chiave.Text = codice
                                                   ricerca_Click(ricerca, EventArgs.Empty)
                                               End Sub)
        Loop
    End Sub

    Private Sub sconto_TextChanged(sender As Object, e As EventArgs) Handles sconto.TextChanged, Contanti.TextChanged
        CalcolaVendite()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        bandiera.Visible = False
    End Sub

End Class
