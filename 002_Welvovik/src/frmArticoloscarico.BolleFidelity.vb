Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Twilio.Exceptions
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports System.Security.Cryptography
Imports System.IO
Imports ADODB

Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the fidelity points summary; RunWorkerCompleted fills it and fidelity_TextChanged
    ''' clears it, and the bottom-left anchor keeps it next to the bottom edge when the form is
    ''' resized.
    ''' </summary>
    Friend WithEvents quaredor_label As New Label With {.AutoSize = True, .Location = New Point(275, 169), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left}

    ''' <summary>
    ''' Imports a fixed-width text file of type A and B records in two passes: a read-only pass
    ''' counts article codes missing from magazz and asks for confirmation, then a writing pass
    ''' updates the article and adds one vendite line for each B record before refreshing the sales
    ''' grid.
    ''' </summary>
    Private Sub ToolStripMenuItem44_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem44.Click

        Dim rs1 As New ADODB.Recordset

        OpenFileDialog1.Filter = "File TXT|*.txt"
        OpenFileDialog1.FileName = ""
        ' Cancelling the dialog leaves the import without touching the database.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        Dim NomeFileImportazioneInterforn As String = OpenFileDialog1.FileName
        Dim NomeFileScelto As String = OpenFileDialog1.SafeFileName

        If Not IO.File.Exists(NomeFileImportazioneInterforn) Then Exit Sub

        Dim MyRecords_sosterisco() As String
        MyRecords_sosterisco = System.IO.File.ReadAllLines(NomeFileImportazioneInterforn)

        'verifica file
        If MyRecords_sosterisco.Length < 3 OrElse MyRecords_sosterisco(0).Substring(0, 1) <> "A" OrElse MyRecords_sosterisco(1).Substring(0, 1) <> "B" Then
            ' The file is rejected unless it has at least three lines, the first starting with A
            ' and the second with B.
            MsgBox("File non conforme per l'import", MsgBoxStyle.Exclamation)

            Exit Sub
        End If

        'verifica schede nuove da creare
        Me.Cursor = Cursors.WaitCursor
        ' This is set only while empty, so it keeps the first B code in the file, not the last,
        ' and the confirmation message shows it.
        Dim UltimoCodice As String = ""
        Dim Creati As Integer = 0
        ' The first pass writes nothing, so a code repeated in the file is counted once per
        ' occurrence as new.
        For i = 0 To MyRecords_sosterisco.Length - 1
            Dim TipoRecord As String = MyRecords_sosterisco(i).Substring(0, 1)
            If TipoRecord = "B" Then

                ' The article code is in columns 9 to 23 (Substring(8, 15)) and is trimmed before
                ' lookup.
                Dim codicearticolo As String = MyRecords_sosterisco(i).Substring(8, 15).Trim

                If UltimoCodice = "" Then UltimoCodice = codicearticolo


                rs1.Open("Select * from magazz where codice='" & Rp(codicearticolo) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                ' On a freshly opened recordset, BOF means the query returned no rows, so the code
                ' is not yet in magazz.
                If rs1.BOF Then
                    Creati = Creati + 1
                End If
                rs1.Close()

            End If

        Next
        Me.Cursor = Cursors.Default


        ' Answering No stops before any write; the question is asked even when zero new records
        ' are counted.
        If MsgBox("Numero " & Creati & " schede anagrafiche nuove da creare (" & UltimoCodice & "). Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Try
        For i = 0 To MyRecords_sosterisco.Length - 1
            Dim TipoRecord As String = MyRecords_sosterisco(i).Substring(0, 1)
            If TipoRecord = "B" Then

                Dim codicearticolo As String = MyRecords_sosterisco(i).Substring(8, 15).Trim
                Dim barre As String = MyRecords_sosterisco(i).Substring(23, 13)
                Dim IVA As Double = CdblX(MyRecords_sosterisco(i).Substring(45, 7))
                Dim Qta As Double = CdblX(MyRecords_sosterisco(i).Substring(52, 11))
                ' The cost field holds cents, so "0000000001250" in columns 64 to 76 becomes 12.5.
                Dim costoivato As Double = CdblX(MyRecords_sosterisco(i).Substring(63, 13)) / 100
                Dim AliqIva As Double = CdblX(MyRecords_sosterisco(i).Substring(76, 2))
                Dim descrizione As String = MyRecords_sosterisco(i).Substring(92, 40).Trim

                rs1.Open("Select * from magazz where codice='" & Rp(codicearticolo) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Dim idarticolo As Long = 0
                ' A missing code takes the id returned by RecordVuotoMysql and an existing code
                ' keeps its own id; either way the UPDATE below writes every field to that row.
                If rs1.BOF Then idarticolo = RecordVuotoMysql("magazz", Conn, "id", 0) Else _
                    idarticolo = rs1!id

                'inserisco/aggiorno anagrafica articolo
                Dim Campi As String = ""
                ' Every pair starts with a comma so the list can be built uniformly; Substring(1)
                ' drops the first comma when the statement is assembled.
                Campi = Campi & ",codice='" & Rp(codicearticolo) & "'"
                Campi = Campi & ",descrizione='" & Rp(descrizione) & "'"
                Campi = Campi & ",codicebarre='" & Rp(barre) & "'"
                ' The value read from columns 46 to 52 into IVA is what is stored in confezione.
                Campi = Campi & ",confezione=" & IVA
                Campi = Campi & ",um1='PZ'"
                Campi = Campi & ",costo=" & RValuta(CdblX(costoivato))
                Campi = Campi & ",categoria=''"
                Campi = Campi & ",codiceiva=" & AliqIva

                Conn.Execute("update magazz set " & Campi.Substring(1) & " where id=" & idarticolo)


                'inserisco prodotto in vendite


                Campi = ""
                ' The sales line is tied to the current till through tipooperazione and cassan,
                ' and sottocassan is Sottocassan when TipoOperazioneV_A is 1, otherwise
                ' SottocassaCn.
                Campi = Campi & ",idarticolo=" & idarticolo
                Campi = Campi & ",codice='" & Rp(codicearticolo) & "'"
                Campi = Campi & ",descrizione='" & Rp(descrizione) & "'"
                Campi = Campi & ",um='PZ'"
                Campi = Campi & ",prezzo_unitario=" & RValuta(CdblX(costoivato))
                Campi = Campi & ",quantità=" & RValuta(CdblX(Qta))
                Campi = Campi & ",aliquota=" & RValuta(AliqIva)
                Campi = Campi & ",taglia=''"
                Campi = Campi & ",tipooperazione=" & TipoOperazioneV_A
                Campi = Campi & ",cassan=" & Cassan
                Campi = Campi & ",sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn)


                ' Each B record gets a fresh vendite row, so importing the same file twice adds
                ' its lines twice.
                Dim idpos As Long = RecordVuotoMysql("vendite", Conn, "idpos", 0)
                Conn.Execute("Update vendite set " & Campi.Substring(1) & " where idpos=" & idpos)


                ' The recordset is reused for every record and must be closed before the next Open
                ' on it.
                rs1.Close()
            End If
        Next
        Catch ex As Exception
            ' Rows already written before the error stay in the database; the remaining records
            ' are not processed and the grid is not refreshed.
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        Finally
            ' This runs even after the Exit Sub in Catch, closing a recordset left open by the
            ' failure and restoring the cursor.
            If rs1.State <> ObjectStateEnum.adStateClosed Then rs1.Close()
            Me.Cursor = Cursors.Default
        End Try

        RiempiGrigliaVendite()

        MsgBox("Operazione completata", MsgBoxStyle.Information)

    End Sub


    ''' <summary>
    ''' Same two-pass import for a second layout, with header "01" and detail "02" records, where
    ''' cost and quantity are expressed per pack.
    ''' </summary>
    Private Sub ToolStripMenuItem45_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem45.Click

        Dim rs1 As New ADODB.Recordset

        OpenFileDialog1.Filter = "File TXT|*.txt"
        OpenFileDialog1.FileName = ""
        ' The dialog result is not checked; after Cancel the file name stays empty, and the
        ' existence test below then ends the import.
        OpenFileDialog1.ShowDialog()
        Dim NomeFileImportazioneInterforn As String = OpenFileDialog1.FileName
        Dim NomeFileScelto As String = OpenFileDialog1.SafeFileName

        If Not IO.File.Exists(NomeFileImportazioneInterforn) Then Exit Sub

        Dim MyRecords_sosterisco() As String
        MyRecords_sosterisco = System.IO.File.ReadAllLines(NomeFileImportazioneInterforn)

        'verifica file
        If MyRecords_sosterisco.Length = 0 OrElse MyRecords_sosterisco(0).Length < 2 OrElse MyRecords_sosterisco(0).Substring(0, 2) <> "01" Then
            MsgBox("File non conforme per l'import", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        'verifica schede nuove da creare
        Me.Cursor = Cursors.WaitCursor
        Dim UltimoCodice As String = ""
        Dim Creati As Integer = 0
        For i = 0 To MyRecords_sosterisco.Length - 1
            Dim TipoRecord As String = MyRecords_sosterisco(i).Substring(0, 2)
            If TipoRecord = "02" Then

                ' In this layout the article code is in columns 8 to 22.
                Dim codicearticolo As String = MyRecords_sosterisco(i).Substring(7, 15).Trim

                If UltimoCodice = "" Then UltimoCodice = codicearticolo


                rs1.Open("Select * from magazz where codice='" & Rp(codicearticolo) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If rs1.BOF Then
                    Creati = Creati + 1
                End If
                rs1.Close()

            End If

        Next
        Me.Cursor = Cursors.Default


        If MsgBox("Numero " & Creati & " schede anagrafiche nuove da creare (" & UltimoCodice & "). Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Try
        For i = 0 To MyRecords_sosterisco.Length - 1
            Dim TipoRecord As String = MyRecords_sosterisco(i).Substring(0, 2)
            If TipoRecord = "02" Then

                Dim codicearticolo As String = MyRecords_sosterisco(i).Substring(7, 15).Trim
                ' This format carries no barcode, so codicebarre is written empty, including on
                ' articles that already exist.
                Dim barre As String = ""
                Dim Confezione1 As Double = CdblX(MyRecords_sosterisco(i).Substring(79, 4))
                ' A blank or zero pack size becomes 1, which keeps the cost division and quantity
                ' multiplication below meaningful.
                If Confezione1 = 0 Then Confezione1 = 1
                ' Quantity is in hundredths: "0000250" gives 2.5 packs.
                Dim Qta As Double = CdblX(MyRecords_sosterisco(i).Substring(54, 7)) / 100
                ' Cents converted to a unit cost per piece: "000001200" with a pack of 6 gives
                ' 12.00 / 6 = 2.00.
                Dim costoivato As Double = CdblX(MyRecords_sosterisco(i).Substring(61, 9)) / 100 / Confezione1
                Dim AliqIva As Double = CdblX(MyRecords_sosterisco(i).Substring(84, 2))
                Dim descrizione As String = MyRecords_sosterisco(i).Substring(22, 30).Trim

                rs1.Open("Select * from magazz where codice='" & Rp(codicearticolo) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Dim idarticolo As Long = 0
                If rs1.BOF Then idarticolo = RecordVuotoMysql("magazz", Conn, "id", 0) Else _
                    idarticolo = rs1!id

                'inserisco/aggiorno anagrafica articolo
                Dim Campi As String = ""
                Campi = Campi & ",codice='" & Rp(codicearticolo) & "'"
                Campi = Campi & ",descrizione='" & Rp(descrizione) & "'"
                Campi = Campi & ",codicebarre='" & Rp(barre) & "'"
                Campi = Campi & ",confezione=" & Confezione1
                Campi = Campi & ",um1='PZ'"
                Campi = Campi & ",costo=" & RValuta(CdblX(costoivato))
                Campi = Campi & ",categoria=''"
                Campi = Campi & ",codiceiva=" & AliqIva

                Conn.Execute("update magazz set " & Campi.Substring(1) & " where id=" & idarticolo)


                'inserisco prodotto in vendite


                Campi = ""
                Campi = Campi & ",idarticolo=" & idarticolo
                Campi = Campi & ",codice='" & Rp(codicearticolo) & "'"
                Campi = Campi & ",descrizione='" & Rp(descrizione) & "'"
                Campi = Campi & ",um='PZ'"
                Campi = Campi & ",prezzo_unitario=" & RValuta(CdblX(costoivato))
                ' Packs are converted to pieces: 2.5 packs × 6 = 15 pieces at 2.00 each, the same
                ' 30.00 as 2.5 packs at 12.00.
                Campi = Campi & ",quantità=" & RValuta(CdblX(Qta) * Confezione1)
                Campi = Campi & ",aliquota=" & RValuta(AliqIva)
                Campi = Campi & ",taglia=''"
                Campi = Campi & ",tipooperazione=" & TipoOperazioneV_A
                Campi = Campi & ",cassan=" & Cassan
                Campi = Campi & ",sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn)


                Dim idpos As Long = RecordVuotoMysql("vendite", Conn, "idpos", 0)
                Conn.Execute("Update vendite set " & Campi.Substring(1) & " where idpos=" & idpos)


                rs1.Close()
            End If
        Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        Finally
            If rs1.State <> ObjectStateEnum.adStateClosed Then rs1.Close()
            Me.Cursor = Cursors.Default
        End Try

        RiempiGrigliaVendite()

        MsgBox("Operazione completata", MsgBoxStyle.Information)


    End Sub


    ''' <summary>
    ''' Resets the shared Quaredor values, then only when the points settings file exists,
    ''' puntovendita is set and the fidelity box is visible and filled, sends the receipt to the
    ''' remote points service and stores the card, points and amount for RunWorkerCompleted.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Dim rs As New ADODB.Recordset

        ' Cleared first so a failed or skipped call leaves no card for RunWorkerCompleted to match
        ' against the current fidelity text.
        QuaredorCard = ""
        QuaredorImportoScontrino = New Decimal
        QuaredorPuntiCalcolati = 0
        QuaredorPuntiPrecedenti = 0

        Dim PossoMandare As Boolean = True
        If Not IO.File.Exists(My.Application.Info.DirectoryPath & "\assets\promoshop.ini") Then
            PossoMandare = False
        End If
        ' VB And does not short-circuit, so every operand is evaluated even when the file is
        ' missing.
        If PossoMandare And Parametri!puntovendita <> "" And fidelity.Text <> "" And fidelity.Visible Then
            'verifico se aprire scheda fidelity
            Dim Noperazione As Integer = 1
            ' The receipt number is today's highest NOperazione for this warehouse with tipomov 1,
            ' plus one: a maximum of 41 gives 42, and no rows gives a NULL that Nulloto0 turns
            ' into 0, so 1.
            rs.Open("select max(NOperazione) as NOperazione from storico where magazzino=" & MagazzinoMain & " and  data=curdate() and tipomov=1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rs.BOF Then
                Noperazione = Nulloto0(rs!Noperazione) + 1
            End If
            rs.Close()
            Dim AziendaPromoshop As String = ""
            Dim passwordPromoshop As String = ""
            Dim cardfidelity As String = fidelity.Text
            ' Produces the form yyyy-MM-dd%20HH:mm:00, with the space already encoded for the
            ' query string and seconds fixed at zero.
            Dim datacrai As String = Format(Now(), "yyyy-MM-dd HH:mm").Replace(" ", "%20") & ":00"
            Dim scontrino As String = Noperazione
            Dim importo As String = CdblX(Totaleeuro.Text)

            Dim DaTrasmettere() As String

            DaTrasmettere = System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\assets\promoshop.ini")

            AziendaPromoshop = LeggiFileIni(DaTrasmettere, "az_http")
            passwordPromoshop = LeggiFileIni(DaTrasmettere, "password_http")
            ' When either setting is missing, only the response handling is skipped; the hash and
            ' the request below are still produced.
            If AziendaPromoshop = "" Or passwordPromoshop = "" Then
                PossoMandare = False
            End If

            'calcolo md5
            Dim parzialeMD5 As String = AziendaPromoshop & Today.ToShortDateString & passwordPromoshop & cardfidelity

            ' The signature covers company, today's date in the current culture's short format,
            ' password and card, so a card typed differently yields a different value.
            Dim hash As String = ""
            Using md5Hash As MD5 = MD5.Create()
                ' Chiamata alla funzione per generare l'hash MD5
                hash = GetMd5Hash(md5Hash, parzialeMD5)
            End Using

            'richimamo API promoshop
            Dim craiurl As String = ""

            craiurl = "http://serv.promoshops.it/assegna_punti_test.asp?ver=3.2&az=" & AziendaPromoshop & "&card=" & cardfidelity & "&data_ora=" & datacrai & "&cassa=1&scontrino=" & scontrino & "&importo=" & importo & "&sec=" & hash
            Dim client As New System.Net.WebClient()
            Dim response As String = ""
            Try
                ' Any download failure clears PossoMandare and leaves response empty, so no
                ' Quaredor value is set.
                response = client.DownloadString(craiurl)
            Catch ex As Exception
                PossoMandare = False
            End Try

            Dim quaredor_match As String = ""
            Dim pointBalance As String = ""
            Dim pointEarned As String = ""
            Dim signatureAssignPoints As String = ""

            If PossoMandare And response.Length > 5 Then
                ' Mid drops the first and last characters (the outer braces) and the rest is split
                ' on commas into key:value pairs; a value containing a comma or colon would shift
                ' the positions read below.
                response = Mid(response, 2, response.Length - 2)
                Dim risposta() As String = response.Split(New Char() {","c})
                ' Fields are read by position: element 0 is the outcome, 2 the previous balance, 3
                ' the points earned, 4 a signature, and element 1 is not read; quotes are removed
                ' from each value.
                If risposta.Length > 0 Then quaredor_match = risposta(0).Split(New Char() {":"c})(1).Trim.Replace(Chr(34), "")
                If risposta.Length > 2 Then pointBalance = risposta(2).Split(New Char() {":"c})(1).Trim.Replace(Chr(34), "")
                If risposta.Length > 3 Then pointEarned = risposta(3).Split(New Char() {":"c})(1).Trim.Replace(Chr(34), "")
                If risposta.Length > 4 Then signatureAssignPoints = risposta(4).Split(New Char() {":"c})(1).Trim.Replace(Chr(34), "")
                ' Values are stored only on an OK outcome; the amount is stored so the completion
                ' handler can tell whether the total changed during the call.
                If quaredor_match = "OK" Then
                    QuaredorCard = cardfidelity
                    QuaredorPuntiPrecedenti = CInt(pointBalance)
                    QuaredorPuntiCalcolati = CInt(pointEarned)
                    QuaredorImportoScontrino = CdblX(Totaleeuro.Text)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork and shows results only if the fidelity box still holds
    ''' the card that was processed.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        'Ricontrollo se ha fatto in tempo a valorizzare il testo quaredor
        If fidelity.Text = QuaredorCard Then
            quaredor_label.Text = ""
            quaredor_label.Text &= "Punti precedenti: " & QuaredorPuntiPrecedenti & vbCrLf
            ' Earned points and the new balance are shown only if the total is still the one that
            ' was sent; otherwise the label keeps just the previous points.
            If QuaredorImportoScontrino = CdblX(Totaleeuro.Text) Then
                'ho fatto in tempo ad avere dati del corretto importo e  carta fidelity (anche se magari in pochi casi li prendo di ritardo)
                'metto in questo if in quanto se cambio i menù a tendina e cmq riparto su "totale" (cioe non prodotto o altro che facciao partire il colore giallo) non mi ricalcola i valori (magari mi riporta il ritardatario)
                'in poche parole se i dati vengono presi bene allora faccio questo if
                quaredor_label.Text &= "Punti: " & QuaredorPuntiCalcolati & vbCrLf

                ' + binds tighter than &, so the sum is computed first: 120 previous and 15 earned
                ' show "Saldo punti: 135".
                quaredor_label.Text &= "Saldo punti: " & QuaredorPuntiPrecedenti + QuaredorPuntiCalcolati & vbCrLf


            Else
                'non ho fatto in tempo a stampare punti scontrino (forse era da un po' che non apriva cassetto per digitare scheda fidelity quindi è già vecchio) o durante tra vedere lo scontrino e premere stampa ho chiuso la scheda fidelity (o sui vari momenti di attesa lato server). Metto label vuota
            End If
        End If
    End Sub

    Private Sub fidelity_Click(sender As Object, e As EventArgs) Handles fidelity.Click

    End Sub

    ''' <summary>
    ''' Every edit of the card clears the points label and saves the card with flagprezzofidelity (1
    ''' when a card is present, 0 when empty) for the current till and sub-till.
    ''' </summary>
    Private Sub fidelity_TextChanged(sender As Object, e As EventArgs) Handles fidelity.TextChanged
        quaredor_label.Text = ""
        Dim flagprezzofidelity As Integer = 0
        If fidelity.Text <> "" Then
            flagprezzofidelity = 1
            If IO.File.Exists(My.Application.Info.DirectoryPath & "\assets\promoshop.ini") Then
                If Parametri!puntovendita <> "" Then
                    'verifico se aprire scheda fidelity
                End If
            End If
        End If
        Dim rs1 As New ADODB.Recordset
        ' The active-customer row is keyed by the same tipooperazione, cassan and sottocassan
        ' choice used for vendite lines.
        rs1.Open("select * from venditeclienteattivo where tipooperazione=" & TipoOperazioneV_A & " and  cassan=" & Cassan & " and sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs1.BOF Then
            'record già presente
            Conn.Execute("update venditeclienteattivo set fidelity='" & Rp(fidelity.Text) & "', flagprezzofidelity=" & flagprezzofidelity & " where tipooperazione=" & TipoOperazioneV_A & " and  cassan=" & Cassan & " and sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn))
        Else
            ' No row exists for this till yet, so one is created, making later edits take the
            ' update branch.
            Conn.Execute("insert into venditeclienteattivo (tipooperazione,fidelity,flagprezzofidelity,cassan,sottocassan) values (" & TipoOperazioneV_A & ",'" & Rp(fidelity.Text) & "'," & flagprezzofidelity & "," & Cassan & "," & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn) & ")")
        End If
        rs1.Close()
    End Sub
End Class
