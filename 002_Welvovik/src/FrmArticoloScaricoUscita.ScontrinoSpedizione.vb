' Sends the current sale to a fiscal cash register and handles the form's shipping tools.
' StampaScontrino reads the sale lines with ADO and sends one command at a time over the serial
' port through Invia100, which waits for the register's reply before the next command goes out.
' StampaScontrinoDitron hands the same sale to the ECR class and writes its output to a text file.
' The summary, e-mail, label and courier-export handlers all build on RigheVendita and
' DatiSpedizione. Courier CSV lines are matched by a reference built from the date and operation
' number, so export and removal must build it the same way.
Imports Welvovik.ECR
Imports System.IO
Partial Public Class FrmArticoloScaricoUscita
    Inherits System.Windows.Forms.Form

    Sub StampaScontrino()

        ' The recordset and the serial port are closed in the Finally block, which also runs when
        ' an Exit Sub inside the Try leaves early.
        Dim rs As New ADODB.Recordset
        Me.Cursor = Cursors.WaitCursor
        Try

        ' No receipt is sent when the form's total is zero or negative, and the port is never
        ' opened.
        If CdblX(myform.Totaleeuro.Text) <= 0 Then Exit Sub

        Dim cmd, PrezzoUnitario As String
        Dim PercorsoEcr$ = "KX"
        Dim portaEcr As Object = Parametri!PortaEcr.Value
        Dim impostazioniEcr As Object = Parametri!StringaEcr.Value
        ' A port number of 0 means no register is set up, so COM1 at 9600 baud, no parity, 8 data
        ' bits and 1 stop bit is used.
        If portaEcr = 0 Then
            portaEcr = 1
            impostazioniEcr = "9600,N,8,1"
        End If
        ' The port is opened on the first line with a non-zero quantity, so a sale made only of
        ' zero-quantity lines sends nothing.
        Dim Inizia As Boolean = False

        ' Positive lines sort first, then zero lines, then negative (returned) lines, each in
        ' insertion order. The sign ordering also puts the returns at the end of the receipt.
        rs.Open("select *, vendite.id as idpos,articoli.*,vendite.prezzo as prezzoU from Vendite inner join articoli on articoli.id=vendite.idarticolo where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by sgn(quantità*vendite.prezzo) desc, vendite.id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF

            If rs!quantità.Value = 0 Then
                rs.MoveNext()
                Continue Do
            End If


            If Not Inizia Then
                SerialPort1.PortName = "COM" & portaEcr
                ' The settings string is read as baud, parity letter, data bits, stop bits. Only N
                ' and E change the parity; any other letter leaves it as it was.
                Dim mydati As String() = Split(impostazioniEcr, ",")
                SerialPort1.BaudRate = mydati(0)
                Select Case mydati(1)
                    Case "N" : SerialPort1.Parity = System.IO.Ports.Parity.None
                    Case "E" : SerialPort1.Parity = System.IO.Ports.Parity.Even
                End Select
                SerialPort1.DataBits = mydati(2)
                ' The stop-bits number is cast straight to the enum, so "1" gives One and "2"
                ' gives Two.
                SerialPort1.StopBits = CType(CInt(mydati(3)), System.IO.Ports.StopBits)
                Try
                    SerialPort1.Open()
                Catch ex As Exception
                    ' If the port cannot be opened, the user is told and the sub exits. Finally
                    ' still restores the cursor.
                    MsgBox("Errore nell'apertura della porta COM. " & ex.Message, vbCritical)
                    Exit Sub
                End Try

                SerialPort1.DiscardOutBuffer()

                cmd = PercorsoEcr$ & "CL"
                Invia100(cmd)

            End If
            Inizia = True

            Dim reparto$ = "R1"
            Dim Testo = rs!Descrizione.Value
            ' A negative quantity is a returned item, so the minus prefix is sent before the
            ' quantity and the price.
            If rs!quantità.Value < 0 Then
                cmd = PercorsoEcr$ & "- "
                Invia100(cmd)
            End If
            ' A multiplier goes out only when the quantity is above 1 in absolute value, so a
            ' single unit is sent as the price line alone.
            If Math.Abs(rs!quantità.Value) > 1 Then
                cmd = PercorsoEcr$ & Math.Abs(rs!quantità.Value) & "* "
                Invia100(cmd)
            End If
            Dim prezzo As Decimal
            ' Returns are charged back at the price actually paid. Sold items are registered at
            ' the full list price, and the gap is sent as a discount just below.
            If rs!quantità.Value < 0 Then
                prezzo = rs!PrezzoU.Value
            Else
                prezzo = rs!PrezzoIntero.Value
            End If
            ' The separators are stripped so the amount goes out as digits only. If SFormato gives
            ' "12,50", the command carries 1250.
            PrezzoUnitario = Replace(Replace(Format(prezzo, SFormato), ",", ""), ".", "")
            ' The description is cut to its first 16 characters.
            cmd = PercorsoEcr$ & PrezzoUnitario & reparto$ & Strings.Left(Testo, 16)
            Invia100(cmd)

            'TRATTAMENTO DELLO SCONTO
            If rs!quantità.Value > 0 And rs!scontoriga.Value > 0 Then
                cmd = PercorsoEcr$ & "- "
                Invia100(cmd)
                cmd = PercorsoEcr$ & rs!scontoriga.Value & "%"
                Invia100(cmd)
            End If
            ' With no percent discount, any difference between full and charged price is sent as
            ' an amount discount instead.
            If rs!quantità.Value > 0 And rs!scontoriga.Value = 0 Then
                ' This is the per-unit gap between full and charged price. For example, 10.00 and
                ' 8.50 on a single unit gives 150GE.
                Dim differenza = rs!PrezzoIntero.Value - rs!PrezzoU.Value
                If differenza > 0 Then
                    cmd = PercorsoEcr$ & "- "
                    Invia100(cmd)
                    ' The gap is recomputed for the whole quantity. For example, 3 units at 10.00
                    ' full and 8.50 charged give 4.50, sent as 450 when SFormato gives two
                    ' decimals.
                    differenza = (rs!PrezzoIntero.Value - rs!PrezzoU.Value) * rs!quantità.Value

                    cmd = PercorsoEcr$ & Replace(Replace(Format(differenza, SFormato), ",", ""), ".", "") & "GE"
                    Invia100(cmd)
                End If
            End If

            rs.MoveNext()
        Loop
        ' The port was never opened when every line had zero quantity, so nothing is closed off on
        ' the register.
        If Not Inizia Then Exit Sub
        cmd = PercorsoEcr$ & "ST"
        Invia100(cmd)
        ' The sale-wide discount from myform is applied after the subtotal, as an amount with its
        ' sign dropped.
        If CdblX(myform.ScontoL.Text) > 0 Then
            cmd = PercorsoEcr$ & "- "
            Invia100(cmd)
            cmd = PercorsoEcr$ & Replace(Replace(Format(Math.Abs(CdblX(myform.ScontoL.Text)), SFormato), ",", ""), ".", "") & "GE"
            Invia100(cmd)
        End If
        Dim ValoreContanti As Object
        ' When no cash amount is typed, the closing command goes out with no amount in front of
        ' it.
        If CdblX(myform.Contanti.Text) > 0 Then
            ValoreContanti = Replace(Replace(Format(CdblX(myform.Contanti.Text), SFormato), ",", ""), ".", "")
        Else
            ValoreContanti = ""
        End If
        cmd = PercorsoEcr$ & ValoreContanti & "T1"
        Invia100(cmd)
        Finally
            If rs.State = ADODB.ObjectStateEnum.adStateOpen Then rs.Close()
            If SerialPort1.IsOpen Then SerialPort1.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Sub StampaScontrinoDitron()

        Dim rs As New ADODB.Recordset
        ' The receipt folder is read per PC, and the first matching row is used.
        rs.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim percorsoScontrini As String = rs!percorsoscontrini.Value.ToString
        rs.Close()

        ' If the configured folder is missing, c:\scontrini is used and created when needed.
        If Not Directory.Exists(percorsoScontrini) Then percorsoScontrini = "c:\scontrini"
        If Not Directory.Exists(percorsoScontrini) Then MkDir(percorsoScontrini)

        Dim registratore As New ECR.ECR()
        registratore.Venditas = registratore.PopolaVentitas(Cassan, Sottocassan)
        registratore.Contanti = CdblX(myform.Contanti.Text)
        registratore.Sconto = CdblX(myform.ScontoL.Text)
        registratore.CodiceFiscale = myform.codicefiscale.Text
        registratore.CodiceLotteria = myform.codicelotteria.Text
        ' The payment type is the combo position plus one. Position 3 is swapped for the
        ' configured electronic-card code when that code is non-zero.
        Dim Tp As Integer = myform.tipopagamento.SelectedIndex + 1
        If Tp = 3 And Parametri!CodiceEcrCartaElettronica.Value <> 0 Then Tp = CInt(Parametri!CodiceEcrCartaElettronica.Value)
        registratore.TipoPagamento = Tp
        registratore.Fidelity = myform.fidelity.Text
        registratore.PrefissoCodiceBarreFidelity = Parametri!prefissocodicebarrefidelity.Value
        registratore.PuntoAssegnatoAEuroDiSpesa = Parametri!Puntiassegnati.Value
        registratore.FidelitySpesaMinima = Parametri!fidelityspesaminima.Value
        registratore.PuntoVendita = Parametri!puntovendita.Value
        registratore.NOperazione = CInt(CdblX(noperazione.Text))

        ' Each returned line adds its absolute quantity times its discounted price to the
        ' discount. For example, -2 at 5.00 adds 10.00.
        For Each item In From x In registratore.Venditas Where x.Quantita < 0
            registratore.Sconto += Math.Abs(item.Quantita) * item.PrezzoScontato
        Next

        ' The return lines are removed after being folded into the discount, so
        ' StampaScontrinoDitron sees only sold lines.
        registratore.Venditas.RemoveAll(Function(X) X.Quantita < 0)
        Dim Listastringhe As New List(Of String)
        Listastringhe = registratore.StampaScontrinoDitron()
        Dim logEcrstring = String.Join(Environment.NewLine, Listastringhe)
        ' The file is rewritten on each call, so it always holds only the latest receipt.
        File.WriteAllLines(percorsoScontrini & "\scontrino.txt", Listastringhe.ToArray)
    End Sub

    ''' <summary>
    ''' Sends one command and blocks until the register answers. Every serial command in
    ''' StampaScontrino goes through here, so commands never overlap.
    ''' </summary>
    Sub Invia100(MyCom As String)

        SerialPort1.DiscardOutBuffer()
        ' Each command ends with a carriage return.
        SerialPort1.Write(MyCom & Chr(13))
        Dim RispEst2 As Object
        Do
            ' Characters are read and discarded until the one with code 4 arrives. ReadChar waits
            ' as long as the port's ReadTimeout allows.
            RispEst2 = SerialPort1.ReadChar()
        Loop While RispEst2 <> 4

    End Sub

    Private Sub FrmArticoloScaricoDati_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' The pressed key is stored on myform before any action, so the unload code can know which
        ' key started it.
        myform.ScaricoDaKey = e.KeyCode
        ' F9 and F12 both run the unload button's handler directly.
        If e.KeyCode = Keys.F9 Or e.KeyCode = Keys.F12 Then
            btn_scarico_Click(btn_scarico, e)
        End If
    End Sub

    Private Sub FrmArticoloScaricoDati_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The column is checked before it is read, so databases without it do not fail on the
        ' parameter lookup.
        If MyLibreria.EsisteCampoDaTabella("parametrigenerali", "Ebayerremmepoint", Nothing) Then
            If Parametri!Ebayerremmepoint.Value Then erremmepoint.Visible = True
        End If
    End Sub

    Private Sub btn_schedaCliente_Click(sender As Object, e As EventArgs) Handles btn_schedaCliente.Click
        Dim rs As New ADODB.Recordset
        rs.Open("select * from clienti where codice=" & CdblX(idanagrafica.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim m As New FrmAnagrafica
        ' If the customer code exists, the card opens on that customer; otherwise an empty card
        ' opens.
        If Not rs.BOF Then
            m.codice.Text = idanagrafica.Text
            m.ShowDialog()
            m.Dispose()
        Else
            m.ShowDialog()
            m.Dispose()
        End If
        rs.Close()
    End Sub

    Private Sub btn_annulla_Click(sender As Object, e As EventArgs) Handles btn_annulla.Click
        Me.Close()
    End Sub

    ' The sale's lines of this till and sub-till, as Scarico takes them.
    Private Function RigheVendita(db As Welvovik0.DBWelvovik) As List(Of Welvovik0.Vendita)
        ' The filter matches the StampaScontrino query (operation type 1, same till and sub-till).
        ' The caller owns the context and disposes it.
        Return db.Venditas.Where(Function(x) x.TipoOperazione = 1 And x.Cassan = Cassan And x.SottoCassaN = Sottocassan).OrderBy(Function(x) x.IdPos).ToList
    End Function

    ' The summary of the sale: one line an article (code, description, quantity, price, total) and the total.
    Private Function TestoRiepilogo() As String
        Dim testo As New Text.StringBuilder
        Dim totale As Decimal = 0
        Using db As New Welvovik0.DBWelvovik
            For Each v In RigheVendita(db)
                testo.AppendLine(v.Codice & " " & v.Descrizione & "  " & Format(v.Quantità, "0.###") & " x " & Format(v.PrezzoScontato, SFormato) & " = " & Format(v.Quantità * v.PrezzoScontato, SFormato))
                totale += v.Quantità * v.PrezzoScontato
            Next
        End Using
        ' The total is myform's total field when myform is set, so it can differ from the line
        ' sum. The line sum is used only when myform is missing.
        testo.AppendLine("Totale " & Format(If(myform IsNot Nothing, CdblX(myform.Totaleeuro.Text), totale), SFormato))
        Return testo.ToString
    End Function

    ''' <summary>Riepilogo articoli: the sale's lines with their totals in the list window, which prints.</summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim f As New FrmElenco
        ' Only the first non-empty line of the customer text goes into the title.
        f.Text = "Riepilogo articoli " & ragioneCli.Text.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault
        f.Flag = "anagraficaarticolo"
        f.griglia.Columns.Add("id", "Id")
        f.griglia.Columns.Add("codice", "Codice")
        f.griglia.Columns.Add("descrizione", "Descrizione")
        f.griglia.Columns.Add("quantita", "Quantità")
        f.griglia.Columns.Add("prezzo", "Prezzo")
        f.griglia.Columns.Add("totale", "Totale")
        ' The hidden id column carries the article id, with Nulloto0 turning a missing id into 0.
        ' The total row uses 0 there too.
        f.griglia.Columns("id").Visible = False
        Dim totale As Decimal = 0
        Using db As New Welvovik0.DBWelvovik
            For Each v In RigheVendita(db)
                f.griglia.Rows.Add(Nulloto0(v.IdArticolo), v.Codice, v.Descrizione, Format(v.Quantità, "0.###"), Format(v.PrezzoScontato, SFormato), Format(v.Quantità * v.PrezzoScontato, SFormato))
                totale += v.Quantità * v.PrezzoScontato
            Next
        End Using
        f.griglia.Rows.Add(0, "", "Totale", "", "", Format(If(myform IsNot Nothing, CdblX(myform.Totaleeuro.Text), totale), SFormato))
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Invio email: the summary of the sale (document, lines, total, carrier and shipment) to the
    ''' customer's e-mail address, by the program's mail routine.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim rs As New ADODB.Recordset
        rs.Open("select indirizzoemail from clienti where codice=" & CdblX(idanagrafica.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim email As String = If(rs.EOF, "", NullotoVuoto(rs.Fields("indirizzoemail").Value))
        rs.Close()
        ' An address without "@" counts as missing, and so does a customer code with no matching
        ' row.
        If InStr(email, "@") = 0 Then
            MsgBox("Indirizzo email del cliente mancante", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If ParametriObj.MailCredenziali = "" Then
            MsgBox("Parametri server email mancanti", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The subject names the document when a document number is filled, and otherwise the sale
        ' date.
        Dim oggetto As String = ParametriObj.RagioneSoc & " - " & If(numerodoc.Text <> "", tipodocumento.Text & " n. " & numerodoc.Text & " del " & datadoc.Text, "Vendita del " & data.Text)
        Dim messaggio As String = oggetto & vbCrLf & vbCrLf & TestoRiepilogo()
        ' Carrier, shipment number and notes are appended only when filled.
        If Vettore.Text <> "" Then messaggio &= vbCrLf & "Vettore: " & Vettore.Text
        If numerospedizione.Text <> "" Then messaggio &= vbCrLf & "Numero spedizione: " & numerospedizione.Text
        If Note.Text <> "" Then messaggio &= vbCrLf & Note.Text
        InvioEmailFileMessaggio(email, oggetto, messaggio, Me, "", Nothing, True)
    End Sub

    ''' <summary>Etichetta anagrafica: the customer's address label, on the F11 slip printer.</summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim rs As New ADODB.Recordset
        rs.Open("select nomestampantef11 from parametriperpc where identificativopc=" & IdentificativoPc, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' The printer from this PC's settings is used only when it is set; otherwise
        ' PrintDocumentF11 keeps its current printer.
        If Not rs.EOF AndAlso NullotoVuoto(rs.Fields("nomestampantef11").Value) <> "" Then PrintDocumentF11.PrinterSettings.PrinterName = rs.Fields("nomestampantef11").Value
        rs.Close()
        Try
            PrintDocumentF11.Print()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    Private Sub PrintDocumentF11_PrintPage(sender As Object, e As Drawing.Printing.PrintPageEventArgs) Handles PrintDocumentF11.PrintPage
        Dim righe = DatiSpedizione()
        Dim carattere As New Font("Arial", 11, FontStyle.Bold)
        Dim y As Single = e.MarginBounds.Top
        ' City, postcode and province share one line, as do carrier and shipment number. Each
        ' joined line is trimmed, so a missing part leaves no stray spaces.
        For Each riga In {righe("destinatario"), righe("indirizzo"), Trim(righe("cap") & " " & righe("citta") & " " & righe("provincia")), righe("telefono"), Trim(righe("vettore") & " " & righe("numerospedizione"))}
            ' Empty lines are skipped, so the label shifts up instead of leaving gaps.
            If riga.Trim = "" Then Continue For
            e.Graphics.DrawString(riga, carattere, Brushes.Black, e.MarginBounds.Left, y)
            ' Each line advances by 1.2 times the font height.
            y += carattere.GetHeight(e.Graphics) * 1.2F
        Next
        ' The label always fits on one page.
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' The shipment data that this form holds: the customer (its delivery address when it has one),
    ''' parcels and pieces of the lines, the total, carrier, shipment number and notes.
    ''' </summary>
    Private Function DatiSpedizione() As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        ' The reference is the first CSV field and identifies the sale's line in the courier
        ' files. TogliSpedizione builds the same string.
        d("riferimento") = data.Text & " n. " & noperazione.Text
        d("data") = data.Text
        ' The address keys are preset to empty, so callers can read them even when the customer is
        ' not found.
        For Each c In {"destinatario", "indirizzo", "cap", "citta", "provincia", "telefono", "email"}
            d(c) = ""
        Next
        Dim rs As New ADODB.Recordset
        rs.Open("select * from clienti where codice=" & CdblX(idanagrafica.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            ' A filled delivery street switches all address fields to the delivery set. The
            ' delivery name is used only if it is filled too.
            Dim consegna As Boolean = NullotoVuoto(rs.Fields("d_indirizzo").Value) <> ""
            d("destinatario") = NullotoVuoto(rs.Fields(If(consegna AndAlso NullotoVuoto(rs.Fields("d_ragione").Value) <> "", "d_ragione", "ragione")).Value)
            d("indirizzo") = NullotoVuoto(rs.Fields(If(consegna, "d_indirizzo", "indirizzo")).Value)
            d("cap") = NullotoVuoto(rs.Fields(If(consegna, "d_cap", "cap")).Value)
            d("citta") = NullotoVuoto(rs.Fields(If(consegna, "d_citta", "citta")).Value)
            d("provincia") = NullotoVuoto(rs.Fields(If(consegna, "d_provincia", "provincia")).Value)
            ' Phone and e-mail always come from the main customer record.
            d("telefono") = NullotoVuoto(rs.Fields("telefono").Value)
            d("email") = NullotoVuoto(rs.Fields("indirizzoemail").Value)
        End If
        rs.Close()
        Dim colli As Integer = 0
        Dim pezzi As Decimal = 0
        Dim totale As Decimal = 0
        Using db As New Welvovik0.DBWelvovik
            For Each v In RigheVendita(db)
                ' Lines with no parcel count add 0.
                colli += v.Colli.GetValueOrDefault
                ' Pieces are the plain sum of quantities, so returned lines subtract.
                pezzi += v.Quantità
                totale += v.Quantità * v.PrezzoScontato
            Next
        End Using
        ' At least one parcel is reported. Lines that all lack a count give 0, which becomes 1.
        d("colli") = CStr(Math.Max(colli, 1))
        d("pezzi") = Format(pezzi, "0.###")
        d("importo") = Format(If(myform IsNot Nothing, CdblX(myform.Totaleeuro.Text), totale), SFormato)
        d("vettore") = Vettore.Text
        d("numerospedizione") = numerospedizione.Text
        d("note") = Note.Text
        Return d
    End Function

    ' The courier of an export button and of the "-" and "-T" buttons beside it.
    Private Function Corriere(sender As Object) As String
        ' Each courier has three buttons: export, "-" and "-T".
        If sender Is Button16 Or sender Is Button18 Or sender Is Button17 Then Return "POSTE"
        If sender Is Button4 Or sender Is Button8 Or sender Is Button15 Then Return "GLS"
        If sender Is Button5 Or sender Is Button9 Or sender Is Button14 Then Return "BRT"
        If sender Is Button6 Or sender Is Button10 Or sender Is Button13 Then Return "SDA"
        If sender Is Button7 Or sender Is Button11 Or sender Is Button12 Then Return "SOGETRAS"
        ' Any other sender falls to NEXIVE. That covers Button21, Button20 and Button19.
        Return "NEXIVE"
    End Function

    ' The courier's shipment file, in the Spedizioni folder on the desktop.
    Private Function FileCorriere(nome As String) As String
        Dim cartella As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\Spedizioni"
        ' The folder is created on first use, so the export never fails on a missing folder.
        If Not IO.Directory.Exists(cartella) Then IO.Directory.CreateDirectory(cartella)
        Return cartella & "\" & nome & ".csv"
    End Function

    ''' <summary>
    ''' Export Poste/GLS/BRT/SDA/SOGETRAS/NEXIVE: nothing in the code gives the couriers' own file
    ''' formats, so each writes this sale's shipment data as one ";" line of the courier's CSV file
    ''' (heading line first), as the program's other CSV files; the line of the same sale is
    ''' replaced. GLS also says whether it is a return pick-up (Ritiro reso/Guasto GLS).
    ''' </summary>
    Private Sub EsportaCorriere_Click(sender As Object, e As EventArgs) Handles Button16.Click, Button4.Click, Button5.Click, Button6.Click, Button7.Click, Button21.Click
        Dim nome As String = Corriere(sender)
        Dim campi As New List(Of String) From {"riferimento", "data", "destinatario", "indirizzo", "cap", "citta", "provincia", "telefono", "email", "colli", "pezzi", "importo", "vettore", "numerospedizione", "note"}
        Dim d = DatiSpedizione()
        ' A blank carrier box is filled with the courier's name in the exported line only.
        d("vettore") = If(Vettore.Text <> "", Vettore.Text, nome)
        If nome = "GLS" Then
            ' Only GLS adds the return pick-up column, as SI or NO.
            campi.Add("ritiroreso")
            d("ritiroreso") = If(chkritiroreso.Checked, "SI", "NO")
        End If
        Dim nomefile As String = FileCorriere(nome)
        Dim righe As New List(Of String)
        If IO.File.Exists(nomefile) Then righe = IO.File.ReadAllLines(nomefile).ToList
        ' The heading is written only when the file is missing or empty. An existing file keeps
        ' its own heading.
        If righe.Count = 0 Then righe.Add(String.Join(";", campi))
        ' Any earlier line of the same sale is removed first, so exporting again replaces it. The
        ' heading's first field is the word "riferimento", which never equals a reference
        ' containing " n. ".
        righe.RemoveAll(Function(r) r.Split(";"c)(0) = d("riferimento"))
        ' Semicolons become commas and line breaks become spaces, so each sale stays on one line
        ' with a fixed number of fields.
        righe.Add(String.Join(";", campi.Select(Function(c) d(c).Replace(";", ",").Replace(vbCr, " ").Replace(vbLf, " "))))
        IO.File.WriteAllLines(nomefile, righe)
        MsgBox("Spedizione esportata in " & nomefile, MsgBoxStyle.Information)
    End Sub

    ''' <summary>"-" beside an export: takes this sale's shipment out of the courier's file.</summary>
    Private Sub TogliSpedizione_Click(sender As Object, e As EventArgs) Handles Button18.Click, Button8.Click, Button9.Click, Button10.Click, Button11.Click, Button20.Click
        Dim nomefile As String = FileCorriere(Corriere(sender))
        ' Without a file there is nothing to remove.
        If Not IO.File.Exists(nomefile) Then Exit Sub
        Dim riferimento As String = data.Text & " n. " & noperazione.Text
        Dim righe = IO.File.ReadAllLines(nomefile).ToList
        ' Only lines whose first field equals this sale's reference are dropped, so the heading
        ' and other sales remain.
        righe.RemoveAll(Function(r) r.Split(";"c)(0) = riferimento)
        IO.File.WriteAllLines(nomefile, righe)
    End Sub

    ''' <summary>"-T" beside an export: empties the courier's file (all its shipments), once sent.</summary>
    Private Sub SvuotaCorriere_Click(sender As Object, e As EventArgs) Handles Button17.Click, Button15.Click, Button14.Click, Button13.Click, Button12.Click, Button19.Click
        Dim nomefile As String = FileCorriere(Corriere(sender))
        If Not IO.File.Exists(nomefile) Then Exit Sub
        ' The whole file is deleted after confirmation. The next export writes a new heading.
        If MsgBox("Eliminare tutte le spedizioni " & Corriere(sender) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then IO.File.Delete(nomefile)
    End Sub

    ''' <summary>The courier exports show when the parameter is on (as the article card reads it) or once a carrier is given.</summary>
    Private Sub FrmArticoloScaricoUscita_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The column is checked before it is read, as in the Load handler.
        If MyLibreria.EsisteCampoDaTabella("parametrigenerali", "Ebayfendavio", Nothing) Then
            If Parametri("Ebayfendavio").Value Then fendavio.Visible = True
        End If
    End Sub

    Private Sub Vettore_TextChanged(sender As Object, e As EventArgs) Handles Vettore.TextChanged
        ' The exports become visible once any non-blank carrier is typed. Clearing the box does
        ' not hide them here.
        If Vettore.Text.Trim <> "" Then fendavio.Visible = True
    End Sub

    Private Sub Vettore_KeyDown(sender As Object, e As KeyEventArgs) Handles Vettore.KeyDown
        ' F2 calls TabellaDistinct on the storico table for the carrier box.
        If e.KeyCode = Keys.F2 Then TabellaDistinct(sender, "storico", "", True, "", "")
    End Sub

    Private Sub numerospedizione_TextChanged(sender As Object, e As EventArgs) Handles numerospedizione.TextChanged

    End Sub

    Private Sub numerospedizione_LostFocus(sender As Object, e As EventArgs) Handles numerospedizione.LostFocus

    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter, erremmepoint.Enter

    End Sub

    Private Sub codcliente_KeyDown(sender As Object, e As KeyEventArgs) Handles idanagrafica.KeyDown
        If e.KeyCode = Keys.F2 Then
            Dim m As New FrmListaGen
            ActControl = sender
            m.Lista.Rows.Clear()
            m.Lista.ColumnCount = 4
            m.Lista.Columns(0).HeaderText = "Cod."
            m.Lista.Columns(1).HeaderText = "Ragione sociale"
            m.Lista.Columns(2).HeaderText = "Indirizzo"
            m.Lista.Columns(3).HeaderText = "Città"
            Dim rs As New ADODB.Recordset
            ' The list holds customers whose name starts with the typed text, ordered by name.
            rs.Open("select * from clienti where ragione like '" & Rp(idanagrafica.Text) & "%' order by ragione ", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rs.BOF Then
                ' The counter follows the rows just added, so each field goes into the row created
                ' in the same pass.
                Dim i As Integer = -1
                Do Until rs.EOF
                    i += 1
                    m.Lista.Rows.Add()
                    m.Lista.Item(0, i).Value = rs!codice.Value
                    m.Lista.Item(1, i).Value = Trim(rs!Ragione.Value)
                    m.Lista.Item(2, i).Value = rs!indirizzo.Value
                    m.Lista.Item(3, i).Value = rs!citta.Value
                    rs.MoveNext()
                Loop
            End If
            rs.Close()
            m.ShowDialog()
            m.Dispose()
        End If
    End Sub
    Private Sub codcliente_TextChanged(sender As Object, e As EventArgs) Handles idanagrafica.TextChanged
        IdClienteModifica(sender, ragioneCli)
    End Sub

    Private Sub codmovimento_KeyDown(sender As Object, e As KeyEventArgs) Handles codmovimento.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaCausaliMovimenti(sender)
        End If
    End Sub
    Private Sub codmovimento_TextChanged(sender As Object, e As EventArgs) Handles codmovimento.TextChanged
        Dim rs As New ADODB.Recordset
        ' The description is cleared first, so an unknown or non-numeric code leaves it empty.
        DescrizioneMovimento.Text = ""
        rs.Open("select * from cAUSALImovimenti where id=" & CdblX(codmovimento.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' With no matching causal row, the recordset is closed before leaving.
        If rs.BOF Then rs.Close() : Exit Sub
        DescrizioneMovimento.Text = rs!Descrizione.Value
        rs.Close()
    End Sub

End Class
