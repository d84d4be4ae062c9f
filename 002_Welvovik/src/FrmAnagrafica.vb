' Edits one record of the clienti table and the data hanging off it, keyed throughout by the value
' in codice: delivery destinations, interventions, supplier evaluations, IBAN validation and
' shortcuts to ledger and invoice forms. Each sub-grid follows the same cycle. Double-clicking a
' row copies its hidden id into a label (idriga or idintervento). That label's TextChanged handler
' loads the record into the edit fields. The save button then opens the recordset by that id, adds
' a new row when none exists, writes the fields, clears the editor and refills the grid.
' Destinations and interventions can only be saved once the main record exists.
Imports System.Web
Imports FatturaElettronica
Imports iTextSharp.text.pdf.parser.PdfImageObject
Imports It.FattureInCloud.Sdk
Imports ORDERMAN.OrdercardLibrary
Imports PdfiumViewer
Imports RestSharp

Partial Public Class FrmAnagrafica
    Inherits System.Windows.Forms.Form

    Private Giavenuto As Boolean = False
    Dim MyTabella As String = "clienti"
    ''' <summary>
    ''' Indexed by TipoIntervento.SelectedIndex, with indices 0 to 1000. Saving stores the element
    ''' at the selected index as the intervention type, and loading scans it to reselect the entry
    ''' whose id matches the stored type.
    ''' </summary>
    Private idtipooperazioneitem(1000) As Long
    ''' <summary>
    ''' Created only when a positive ordercard port is configured in the constructor, so it stays
    ''' Nothing otherwise.
    ''' </summary>
    Private driver As ORDERMAN.OrdercardLibrary.OrdercardDriver
    Private GoolgeClientSecret As String = "YOUR_GOOGLE_CLIENT_SECRET"
    Private GoogleIDclient As String = "YOUR_GOOGLE_CLIENT_ID"
    Public ControllaPIVA_FromWebService_Dati As String = ""

    Friend WithEvents ragione2 As TestoG
    Friend WithEvents partitaiva As TestoG
    Friend WithEvents Provincia As TestoG
    Friend WithEvents citta As TestoG
    Friend WithEvents Indirizzo As TestoG
    Friend WithEvents Ragione As TestoG
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Indirizzoemail As TestoG
    Friend WithEvents Tipo As TestoG
    Friend WithEvents pagamento_desc As System.Windows.Forms.Label
    Friend WithEvents modpag As TestoG
    Friend WithEvents grigliaDestinazioni As System.Windows.Forms.DataGridView
    Friend WithEvents idriga As System.Windows.Forms.Label
    Friend WithEvents agente_desc As System.Windows.Forms.Label
    Friend WithEvents codagente As TestoG
    Friend WithEvents riga1 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents riscosso As System.Windows.Forms.CheckBox
    Friend WithEvents Operatore As System.Windows.Forms.TextBox
    Friend WithEvents noteintervento As System.Windows.Forms.TextBox
    Friend WithEvents TipoIntervento As System.Windows.Forms.ComboBox
    Friend WithEvents lista As System.Windows.Forms.DataGridView
    Friend WithEvents data As TestoG
    Friend WithEvents idintervento As System.Windows.Forms.Label
    Friend WithEvents importo As TestoG
    Friend WithEvents id As System.Windows.Forms.Label
    Friend WithEvents sensibilitaambientale As System.Windows.Forms.TextBox
    Friend WithEvents rispettodeitempi As System.Windows.Forms.TextBox
    Friend WithEvents condizionieconomiche As System.Windows.Forms.TextBox
    Friend WithEvents qualitaprodotto As System.Windows.Forms.TextBox
    Friend WithEvents grigliavalutazione As System.Windows.Forms.DataGridView
    Friend WithEvents prodottofornito As System.Windows.Forms.TextBox
    Friend WithEvents datavalutazione As TestoG
    Friend WithEvents LBL_checkibanCar As System.Windows.Forms.Label
    Friend WithEvents lbl_checkiban As System.Windows.Forms.Label
    Friend WithEvents coordinatebancarie As TestoG
    Friend WithEvents Provvigione As TestoG
    Friend WithEvents codice As TestoG
    Friend WithEvents categoria As TestoG

    ''' <summary>
    ''' Clears every control, then proposes the next customer code and sets defaults. The code is
    ''' the highest existing code plus one, so a top code of 57 proposes 58 and an empty table
    ''' proposes 1.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        puliscicampi(Me)

        Dim adoRs As New ADODB.Recordset
        ' Sorting descending with limit 1 returns the row with the highest code, and BOF tells an
        ' empty table apart from a populated one.
        adoRs.Open("select * from clienti order by codice desc limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not adoRs.BOF Then
            codice.Text = adoRs.Fields("codice").Value + 1
        Else
            codice.Text = 1
        End If
        adoRs.Close()


        ' campi default
        Tipo.Text = "C"
        modpag.Text = "1"
        ' When the clientinonucase parameter is set, these fields keep the case the user types
        ' instead of the casing configured on the controls.
        If Parametri.Fields("clientinonucase").Value Then
            Ragione.CharacterCasing = CharacterCasing.Normal
            ragione2.CharacterCasing = CharacterCasing.Normal
            Indirizzo.CharacterCasing = CharacterCasing.Normal
            citta.CharacterCasing = CharacterCasing.Normal
            Provincia.CharacterCasing = CharacterCasing.Normal
            Indirizzoemail.CharacterCasing = CharacterCasing.Normal
            riga1.CharacterCasing = CharacterCasing.Normal
        End If
        ' A port number of 3 becomes "COM3". The driver's Initialized, OrdercardRead and
        ' IsocardRead events are routed to the driver_ handlers of this form.
        If nulloto0(ParametriObjB.portaOrdercard) > 0 Then
            ' Initialize the ordercard
            Dim s = "COM" & ParametriObjB.portaOrdercard
            If s.StartsWith("COM") Then
                driver = New OrdercardDriver(s)
                AddHandler driver.Initialized, AddressOf driver_Initialized
                AddHandler driver.OrdercardRead, AddressOf driver_OrdercardRead
                AddHandler driver.IsocardRead, AddressOf driver_IsocardRead
            End If

        End If

    End Sub



    Private Sub TabPage1_Click(sender As Object, e As EventArgs) Handles TabPage1.Click
        ElencoControlliForm(Me)
    End Sub

    ''' <summary>
    ''' Copies the category into the evaluation's product field; clearing the category leaves the
    ''' previous product text in place.
    ''' </summary>
    Private Sub categoria_TextChanged(sender As Object, e As EventArgs) Handles categoria.TextChanged
        If categoria.Text <> "" Then
            prodottofornito.Text = categoria.Text
        End If
    End Sub

    ''' <summary>
    ''' F2 opens the payment-method lookup, passing this field as the target.
    ''' </summary>
    Private Sub idpagamento_KeyDown(sender As Object, e As KeyEventArgs) Handles modpag.KeyDown
        If e.KeyCode = Keys.F2 Then
            ModalitaPagamento(sender)
        End If

    End Sub

    ''' <summary>
    ''' Codes above 1000 skip the lookup entirely. The description is blanked before the query, so
    ''' an unknown code shows an empty label rather than the previous description.
    ''' </summary>
    Private Sub idpagamento_TextChanged(sender As Object, e As EventArgs) Handles modpag.TextChanged
        If Val(modpag.Text) > 1000 Then Exit Sub
        Dim adors As New ADODB.Recordset
        adors.Open("select * from pagamento  where codice=" & CdblX(modpag.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        pagamento_desc.Text = ""
        If Not adors.BOF Then
            pagamento_desc.Text = adors.Fields("descrizione").Value
        End If
        adors.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the columns from scratch on every call, so repeated refreshes never duplicate them.
    ''' The hidden id column is what the double-click and delete handlers read. The counter tt
    ''' tracks the index of the row just added.
    ''' </summary>
    Sub Riempidestinazioni()
        Dim adoRs As New ADODB.Recordset
        With grigliaDestinazioni
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .ColumnCount = 0
            .RowCount = 0
            .Columns.Add("id", "id")
            .Columns.Add("riga1", "Destinazione")
            .Columns("id").Visible = False
            .Columns("riga1").Width = 200
            Dim sql = "select * from  clientidestinazione where idcliente=" & CdblX(codice.Text) & " order by id"
            adoRs.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim tt As Integer = -1
            While Not adoRs.EOF
                tt = tt + 1
                .Rows.Add()
                .Item("id", tt).Value = adoRs.Fields("id").Value
                .Item("riga1", tt).Value = adoRs.Fields("riga1").Value
                adoRs.MoveNext()
            End While
            adoRs.Close()
        End With
    End Sub

    ''' <summary>
    ''' Saves the destination being edited. It refuses while the customer has no stored record,
    ''' because destinations reference the customer by codice.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' inserisco una destinazione
        Dim adoRs As New ADODB.Recordset
        adoRs.Open("Select * from clienti where codice=" & CdblX(codice.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If adoRs.BOF Then
            MsgBox("Salvare la scheda prima di inserire le destinazioni", vbInformation)
            adoRs.Close()
            Exit Sub
        End If
        adoRs.Close()
        ' If idriga names an existing destination, that row is overwritten; otherwise a new row is
        ' added, so an empty idriga means insert.
        adoRs.Open("Select * from clientidestinazione where id=" & CdblX(idriga.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If adoRs.BOF Then
            adoRs.AddNew()
        End If
        adoRs.Fields("IdCliente").Value = CdblX(codice.Text)
        adoRs.Fields("Riga1").Value = riga1.Text
        adoRs.Update()
        adoRs.Close()
        riga1.Text = ""
        ' Clearing idriga also fires idriga_TextChanged, which blanks riga1 again and returns the
        ' editor to insert mode.
        idriga.Text = ""
        Riempidestinazioni()
        riga1.Focus()

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If grigliaDestinazioni.CurrentRow Is Nothing Then Exit Sub
        If MsgBox("Eliminare la riga corrente?", CType(vbYesNo + vbQuestion, MsgBoxStyle)) = vbNo Then
            Exit Sub
        End If
        ' Deletes by the hidden id of the selected row. idriga is then cleared so a following save
        ' cannot target the removed row.
        Conn.Execute("delete  from clientidestinazione where id=" & CdblX(grigliaDestinazioni.CurrentRow.Cells("id").Value))
        idriga.Text = ""
        Riempidestinazioni()
    End Sub

    Private Sub grigliaDestinazioni_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grigliaDestinazioni.CellContentClick

    End Sub

    ''' <summary>
    ''' Setting idriga fires idriga_TextChanged, which loads the destination text into riga1; the
    ''' next save updates this row instead of inserting.
    ''' </summary>
    Private Sub grigliaDestinazioni_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grigliaDestinazioni.CellDoubleClick
        ' scelta destinazione
        idriga.Text = grigliaDestinazioni.CurrentRow.Cells("id").Value
    End Sub

    Private Sub idriga_Click(sender As Object, e As EventArgs) Handles idriga.Click

    End Sub

    ''' <summary>
    ''' riga1 is blanked first, so a zero or unknown id leaves the editor empty.
    ''' </summary>
    Private Sub idriga_TextChanged(sender As Object, e As EventArgs) Handles idriga.TextChanged
        ' modifica destinazione
        Dim adoRs As New ADODB.Recordset
        riga1.Text = ""
        If CdblX(idriga.Text) = 0 Then Exit Sub
        adoRs.Open("Select * from clientidestinazione where id=" & CdblX(idriga.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not adoRs.BOF Then
            riga1.Text = adoRs.Fields("Riga1").Value
        End If
        adoRs.Close()


    End Sub

    ''' <summary>
    ''' F2 opens the registry lookup with an empty filter, targeting this field.
    ''' </summary>
    Private Sub codagente_KeyDown(sender As Object, e As KeyEventArgs) Handles codagente.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaAnagrafica(sender, "")
        End If
    End Sub

    ''' <summary>
    ''' Resolves the agent code into the agente_desc label through IdClienteModifica.
    ''' </summary>
    Private Sub codagente_TextChanged(sender As Object, e As EventArgs) Handles codagente.TextChanged
        IdClienteModifica(sender, agente_desc)
    End Sub

    Private Sub agente_desc_Click(sender As Object, e As EventArgs) Handles agente_desc.Click

    End Sub

    ''' <summary>
    ''' Opens another instance of this form with codice set to the agent code, replacing the code
    ''' proposed by its constructor.
    ''' </summary>
    Private Sub agente_desc_DoubleClick(sender As Object, e As EventArgs) Handles agente_desc.DoubleClick
        Dim frm As New Welvovik.FrmAnagrafica
        frm.codice.Text = codagente.Text
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Opens the ledger form filtered on the current customer code.
        Dim f As New Frmpartitario
        f.codcli.Text = codice.Text
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Users whose TipoUtente is not 1 are blocked when the 21st character of glchiaveutente is
        ' "0". Mid is 1-based, so this reads position 21 of the key.
        If TipoUtente <> 1 And Mid(glchiaveutente, 21, 1) = "0" Then
            Exit Sub
        End If
        Dim f As New frmFatturaRichiamaRistampa
        f.idcliente.Text = codice.Text
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Mastrino("", codice.Text, "", "")
    End Sub

    Dim FlagPartitaIvaGiaControllata As Boolean = False
    ''' <summary>
    ''' Any edit invalidates a previous VAT-number check by resetting the flag; a non-empty field is
    ''' tinted AliceBlue.
    ''' </summary>
    Private Sub partitaiva_TextChanged(sender As Object, e As EventArgs) Handles partitaiva.TextChanged
        FlagPartitaIvaGiaControllata = False
        If partitaiva.Text.Length > 0 Then
            partitaiva.BackColor = Color.AliceBlue
        Else
            partitaiva.BackColor = Color.White
        End If
    End Sub


    Private Sub citta_TextChanged(sender As Object, e As EventArgs) Handles citta.TextChanged
    End Sub

    ''' <summary>
    ''' Only rows with a positive id can be deleted, and the confirmation defaults to No. Afterwards
    ''' the list is refilled and idintervento is cleared.
    ''' </summary>
    Private Sub btn_eliminaintervento_Click(sender As Object, e As EventArgs) Handles btn_eliminaintervento.Click
        If CdblX(lista.CurrentRow.Cells("id").Value) <= 0 Then Exit Sub
        If MsgBox("Eliminare la riga selezionata?", CType(vbYesNo + vbQuestion + vbDefaultButton2, MsgBoxStyle)) <> vbYes Then Exit Sub
        Conn.Execute("delete  from interventi where id=" & CdblX(CdblX(lista.CurrentRow.Cells("id").Value)))
        RiempiLista()
        idintervento.Text = ""
    End Sub

    ''' <summary>
    ''' Rebuilds the interventions grid for the current customer, ordered by date. The width of each
    ''' column is restored here and saved back by lista_ColumnWidthChanged.
    ''' </summary>
    Private Sub RiempiLista()
        With lista
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("id", "Id")
            .Columns.Add("data", "Data")
            .Columns.Add("tipo", "Tipo")
            .Columns.Add("Importo", "Importo")
            .Columns.Add("riscosso", "Riscosso")
            .Columns.Add("Operatore", "Operatore")
            .Columns.Add("Note", "Note")
            .Columns("id").Visible = False
            LeggilarghezzaColonne(lista)
            Dim adoRs As New ADODB.Recordset
            ' The join brings in tipointerventi, which also has an id column, so the
            ' intervention's own id is read through the interventi_Id alias. Descrizione supplies
            ' the type name.
            adoRs.Open("select *,interventi.Id as interventi_Id from Interventi left join tipointerventi on tipointerventi.id=interventi.tipo where idcliente=" & CdblX(codice.Text) & " ORDER BY data", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim jj As Integer = -1
            While Not adoRs.EOF
                jj = jj + 1
                .Rows.Add()
                .Item("id", jj).Value = adoRs.Fields("interventi_Id").Value
                .Item("data", jj).Value = FormatoData(adoRs.Fields("data").Value)
                .Item("tipo", jj).Value = adoRs.Fields("Descrizione").Value
                .Item("Importo", jj).Value = Format(adoRs.Fields("Importo").Value, SFormato)
                ' The boolean Riscosso is shown as SI or NO.
                .Item("riscosso", jj).Value = IIf(adoRs.Fields("Riscosso").Value, "SI", "NO")
                .Item("Operatore", jj).Value = adoRs.Fields("Operatore").Value
                .Item("Note", jj).Value = adoRs.Fields("Note").Value
                adoRs.MoveNext()
            End While
            adoRs.Close()
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the evaluation grid with the same pattern: columns are defined here, widths
    ''' restored, and rows filled by RiempiGrigliaFromRstSuColonne from clientivalutazione ordered
    ''' by date.
    ''' </summary>
    Private Sub Riempivalutazione()
        With grigliavalutazione
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("id", "Id")
            .Columns.Add("datavalutazione", "Data")
            .Columns.Add("prodottofornito", "prodottofornito")
            .Columns.Add("qualitaprodotto", "Qualità prodotto")
            .Columns.Add("condizionieconomiche", "Condizioni economiche")
            .Columns.Add("rispettodeitempi", "Rispetto dei tempi")
            .Columns.Add("sensibilitaambientale", "Sensibilità ambientale")
            .Columns.Add("Punteggio", "Punteggio")
            .Columns("id").Visible = False
            LeggilarghezzaColonne(grigliavalutazione)
            Dim adoRs As New ADODB.Recordset

            adoRs.Open("select * from clientivalutazione   where idcliente=" & CdblX(codice.Text) & " ORDER BY datavalutazione", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            RiempiGrigliaFromRstSuColonne(adoRs, grigliavalutazione)
            adoRs.Close()
        End With
    End Sub

    ''' <summary>
    ''' Saves an intervention. It requires a non-zero customer code and a valid date; an invalid
    ''' date just moves focus back to the date field without a message.
    ''' </summary>
    Private Sub btn_salvainterventi_Click(sender As Object, e As EventArgs) Handles btn_salvainterventi.Click
        If CdblX(codice.Text) = 0 Then
            MsgBox("E' necessario salvare la scheda principale", vbCritical)
            Exit Sub
        End If

        If IsDate(data.Text) = False Then
            data.Focus()
            Exit Sub
        End If


        Dim adoRs As New ADODB.Recordset
        ' Looks up by idintervento: an existing id is updated, otherwise a new row is added.
        adoRs.Open("select * from interventi where id=" & CdblX(idintervento.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If adoRs.BOF Then adoRs.AddNew()
        adoRs.Fields("IdCliente").Value = codice.Text
        adoRs.Fields("data").Value = data.Text
        ' SelectedIndex is -1 when nothing is chosen, which stores type 0. Index 2, for example,
        ' stores idtipooperazioneitem(2).
        If CdblX(TipoIntervento.SelectedIndex) > -1 Then
            adoRs.Fields("tipo").Value = idtipooperazioneitem(TipoIntervento.SelectedIndex)

        Else
            adoRs.Fields("tipo").Value = 0
        End If
        adoRs.Fields("Riscosso").Value = riscosso.Checked
        adoRs.Fields("Note").Value = noteintervento.Text
        adoRs.Fields("importo").Value = CdblX(importo.Text)
        adoRs.Fields("Operatore").Value = Operatore.Text
        adoRs.Update()
        adoRs.Close()
        ' Clearing the editor after saving puts the tab back into insert mode before the list is
        ' refreshed.
        idintervento.Text = ""
        data.Text = ""
        riscosso.Checked = False
        Operatore.Text = ""
        importo.Text = ""
        noteintervento.Text = ""
        RiempiLista()
    End Sub

    Private Sub lista_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles lista.CellContentClick

    End Sub

    ''' <summary>
    ''' Rows with id 0 are ignored; otherwise the id goes to idintervento, whose TextChanged handler
    ''' loads the record.
    ''' </summary>
    Private Sub lista_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles lista.CellDoubleClick
        If CdblX(lista.CurrentRow.Cells("id").Value) = 0 Then Exit Sub
        idintervento.Text = lista.CurrentRow.Cells("id").Value
    End Sub

    Private Sub lista_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles lista.ColumnWidthChanged
        ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub TabPage4_Click(sender As Object, e As EventArgs) Handles TabPage4.Click

    End Sub

    Private Sub TabControl1_TabIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.TabIndexChanged

        ' Moves focus to the main field of the selected tab: 0 is the name, 1 the destination, 2
        ' the commission, 3 the intervention date.
        Select Case TabControl1.SelectedIndex
            Case 0
                Ragione.Focus()
            Case 1
                riga1.Focus()
            Case 2
                Provvigione.Focus()
            Case 3
                data.Focus()
        End Select
    End Sub

    Private Sub idintervento_Click(sender As Object, e As EventArgs) Handles idintervento.Click

    End Sub

    ''' <summary>
    ''' Loads the intervention named by idintervento into the edit fields. Ids of zero or below are
    ''' ignored, and an id with no matching row clears the fields on the interventions tab.
    ''' </summary>
    Private Sub idintervento_TextChanged(sender As Object, e As EventArgs) Handles idintervento.TextChanged
        If CdblX(idintervento.Text) <= 0 Then Exit Sub
        Dim adoRs As New ADODB.Recordset
        adoRs.Open("select * from interventi where id=" & CdblX(idintervento.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If adoRs.BOF = False Then
            idintervento.Text = CdblX(idintervento.Text)
            data.Text = adoRs.Fields("data").Value
            noteintervento.Text = adoRs.Fields("Note").Value
            Operatore.Text = adoRs.Fields("Operatore").Value
            importo.Text = adoRs.Fields("importo").Value
            riscosso.Checked = adoRs.Fields("Riscosso").Value
            ' Reselects the combo entry whose mapped id equals the stored type; if several entries
            ' map to the same id, the last one wins.
            For jj As Integer = 0 To TipoIntervento.Items.Count - 1
                If idtipooperazioneitem(jj) = adoRs.Fields("tipo").Value Then
                    TipoIntervento.SelectedIndex = jj
                End If
            Next
            adoRs.Close()
        Else
            adoRs.Close()
            puliscicampi(TabPage4)
        End If
    End Sub

    ''' <summary>
    ''' Validates the IBAN on every keystroke and shows OK on light green or NO on light cyan.
    ''' </summary>
    Private Sub coordinatebancarie_TextChanged(sender As Object, e As EventArgs) Handles coordinatebancarie.TextChanged
        Dim c = New CheckIban()
        lbl_checkiban.Text = IIf(c.CheckIBAN(coordinatebancarie.Text), "OK", "NO")
        lbl_checkiban.BackColor = Color.LightCyan
        If c.CheckIBAN(coordinatebancarie.Text) Then
            lbl_checkiban.BackColor = Color.LightGreen
        End If
        LBL_checkibanCar.Text = ""
        ' For a valid IBAN the text is split as in the Italian layout: characters 1-2 are the
        ' country, 6-10 the ABI, 11-15 the CAB and 16 onward the account. Position 5 holds the CIN
        ' there, so the CIN computed by CalcolaCin is shown beside it for comparison.
        If c.CheckIBAN(coordinatebancarie.Text) Then
            c.Abi = Mid(sender.text.ToString, 6, 5)
            c.Cab = Mid(sender.text.ToString, 11, 5)
            c.ContoCorrente = Mid(sender.text.ToString, 16)
            c.Paese = Mid(sender.text.ToString, 1, 2)
            LBL_checkibanCar.Text = c.CalcolaCin
        End If
    End Sub

    Private Sub grigliaclientimarcasconti_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grigliaclientimarcasconti.CellContentClick

    End Sub
End Class
