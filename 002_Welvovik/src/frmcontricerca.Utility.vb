Imports System.IO
Imports FatturaElettronica.Ordinaria
Imports Newtonsoft.Json

''' <summary>
''' Comandi del giornale che nessun gestore univa: chiusura delle fatture selezionate, filtri
''' (escludi chiuse, causali escluse, numero documento), ricodifica di un conto e import delle
''' registrazioni da fatture elettroniche (zip o Invoice&amp;GO) con le regole di ZenviRa.
''' </summary>
Partial Public Class frmcontricerca

    ' Periodo: l'anno contabile, come all'apertura, e la griglia si ricarica.
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        dalladata.Text = DateSerial(CInt(Val(MyAnnoContabile)), 1, 1).ToShortDateString
        alladata.Text = DateSerial(CInt(Val(MyAnnoContabile)), 12, 31).ToShortDateString
        RiempiGriglia()
    End Sub

    ' Il pulsante sotto Nuova registrazione apre la registrazione della riga corrente.
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If griglia.CurrentRow Is Nothing Then Exit Sub
        griglia_CellDoubleClick(griglia, New DataGridViewCellEventArgs(0, griglia.CurrentRow.Index))
    End Sub

    ''' <summary>
    ''' Chiudi fatture: una registrazione con la causale di chiusura salda sul conto (e
    ''' sottoconto) l'importo a chiudere delle righe selezionate, contro il primo conto della
    ''' causale; le registrazioni selezionate e la nuova diventano chiuse (giallo).
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Dim ids As New List(Of Integer)
        For Each row As DataGridViewRow In griglia.SelectedRows
            If Val(row.Cells(0).Value) > 0 AndAlso Not ids.Contains(CInt(Val(row.Cells(0).Value))) Then ids.Add(CInt(Val(row.Cells(0).Value)))
        Next
        If ids.Count = 0 Or codice.Text = "" Or CdblX(ImportoAChiudere.Text) = 0 Then
            MsgBox("Indicare il conto e selezionare le registrazioni da chiudere", vbExclamation)
            Exit Sub
        End If
        If CdblX(IdCausaleChiusura.Text) = 0 Then
            MsgBox("Causale obbligatoria", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim netto As Double = 0
        For Each idr In ids
            Dim rs As New ADODB.Recordset
            rs.Open(ComandoValori("select sum(importodare-importoavere) as s from contregistrazionidett where idregistrazione=? and codice=?", New List(Of Object) From {idr, codice.Text}), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            netto += Nulloto0(rs.Fields("s").Value)
            rs.Close()
        Next
        If MsgBox("Chiudere " & ids.Count & " registrazioni per " & Format(Math.Abs(netto), SFormato) & "?", vbQuestion + vbYesNo) = vbNo Then Exit Sub
        Dim rg As New FrmContRegistrazione
        rg.ChiudiDopoSalva = True
        rg.DataRegistrazione.Text = Today.ToShortDateString
        rg.idcausale.Text = IdCausaleChiusura.Text
        Dim contropartita As String = rg.TableLayoutPanel1.Controls("Codice_00").Text
        Dim sottocontropartita As String = rg.TableLayoutPanel1.Controls("SottoConto_00").Text
        For Each c In {"Codice_", "SottoConto_"}
            For r = 0 To 1
                rg.TableLayoutPanel1.Controls(c & r.ToString.PadLeft(2, "0")).Text = ""
            Next
        Next
        rg.TableLayoutPanel1.Controls("Codice_00").Text = codice.Text
        rg.TableLayoutPanel1.Controls("SottoConto_00").Text = sottoconto.Text
        rg.TableLayoutPanel1.Controls("Codice_01").Text = contropartita
        rg.TableLayoutPanel1.Controls("SottoConto_01").Text = sottocontropartita
        rg.TableLayoutPanel1.Controls(If(netto > 0, "ImportoAvere_00", "ImportoDare_00")).Text = Math.Abs(netto)
        rg.TableLayoutPanel1.Controls(If(netto > 0, "ImportoDare_01", "ImportoAvere_01")).Text = Math.Abs(netto)
        rg.note.Text = "Chiusura registrazioni " & String.Join(",", ids)
        rg.giallo.Checked = True
        rg.btn_salva_Click(sender, e)
        rg.Dispose()
        For Each idr In ids
            ComandoValori("update contregistrazioni set giallo=1 where id=?", New List(Of Object) From {idr}).Execute()
        Next
        RiempiGriglia()
        MsgBox("Operazione completata", vbInformation)
    End Sub

    Private Sub EscludiFattureChiuse_CheckedChanged(sender As Object, e As EventArgs) Handles EscludiFattureChiuse.CheckedChanged
        RiempiGriglia()
    End Sub

    ' Le causali escluse si applicano lasciando il campo.
    Private Sub Escludicausali_LostFocus(sender As Object, e As EventArgs) Handles Escludicausali.LostFocus
        RiempiGriglia()
    End Sub

    Private Sub Numdoc_KeyDown(sender As Object, e As KeyEventArgs) Handles Numdoc.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaDistinct(sender, "contregistrazioni", "NumeroDocumento", True, "", "")
    End Sub

    ' Campi e caselle senza descrizione accanto o che Aggiorna legge; "Escludi secondaria": nulla
    ' nel codice dice quale sia la contabilità secondaria. Un clic nella griglia seleziona soltanto.
    Private Sub Escludicausali_TextChanged(sender As Object, e As EventArgs) Handles Escludicausali.TextChanged, Numdoc.TextChanged, chk_escludisecondaria.CheckedChanged

    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    ' Ricodifica codice conto: il conto indicato prende il nuovo codice nel piano dei conti, nelle
    ' righe delle registrazioni e delle causali.
    Private Sub RicodificaCodiceContoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RicodificaCodiceContoToolStripMenuItem.Click
        If codice.Text = "" Then
            MsgBox("Indicare il conto da ricodificare", vbExclamation)
            Exit Sub
        End If
        Dim nuovo As String = InputBox("Nuovo codice del conto " & codice.Text, "Ricodifica codice conto").Trim
        If nuovo = "" Then Exit Sub
        For Each tabella In {"contpiano", "contregistrazionidett", "contcausalidett"}
            ComandoValori("update " & tabella & " set codice=? where codice=?", New List(Of Object) From {nuovo, codice.Text}).Execute()
        Next
        codice.Text = nuovo
        RiempiGriglia()
        MsgBox("Operazione completata", vbInformation)
    End Sub

    ' Una fattura elettronica (XML): anagrafica e registrazione come le crea ZenviRa.
    Private Function RegistraFatturaXml(z As ZenviRa, flusso As Stream, nome As String) As Boolean
        Dim fattura = FatturaOrdinaria.CreateInstance(Global.FatturaElettronica.Defaults.Instance.Privati)
        fattura.ReadXml(flusso)
        Dim ciclo As String = If(z.PartitaIVaCodiceFiscale(fattura).Item1, "ATTIVO", "PASSIVO")
        z.CreaAnagrafica(fattura, ciclo)
        Return z.CreaRegistrazione(fattura, nome, ciclo)
    End Function

    Private Sub ImportRegistrazioneDaFattureElettronicheZipToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportRegistrazioneDaFattureElettronicheZipToolStripMenuItem.Click
        OpenFileDialog1.Filter = "File zip|*.zip"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If Not File.Exists(OpenFileDialog1.FileName) Then Exit Sub
        Dim z As New ZenviRa
        Dim registrate As Integer = 0
        Using archivio = IO.Compression.ZipFile.OpenRead(OpenFileDialog1.FileName)
            For Each voce In archivio.Entries
                If Not voce.Name.ToLower.EndsWith(".xml") Then Continue For
                Dim m As New MemoryStream
                Using f = voce.Open()
                    f.CopyTo(m)
                End Using
                m.Position = 0
                If RegistraFatturaXml(z, m, voce.Name) Then registrate += 1
            Next
        End Using
        RiempiGriglia()
        MsgBox("Registrazioni create: " & registrate & " - nuove anagrafiche: " & z.NuoveAnagrafiche, vbInformation)
    End Sub

    ''' <summary>
    ''' Invoice&amp;GO: i parametri ZenviRa (Parametri) danno indirizzo e servizi; a ciascun servizio
    ''' (fatture attive e passive) si mandano impianto, retista, chiave e periodo, e ogni XML
    ''' della risposta (un elenco JSON di testi) si registra come dallo zip.
    ''' </summary>
    Private Sub ImportRegistrazioniDaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportRegistrazioniDaToolStripMenuItem.Click
        Dim par = JsonConvert.DeserializeObject(Of ParametriZenviRa)(ParametriObj.ParametriBraratiaSystem & "")
        If par Is Nothing OrElse par.Endpoint & "" = "" Then
            MsgBox("Parametri Invoice&GO non impostati", vbExclamation)
            Exit Sub
        End If
        Dim z As New ZenviRa
        Dim registrate As Integer = 0
        For Each servizio In {par.ServizioAttive, par.ServizioPassive}
            If servizio & "" = "" Then Continue For
            Dim risposta As String = z.SendPostRequest(par.Endpoint & servizio, JsonConvert.SerializeObject(New With {par.impianto, par.retista, .key = z.CalculateMD5Hash(par.key & ""), .dal = dalladata.Text, .al = alladata.Text}))
            If risposta.StartsWith("Errore") Then
                MsgBox(risposta, vbExclamation)
                Exit Sub
            End If
            For Each testo In JsonConvert.DeserializeObject(Of List(Of String))(risposta)
                If RegistraFatturaXml(z, New MemoryStream(System.Text.Encoding.UTF8.GetBytes(testo)), servizio) Then registrate += 1
            Next
        Next
        RiempiGriglia()
        MsgBox("Registrazioni create: " & registrate & " - nuove anagrafiche: " & z.NuoveAnagrafiche, vbInformation)
    End Sub
End Class
