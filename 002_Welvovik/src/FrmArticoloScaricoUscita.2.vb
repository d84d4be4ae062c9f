Imports Welvovik.ECR
Imports System.IO
Partial Public Class FrmArticoloScaricoUscita
    Inherits System.Windows.Forms.Form

    Sub StampaScontrino()

        Dim rs As New ADODB.Recordset
        Me.Cursor = Cursors.WaitCursor

        If CdblX(myform.Totaleeuro.Text) <= 0 Then Exit Sub

        Dim cmd, PrezzoUnitario As String
        Dim PercorsoEcr$ = "KX"
        Dim portaEcr As Object = Parametri!PortaEcr.Value
        Dim impostazioniEcr As Object = Parametri!StringaEcr.Value
        ' A port value of 0 falls back to COM1 with 9600,N,8,1.
        If portaEcr = 0 Then
            portaEcr = 1
            impostazioniEcr = "9600,N,8,1"
        End If
        Dim Inizia As Boolean = False

        ' Sorting by the sign of quantity times price sends sale lines before return lines, and
        ' within each group by insertion order.
        rs.Open("select *, vendite.id as idpos,articoli.*,vendite.prezzo as prezzoU from Vendite inner join articoli on articoli.id=vendite.idarticolo where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by sgn(quantità*vendite.prezzo) desc, vendite.id", Conn, 3, 3)
        Do Until rs.EOF

            ' Zero-quantity lines are skipped. If every line is zero, the port is never opened and
            ' nothing is sent.
            If rs!quantità.Value = 0 Then
                rs.MoveNext()
                Continue Do
            End If


            ' The port opens only once, on the first line that will be printed. CL is sent before
            ' any item.
            If Not Inizia Then
                SerialPort1.PortName = "COM" & portaEcr
                Dim mydati As String() = Split(impostazioniEcr, ",")
                SerialPort1.BaudRate = mydati(0)
                Select Case mydati(1)
                    Case "N" : SerialPort1.Parity = System.IO.Ports.Parity.None
                    Case "E" : SerialPort1.Parity = System.IO.Ports.Parity.Even
                End Select
                SerialPort1.DataBits = mydati(2)
                SerialPort1.ReceivedBytesThreshold = mydati(3)
                Try
                    SerialPort1.Open()
                Catch ex As Exception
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
            If rs!quantità.Value < 0 Then
                cmd = PercorsoEcr$ & "- "
                Invia100(cmd)
            End If
            If Math.Abs(rs!quantità.Value) > 1 Then
                cmd = PercorsoEcr$ & Math.Abs(rs!quantità.Value) & "* "
                Invia100(cmd)
            End If
            Dim prezzo As Decimal
            ' Returns are sent at the price actually charged. Sales are sent at the full price,
            ' and their discount follows as a separate command.
            If rs!quantità.Value < 0 Then
                prezzo = rs!PrezzoU.Value
            Else
                prezzo = rs!PrezzoIntero.Value
            End If
            ' Separators are removed, so with a two-decimal format 12.50 is sent as 1250.
            PrezzoUnitario = Replace(Replace(Format(prezzo, SFormato), ",", ""), ".", "")
            ' The register receives at most 16 characters of the description.
            cmd = PercorsoEcr$ & PrezzoUnitario & reparto$ & Strings.Left(Testo, 16)
            Invia100(cmd)

            'TRATTAMENTO DELLO SCONTO
            If rs!quantità.Value > 0 And rs!scontoriga.Value > 0 Then
                cmd = PercorsoEcr$ & "- "
                Invia100(cmd)
                cmd = PercorsoEcr$ & rs!scontoriga.Value & "%"
                Invia100(cmd)
            End If
            If rs!quantità.Value > 0 And rs!scontoriga.Value = 0 Then
                ' This is the per-unit gap between full and charged price. For example, 10.00 and
                ' 8.50 gives 150GE.
                Dim differenza = rs!PrezzoIntero.Value - rs!PrezzoU.Value
                If differenza > 0 Then
                    cmd = PercorsoEcr$ & "- "
                    Invia100(cmd)
                    differenza = rs!PrezzoIntero.Value - rs!PrezzoU.Value

                    cmd = PercorsoEcr$ & Replace(Replace(Format(differenza, SFormato), ",", ""), ".", "") & "GE"
                    Invia100(cmd)
                End If
            End If

            rs.MoveNext()
        Loop
        If Not Inizia Then Exit Sub
        ' The overall discount must follow the subtotal command ST.
        cmd = PercorsoEcr$ & "ST"
        Invia100(cmd)
        If CdblX(myform.ScontoL.Text) > 0 Then
            cmd = PercorsoEcr$ & "- "
            Invia100(cmd)
            cmd = PercorsoEcr$ & Replace(Replace(Format(Math.Abs(CdblX(myform.ScontoL.Text)), SFormato), ",", ""), ".", "") & "GE"
            Invia100(cmd)
        End If
        Dim ValoreContanti As Object
        ' With no cash entered, T1 is sent without an amount.
        If CdblX(myform.Contanti.Text) > 0 Then
            ValoreContanti = Replace(Replace(Format(CdblX(myform.Contanti.Text), SFormato), ",", ""), ".", "")
        Else
            ValoreContanti = ""
        End If
        cmd = PercorsoEcr$ & ValoreContanti & "T1"
        Invia100(cmd)
        SerialPort1.Close()
        Me.Cursor = Cursors.Default
    End Sub
    Sub StampaScontrinoDitron()

        Dim rs As New ADODB.Recordset
        rs.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, 3, 3)
        Dim percorsoScontrini As String = rs!percorsoscontrini.Value.ToString
        rs.Close()

        ' An unusable configured path falls back to c:\scontrini, which is created if missing.
        If Not Directory.Exists(percorsoScontrini) Then percorsoScontrini = "c:\scontrini"
        If Not Directory.Exists(percorsoScontrini) Then MkDir(percorsoScontrini)

        Dim registratore As New ECR.ECR()
        registratore.Venditas = registratore.PopolaVentitas(Cassan, Sottocassan)
        registratore.Contanti = CdblX(myform.Contanti.Text)
        registratore.Sconto = CdblX(myform.ScontoL.Text)
        registratore.CodiceFiscale = myform.codicefiscale.Text
        registratore.CodiceLotteria = myform.codicelotteria.Text
        ' The payment index is 1-based. Type 3 is replaced by the configured card code when that
        ' code is not 0.
        Dim Tp As Integer = myform.tipopagamento.SelectedIndex + 1
        If Tp = 3 And Parametri!CodiceEcrCartaElettronica.Value <> 0 Then Tp = CInt(Parametri!CodiceEcrCartaElettronica.Value)
        registratore.TipoPagamento = Tp
        registratore.Fidelity = myform.fidelity.Text
        registratore.PrefissoCodiceBarreFidelity = Parametri!prefissocodicebarrefidelity.Value
        registratore.PuntoAssegnatoAEuroDiSpesa = Parametri!Puntiassegnati.Value
        registratore.FidelitySpesaMinima = Parametri!fidelityspesaminima.Value
        registratore.PuntoVendita = Parametri!puntovendita.Value
        registratore.NOperazione = CInt(CdblX(noperazione.Text))

        ' Returned lines are folded into the overall discount as quantity times discounted price.
        ' This must happen before RemoveAll drops them.
        For Each item In From x In registratore.Venditas Where x.Quantita < 0
            registratore.Sconto += Math.Abs(item.Quantita) * item.PrezzoScontato
        Next

        registratore.Venditas.RemoveAll(Function(X) X.Quantita < 0)
        Dim Listastringhe As New List(Of String)
        Listastringhe = registratore.StampaScontrinoDitron()
        Dim logEcrstring = String.Join(Environment.NewLine, Listastringhe)
        ' Each receipt overwrites the previous scontrino.txt.
        File.WriteAllLines(percorsoScontrini & "\scontrino.txt", Listastringhe.ToArray)
    End Sub

    ''' <summary>
    ''' Sends one command ending in a carriage return, then waits until the register replies with
    ''' character code 4. Every command is acknowledged before the next one goes out.
    ''' </summary>
    Sub Invia100(MyCom As String)

        SerialPort1.DiscardOutBuffer()
        SerialPort1.Write(MyCom & Chr(13))
        Dim RispEst2 As Object
        Do
            RispEst2 = SerialPort1.ReadChar()
        Loop While RispEst2 <> 4

    End Sub

    Private Sub FrmArticoloScaricoDati_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' The key is stored on the parent form before the action runs, so it knows whether F9 or
        ' F12 triggered the unload.
        myform.ScaricoDaKey = e.KeyCode
        If e.KeyCode = Keys.F9 Or e.KeyCode = Keys.F12 Then
            btn_scarico_Click(btn_scarico, e)
        End If
    End Sub

    Private Sub FrmArticoloScaricoDati_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If MyLibreria.EsisteCampoDaTabella("parametrigenerali", "Ebayerremmepoint", Nothing) Then
            If Parametri!Ebayerremmepoint.Value Then erremmepoint.Visible = True
        End If
    End Sub

    Private Sub btn_schedaCliente_Click(sender As Object, e As EventArgs) Handles btn_schedaCliente.Click
        Dim rs As New ADODB.Recordset
        rs.Open("select * from clienti where codice=" & CdblX(idanagrafica.Text), Conn, 3, 3)
        Dim m As New FrmAnagrafica
        ' When no customer matches, an empty card opens instead.
        If Not rs.BOF Then
            m.codice.Text = idanagrafica.Text
            m.ShowDialog()
            m.Dispose()
        Else
            m.ShowDialog()
            m.Dispose()
        End If
    End Sub

    Private Sub btn_annulla_Click(sender As Object, e As EventArgs) Handles btn_annulla.Click
        Me.Close()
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
            ' F2 lists customers whose name starts with the typed text.
            rs.Open("select * from clienti where ragione like '" & Rp(idanagrafica.Text) & "%' order by ragione ", Conn, 3, 3)
            If Not rs.BOF Then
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
        ' The description is cleared first, so an unknown code leaves it blank.
        DescrizioneMovimento.Text = ""
        rs.Open("select * from cAUSALImovimenti where id=" & CdblX(codmovimento.Text), Conn, 3, 3)
        If rs.BOF Then Exit Sub
        DescrizioneMovimento.Text = rs!Descrizione.Value
    End Sub

End Class
