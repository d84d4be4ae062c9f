Imports ORDERMAN.OrdercardLibrary

''' <summary>
''' La scheda anagrafica cliente/fornitore: apertura (lettura per codice), salvataggio,
''' eliminazione, stampa, chiusura e lettore di tessere.
''' </summary>
Partial Public Class FrmAnagrafica

    ''' <summary>
    ''' FlagChange is cleared last, so the closing prompt depends only on keys typed after loading.
    ''' </summary>
    Private Sub FrmAnagrafica_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' tipi di intervento: l'indice della voce è l'indice in idtipooperazioneitem
        Dim adoRs As New ADODB.Recordset
        adoRs.Open("select * from tipointerventi order by id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        TipoIntervento.Items.Clear()
        ' The check runs before each add, so at most 1001 types are loaded, writing indices 0 to
        ' 1000 of idtipooperazioneitem.
        While Not adoRs.EOF And TipoIntervento.Items.Count <= 1000
            idtipooperazioneitem(TipoIntervento.Items.Count) = adoRs.Fields("id").Value
            TipoIntervento.Items.Add(NullotoVuoto(adoRs.Fields("descrizione").Value))
            adoRs.MoveNext()
        End While
        adoRs.Close()

        ' il chiamante scrive il codice della scheda da aprire; altrimenti resta quello proposto
        adoRs.Open("select * from clienti where codice=" & CdblX(codice.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' On a freshly opened recordset, BOF means no rows. An unknown codice leaves the fields
        ' and id as they were.
        If Not adoRs.BOF Then
            LeggiCampiToForm(adoRs, Me)
            id.Text = adoRs.Fields("id").Value
        End If
        adoRs.Close()
        Riempidestinazioni()
        RiempiLista()
        Riempivalutazione()
        RiempiGrigliaAllegati()
        FlagChange = False
    End Sub

    Private Sub FrmAnagrafica_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Giavenuto limits the focus move to the first activation.
        If Giavenuto Then Exit Sub
        Giavenuto = True
        Ragione.Focus()
    End Sub

    Private Sub FrmAnagrafica_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F9 Then Salvabutt_Click(sender, e)
        ' Escape goes through FormClosing, so unsaved changes are still asked about.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub FrmAnagrafica_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        ' Only typed keys mark the card as changed. Edits made with the mouse alone do not.
        FlagChange = True
    End Sub

    Private Sub FrmAnagrafica_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If FlagChange Then
            ' Answering No cancels the close. Otherwise the card reader driver, if created, is
            ' disposed.
            If MsgBox("Uscire senza salvare le modifiche?", CType(vbYesNo + vbQuestion + vbDefaultButton2, MsgBoxStyle)) = vbNo Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        If Not IsNothing(driver) Then driver.Dispose()
    End Sub

    Private Sub Salvabutt_Click(sender As Object, e As EventArgs) Handles Salvabutt.Click
        If Trim(Ragione.Text) = "" Then
            MsgBox("Scheda incompleta", MsgBoxStyle.Critical)
            Ragione.Focus()
            Exit Sub
        End If
        ' A codice of 0 or non-numeric text is refused without a message, and focus only moves.
        If CdblX(codice.Text) = 0 Then
            codice.Focus()
            Exit Sub
        End If
        Dim adoRs As New ADODB.Recordset
        adoRs.Open("select * from clienti where codice=" & CdblX(codice.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' No record with this codice means a new one is added, otherwise the existing one is
        ' overwritten. nuovo tells ScriviCampiDaForm which case applies.
        Dim nuovo As Boolean = adoRs.BOF
        If nuovo Then adoRs.AddNew()
        ScriviCampiDaForm(adoRs, Me, nuovo)
        adoRs.Update()
        adoRs.Close()
        ' The id is read back because a new record gets it from the database only on Update.
        adoRs.Open("select id from clienti where codice=" & CdblX(codice.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not adoRs.BOF Then id.Text = adoRs.Fields("id").Value
        adoRs.Close()
        FlagChange = False
    End Sub

    Private Sub btnEliminaCliente_Click(sender As Object, e As EventArgs) Handles btnEliminaCliente.Click
        If CdblX(id.Text) = 0 Then Exit Sub
        If MsgBox("Eliminare la scheda corrente?", CType(vbYesNo + vbQuestion + vbDefaultButton2, MsgBoxStyle)) <> vbYes Then Exit Sub
        ' Destinations are deleted first, matched on codice, and then the card itself by id.
        Conn.Execute("delete from clientidestinazione where idcliente=" & CdblX(codice.Text))
        Conn.Execute("delete from clienti where id=" & CdblX(id.Text))
        ' Cleared so that the Close below does not ask about unsaved changes.
        FlagChange = False
        Me.Close()
    End Sub

    Private Sub BtnStampaScheda_Click(sender As Object, e As EventArgs) Handles BtnStampaScheda.Click
        StampaSchermo()
    End Sub

    Private Sub BtnChiudi_Click(sender As Object, e As EventArgs) Handles BtnChiudi.Click
        Me.Close()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        CopiaCampiForm(Me)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Pastes the copied fields except codice and id, so the card keeps its own keys.
        IncollaCampiForm(Me, {"codice", "id"})
    End Sub

    Private Sub CalcoloCF_Click(sender As Object, e As EventArgs) Handles CalcoloCF.Click
        Dim f As New FormCF_genera
        ' Sex and municipality code are typed in the dialog. The result is copied only on OK,
        ' which btnConferma sets only when a code exists.
        f.Cognome.Text = Ragione.Text
        f.Nome.Text = ragione2.Text
        f.DataNascita.Text = datanascita.Text
        If f.ShowDialog() = DialogResult.OK Then codicefiscale.Text = f.CodiceFiscale.Text
        f.Dispose()
    End Sub

    Private Sub Label5_Click(sender As Object, e As EventArgs)
    End Sub

    ' Lettore di tessere: una tessera letta diventa il codice a barre (fidelity) della scheda.
    Private Sub driver_Initialized(sender As Object, e As EventArgs)
    End Sub

    Private Sub driver_OrdercardRead(sender As Object, e As CardReadEventArgs)
        ' BeginInvoke runs the assignment on the form's thread without waiting, which the control
        ' needs when the reader raises the event from another thread.
        Me.BeginInvoke(Sub() codicebarre.Text = e.CardNumber)
    End Sub

    Private Sub driver_IsocardRead(sender As Object, e As CardReadEventArgs)
        Me.BeginInvoke(Sub() codicebarre.Text = e.CardNumber)
    End Sub
End Class
