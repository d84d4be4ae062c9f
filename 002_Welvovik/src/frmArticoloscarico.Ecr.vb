' Menu handlers of the sale form that drive the cash register: the courtesy receipt and preconto
' texts, resending the saved receipt file, the report, the fiscal closing, the drawer opening and
' a programmed raw command, plus bill splitting, payment-key shortcuts and fidelity prize
' redemption. Each handler that talks to the register builds a list of strings and hands it to
' SendDataToEcr, except the last-receipt handler, which writes a saved file straight to the
' mscomm1 serial port. The register type and port settings come from this PC's parametriperpc row,
' selected by IdentificativoPc. The shop header comes from the shared Parametri recordset, and
' sale lines come from the DBWelvovik Storicos and Venditas tables. Custom registers get framed
' packets with a two-digit checksum, while xonxoff registers get a command string read from the
' default values.
Imports ADODB
Imports System.IO
Imports Welvovik.Welvovik0

Partial Public Class frmArticoloscarico
    Inherits Form

    Private Sub ScontrinoDiCortesiaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScontrinoDiCortesiaToolStripMenuItem.Click
        'MODELLI NON TERMICO SOLO ELA E NCR COLUMBO E COLUMBO XMP200
        'MODELLI STANDARD: NCR, ELA, XON/XOFF, XON/XOFFPLUS(RT3), DITRON(PRT1), VITA
        'MODELLI A SCHEDA: CUSTOM,CUSTOMVB6

        '********xonxoffplus, ncr, rtsincrono, ela*********
        'ATTIVITA'@INDIRIZZO@CITTA'@PIVA@telefono
        '"Articolo1" @PROGRESSIVO art @qta @"PREZZO"+@
        '"Articolo2" @PROGRESSIVO art @qta @"PREZZO"+@
        'J@
        Dim numOperazione As Integer
        Dim DbWelvovik1 As New DBWelvovik
        Dim percorsoscontrini As String
        Dim valores As String = ""
        Dim rs1 As New ADODB.Recordset
        Dim rs As New ADODB.Recordset
        Dim listascontrini As New List(Of String)
        Dim num9 As Integer
        rs.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        percorsoscontrini = rs.Fields("percorsoscontrini").Value.ToString
        rs.Close()
        ' Width of each description on the receipt, read from the default values and shared with
        ' Preconto.
        num9 = CdblX(LeggiValoredefault("Numero caratteri descrizione scontrino di cortesia/preconto", 0))
        ' An Integer compared with Nothing is compared with 0, so a missing or zero setting falls
        ' back to 16 characters.
        If num9 = Nothing Then num9 = 16
        ' The text opens with "j" and closes with "J" (added last). Each line between them is
        ' wrapped in double quotes and ends with "@", as in the layout in the header comment.
        listascontrini.Add("j")
        listascontrini.Add(Chr(34) & Parametri.Fields("Ragionesoc").Value & Chr(34) & "@")
        listascontrini.Add(Chr(34) & Parametri.Fields("Tipoattività").Value & Chr(34) & "@")
        listascontrini.Add(Chr(34) & Parametri.Fields("indirizzo").Value & Chr(34) & "@")
        listascontrini.Add(Chr(34) & Parametri.Fields("Città").Value & Chr(34) & "@")
        listascontrini.Add(Chr(34) & "P.Iva " & Parametri.Fields("Partitaiva").Value & Chr(34) & "@")
        listascontrini.Add(Chr(34) & Parametri.Fields("riga6").Value & Chr(34) & "@")
        listascontrini.Add(Chr(34) & Chr(34) & "@")
        Dim aRef As String
        aRef = ""
        ' Takes the highest operation number recorded today, which is the last sale of the day. At
        ' least one sale must exist today, because righe.First below has no fallback, so the
        ' handler stops when there is none.
        Dim ultimaOp = (From x In DbWelvovik1.Storicos Where x.data = Today Order By x.NOperazione Descending Select x.NOperazione).FirstOrDefault
        If Not ultimaOp.HasValue Then Exit Sub
        numOperazione = ultimaOp.Value
        Dim righe As List(Of Storico)
        ' All rows of that operation on today's date, in Idnum order, so the receipt lists the
        ' articles in the order they were recorded.
        righe = (From x In DbWelvovik1.Storicos Where x.NOperazione = numOperazione And x.data = Today Order By x.Idnum).ToList
        For Each it As Storico In righe
            ' Only the description is printed, passed through GiustSX with num9, with no prices,
            ' because this is the courtesy receipt used for exchanges.
            listascontrini.Add(Chr(34) & GiustSX(it.descrizione, num9) & Chr(34) & "@")
        Next
        listascontrini.Add(Chr(34) & " " & Chr(34) & "@")
        listascontrini.Add(Chr(34) & "Valido per effettuare cambi merce" & Chr(34) & "@")
        listascontrini.Add(Chr(34) & righe.First.data.ToShortDateString & " - N. op. " & numOperazione & Chr(34) & "@")
        listascontrini.Add("J")
        SendDataToEcr(listascontrini)
    End Sub

    Private Sub StampaUltimoScontrinoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StampaUltimoScontrinoToolStripMenuItem.Click
        Dim rs1 As New ADODB.Recordset
        ' The user must confirm, because the message says a fiscal receipt will be issued. Cancel
        ' stops before anything is read or sent.
        If MsgBox("Attenzione, verrà emesso uno scontrino fiscale. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub

        rs1.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim percorsoscontrini As String = rs1.Fields("percorsoscontrini").Value.ToString
        ' Only PCs with an xonxoff port configured resend anything. Otherwise the recordset is
        ' just closed.
        If rs1.Fields("CommXonXoffPorta").Value.ToString.Trim <> "" Then
            Dim parts() As String
            Dim messaggio As String = ""
            Dim valore As String = ""
            ' If scontrino.txt is missing in the xonxoff subfolder of the receipt path, nothing is
            ' sent and no message is shown.
            If IO.File.Exists(percorsoscontrini & "\xonxoff\scontrino.txt") Then
                valore = System.IO.File.ReadAllText(percorsoscontrini & "\xonxoff\scontrino.txt")
                Try
                    mscomm1.PortName = rs1.Fields("CommXonXoffPorta").Value.ToString.Trim
                    ' The speed field is split on commas as baud, parity, data bits and stop bits,
                    ' for example "9600,N,8,1". Fewer than four parts makes the indexing throw,
                    ' and the Catch below reports it.
                    parts = Split(rs1.Fields("CommXonXoffVelocità").Value.ToString.Trim, ",")
                    mscomm1.BaudRate = parts(0)
                    ' Only N and E are mapped. Any other letter leaves the port's current parity
                    ' setting.
                    Select Case parts(1)
                        Case "N"

                            mscomm1.Parity = IO.Ports.Parity.None

                        Case "E"

                            mscomm1.Parity = IO.Ports.Parity.Even
                    End Select
                    mscomm1.DataBits = parts(2)
                    ' The stop-bit digit is cast to the StopBits enum, so "1" gives One and "2"
                    ' gives Two.
                    mscomm1.StopBits = CType(CInt(parts(3)), IO.Ports.StopBits)
                    mscomm1.Open()
                    ' Pending output is cleared before the whole file text is written in one call.
                    mscomm1.DiscardOutBuffer()
                    mscomm1.Write(valore)
                    mscomm1.Close()
                Catch exx As Exception
                    MsgBox(exx.Message, MsgBoxStyle.Critical)
                Finally
                    ' Covers an exception thrown after Open, so the port is not left open for the
                    ' next send.
                    If mscomm1.IsOpen Then mscomm1.Close()
                End Try
            End If
        End If
        rs1.Close()
    End Sub

    Private Sub ReportRegistratoreCassaSenzaAzzeramentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportRegistratoreCassaSenzaAzzeramentoToolStripMenuItem.Click
        '1) CUSTOM 2) CUSTOMVB6 3) NCR 4) RTSINCRONO 5)ELA 6)XON/XOFF 7)DITRONCUSTOM
        Dim rs1 As New ADODB.Recordset
        Dim nomeChiave As String
        rs1.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' The type flags are tested in order and the first true one wins. The ditron, ela,
        ' xonxoffplus and vita branches send nothing.
        If rs1.Fields("xonxoff").Value Then
            nomeChiave = "Report registratore cassa senza azzeramento"
            ' An empty value means no command has been set up for this key, so the user is warned
            ' and nothing is sent.
            If LeggiValoredefault(nomeChiave, 0) = "" Then
                MsgBox("Chiave non specificata", MsgBoxStyle.Exclamation)
                rs1.Close()
                Exit Sub
            Else
                Dim lista As New List(Of String)
                lista.Add(LeggiValoredefault(nomeChiave, 0))
                SendDataToEcr(lista)
            End If
        ElseIf rs1.Fields("ditron").Value Then

        ElseIf rs1.Fields("ela").Value Then

        ElseIf rs1.Fields("xonxoffplus").Value Then

        ElseIf rs1.Fields("custom").Value Then
            Dim buff1 As String
            Dim u As Long
            Dim somma As Integer

            Dim listapacchetti As New List(Of String)
            buff1 = ""

            ' Custom command 2003, the report without zeroing.
            buff1 = buff1 + "2003"

            listapacchetti.Add(buff1)

            For idx = 0 To listapacchetti.Count - 1


                '*****chiusura senza azzeramento***"2003"
                Dim codice As Integer = 0
                Dim pacchetto As String = listapacchetti.Item(idx)
                buff1 = ""
                somma = 0
                ' Str(0) is " 0", so after LTrim and the two-character Right the prefix is "00". A
                ' "0" is then added before the command.
                buff1 = Microsoft.VisualBasic.Right("00" & LTrim(Str(codice)), 2)
                buff1 += "0"
                buff1 += Trim(pacchetto)
                ' The checksum is the sum of the character codes mod 100. For 2003 the string is
                ' "0002003": five "0" (48 each, 240) plus "2" (50) and "3" (51) gives 341, so the
                ' checksum is 41.
                For u = 1 To Len(buff1)
                    somma += Asc(Mid(buff1, u, 1))
                Next
                somma = somma Mod 100
                ' Keeps the checksum at two digits, so 7 is written "07". The framed 2003 packet
                ' is STX "000200341" ETX.
                If somma < 10 Then buff1 = buff1 & "0"
                buff1 = buff1 & CStr(somma)
                buff1 = Chr(2) + buff1 + Chr(3)
                listapacchetti.Item(idx) = buff1
            Next
            SendDataToEcr(listapacchetti)

        ElseIf rs1.Fields("vita").Value Then


        End If
        rs1.Close()

    End Sub

    Private Sub AzzeramentoFiscaleRegistratoreCassaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AzzeramentoFiscaleRegistratoreCassaToolStripMenuItem.Click
        '1) CUSTOM 2) CUSTOMVB6 3) NCR 4) RTSINCRONO 5)ELA 6)XON/XOFF 7)DITRONCUSTOM
        Dim rs1 As New ADODB.Recordset
        Dim nomeChiave As String
        rs1.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' The type flags are tested in order and the first true one wins. The ditron, ela,
        ' xonxoffplus and vita branches send nothing.
        If rs1.Fields("xonxoff").Value Then
            nomeChiave = "Azzeramento registratore cassa"
            If LeggiValoredefault(nomeChiave, 0) = "" Then
                MsgBox("Chiave non specificata", MsgBoxStyle.Exclamation)
                rs1.Close()
                Exit Sub
            End If
            ' The confirmation is asked only in this xonxoff branch. The Custom branch below sends
            ' the closing packet without asking.
            If MsgBox("Operazione di chiusura cassa fiscale da effettuare a fine giornata. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                rs1.Close()
                Exit Sub
            Else
                Dim lista As New List(Of String)
                lista.Add(LeggiValoredefault(nomeChiave, 0))
                SendDataToEcr(lista)
            End If
        ElseIf rs1.Fields("ditron").Value Then

        ElseIf rs1.Fields("ela").Value Then
        ElseIf rs1.Fields("xonxoffplus").Value Then
        ElseIf rs1.Fields("custom").Value Or rs1.Fields("customvb6").Value Then
            Dim buff1 As String
            Dim u As Long
            Dim somma As Integer

            Dim listapacchetti As New List(Of String)
            buff1 = ""

            ' Custom command 2002. With the same checksum, "0002002" sums to 340, so the packet is
            ' STX "000200240" ETX.
            buff1 = buff1 + "2002"

            listapacchetti.Add(buff1)

            For idx = 0 To listapacchetti.Count - 1


                '******"2002"
                Dim codice As Integer = 0
                Dim pacchetto As String = listapacchetti.Item(idx)
                buff1 = ""
                somma = 0
                buff1 = Microsoft.VisualBasic.Right("00" & LTrim(Str(codice)), 2)
                buff1 += "0"
                buff1 += Trim(pacchetto)
                For u = 1 To Len(buff1)
                    somma += Asc(Mid(buff1, u, 1))
                Next
                somma = somma Mod 100
                If somma < 10 Then buff1 = buff1 & "0"
                buff1 = buff1 & CStr(somma)
                buff1 = Chr(2) + buff1 + Chr(3)
                listapacchetti.Item(idx) = buff1
            Next
            SendDataToEcr(listapacchetti)

        ElseIf rs1.Fields("vita").Value Then
        End If
        rs1.Close()

    End Sub


    Private Sub AperturaCassettoCassaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AperturaCassettoCassaToolStripMenuItem.Click
        '1) CUSTOM 2) CUSTOMVB6 3) NCR 4) RTSINCRONO 5)ELA 6)XON/XOFF 7)DITRONCUSTOM
        Dim rs1 As New ADODB.Recordset
        Dim nomeChiave As String
        rs1.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' The type flags are tested in order and the first true one wins. The ditron, ela,
        ' xonxoffplus and vita branches send nothing.
        If rs1.Fields("xonxoff").Value Then

            nomeChiave = "Apertura cassetto"
            If LeggiValoredefault(nomeChiave, 0) = "" Then
                MsgBox("Chiave non specificata", MsgBoxStyle.Exclamation)
                rs1.Close()
                Exit Sub
            Else
                Dim lista As New List(Of String)
                lista.Add(LeggiValoredefault(nomeChiave, 0))
                SendDataToEcr(lista)
            End If

        ElseIf rs1.Fields("ditron").Value Then
        ElseIf rs1.Fields("ela").Value Then
        ElseIf rs1.Fields("xonxoffplus").Value Then
        ElseIf rs1.Fields("custom").Value Then
            Dim buff1 As String
            Dim u As Long
            Dim somma As Integer

            Dim listapacchetti As New List(Of String)
            buff1 = ""

            ' Custom command 70081. "00070081" has five "0" (240) plus 55, 56 and 49, which sums
            ' to 400. That is 0 mod 100, so "0" is padded and "0" appended, giving STX
            ' "0007008100" ETX.
            buff1 = buff1 + "70081"

            listapacchetti.Add(buff1)

            For idx = 0 To listapacchetti.Count - 1


                '*****apertura cassetto "70081"
                Dim codice As Integer = 0
                Dim pacchetto As String = listapacchetti.Item(idx)
                buff1 = ""
                somma = 0
                buff1 = Microsoft.VisualBasic.Right("00" & LTrim(Str(codice)), 2)
                buff1 += "0"
                buff1 += Trim(pacchetto)
                For u = 1 To Len(buff1)
                    somma += Asc(Mid(buff1, u, 1))
                Next
                somma = somma Mod 100
                If somma < 10 Then buff1 = buff1 & "0"
                buff1 = buff1 & CStr(somma)
                buff1 = Chr(2) + buff1 + Chr(3)
                listapacchetti.Item(idx) = buff1
            Next
            SendDataToEcr(listapacchetti)

        ElseIf rs1.Fields("vita").Value Then


        End If
        rs1.Close()

    End Sub

    ' Preconto: the bill of the list on screen printed on the register as a courtesy (non-fiscal)
    ' text, in the layout of Scontrino di cortesia: header, the lines with quantity and amount, total.
    Private Sub PrecontoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrecontoToolStripMenuItem.Click
        Dim num9 As Integer = CdblX(LeggiValoredefault("Numero caratteri descrizione scontrino di cortesia/preconto", 0))
        ' Same fallback as the courtesy receipt: a zero or missing width becomes 16.
        If num9 = Nothing Then num9 = 16
        Dim listascontrini As New List(Of String)
        listascontrini.Add("j")
        listascontrini.Add(Chr(34) & Parametri.Fields("Ragionesoc").Value & Chr(34) & "@")
        listascontrini.Add(Chr(34) & "PRECONTO" & Chr(34) & "@")
        listascontrini.Add(Chr(34) & Chr(34) & "@")
        Using db As New DBWelvovik
            Dim sc As Integer = SottocassaLista
            ' The rows of the list currently on screen: operation type TipoOperazioneV_A, this
            ' register and the sub-register from SottocassaLista, in IdPos order. ToList loads
            ' them before the loop.
            For Each v In db.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = sc).OrderBy(Function(x) x.IdPos).ToList()
                ' Each line shows the description passed through GiustSX, then quantity x unit
                ' price = line total. The total is passed to Arrot with 0.01 and both prices are
                ' formatted with SFormato.
                listascontrini.Add(Chr(34) & GiustSX(v.Descrizione, num9) & " " & v.Quantità & " x " & Format(v.Prezzo_Unitario, SFormato) & " = " & Format(Arrot(v.PrezzoTotale, 0.01D), SFormato) & Chr(34) & "@")
            Next
        End Using
        ' The total is copied from the on-screen Totaleeuro label, not summed from the rows above.
        listascontrini.Add(Chr(34) & "Totale " & Totaleeuro.Text & Chr(34) & "@")
        listascontrini.Add(Chr(34) & "Non valido come documento fiscale" & Chr(34) & "@")
        listascontrini.Add("J")
        SendDataToEcr(listascontrini)
    End Sub

    ' Dividi conto: the total of the list shared among the number of people asked.
    Private Sub DividiContoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DividiContoToolStripMenuItem.Click
        ' The typed count goes through CdblX and then CInt.
        Dim persone As Integer = CInt(CdblX(InputBox("Numero di persone", "Dividi conto", "2")))
        ' A zero or negative count stops here, which also keeps the division below from dividing
        ' by zero.
        If persone <= 0 Then Exit Sub
        ' For example, a total of 10 split among 3 gives 3.333…, which goes to Arrot with 0.01 and
        ' is then formatted with SFormato.
        MsgBox("Totale " & Totaleeuro.Text & " diviso " & persone & ": " & Format(Arrot(CDec(CdblX(Totaleeuro.Text)) / persone, 0.01D), SFormato) & " a persona", vbInformation)
    End Sub

    ' Comando Ecr programmata: the raw command stored under that name in the default values is
    ' sent to the register, as the report and the drawer opening send theirs.
    Private Sub ComandoEcrToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ComandoEcrToolStripMenuItem.Click
        Dim comando As String = LeggiValoredefault("Comando Ecr programmata", 0)
        If comando = "" Then
            MsgBox("Chiave non specificata", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' The stored text is sent unchanged, as the only item of the list.
        SendDataToEcr(New List(Of String)({comando}))
    End Sub

    ' Tipo pagamento 1T/3T/7T: the register's payment keys. The payment of the list is set
    ' (Contante, Carta elettronica, Credito in the tipopagamento box) and the sale is closed (F9).
    Private Sub TipoPagamento1TContanteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TipoPagamento1TContanteToolStripMenuItem.Click, TipoPagamento3TCartaElettronicaToolStripMenuItem.Click, TipoPagamento7TCreditoToolStripMenuItem.Click
        ' A single handler serves all three menu items. The credit key selects index 6, the card
        ' key index 2 and anything else (the cash key) index 0.
        tipopagamento.SelectedIndex = If(sender Is TipoPagamento7TCreditoToolStripMenuItem, 6, If(sender Is TipoPagamento3TCartaElettronicaToolStripMenuItem, 2, 0))
        ' The sale is closed through the same handler as the btn_scarico button, so it runs with
        ' the payment type just chosen.
        btn_scarico_Click(btn_scarico, e)
    End Sub

    ' Assegnazione premio fidelity: the points of a prize are taken from the card on the sale.
    ' The balance is read as the card reading shows it (punti less puntiutilizzati), and the
    ' prize is written as a fidelity row of used points.
    Private Sub FidelitySottrazionePuntiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FidelitySottrazionePuntiToolStripMenuItem.Click
        ' The card must have been read first, because its barcode in the fidelity box is the key
        ' for the balance.
        If fidelity.Text = "" Then
            MsgBox("Leggere prima la carta fidelity", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Using db As New DBWelvovik
            Dim carta As String = fidelity.Text
            ' The rows are loaded with ToList and summed in memory. A card with no rows gives a
            ' balance of 0, so any request is then refused as insufficient.
            Dim saldo As Integer = db.Fidelitys.AsNoTracking.Where(Function(x) x.barcode = carta).ToList().Sum(Function(x) x.punti - x.puntiutilizzati)
            Dim punti As Integer = CInt(CdblX(InputBox("Punti del premio (disponibili " & saldo & ")", "Assegnazione premio fidelity")))
            ' Zero or negative points stop without writing anything.
            If punti <= 0 Then Exit Sub
            If punti > saldo Then
                MsgBox("Punti insufficienti: disponibili " & saldo, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' Placeholders {0} to {3} pass date, barcode, point of sale and points as parameters.
            ' Importo, punti and noperazione are written as 0, so the row only adds used points
            ' and lowers the card's balance by that amount.
            db.Database.ExecuteSqlCommand("insert into fidelity (data,barcode,importo,punti,noperazione,puntovendita,puntiutilizzati) values ({0},{1},0,0,0,{2},{3})", Today, carta, Parametri!puntovendita.Value & "", punti)
            ' The label shows the new balance worked out locally (saldo minus punti), without
            ' reading the table again.
            crai_label.Text = "Punti fidelity: " & saldo - punti
        End Using
    End Sub

End Class
