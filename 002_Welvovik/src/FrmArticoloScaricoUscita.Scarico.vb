Imports Welvovik.Welvovik0

Partial Public Class FrmArticoloScaricoUscita
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unloads the sale list of this till and sub-till: moves the stock of each line by the
    ''' warehouses and signs of the movement code, writes one storico row a warehouse (unless
    ''' chk_scaricasenzastorico), then parks the list at sub-till 99 as the carico does. The receipt
    ''' goes first, so a register that fails leaves the stock as it was.
    ''' </summary>
    Public Sub btn_scarico_Click(sender As Object, e As EventArgs) Handles btn_scarico.Click
        ' mystr holds the description of the line being processed, so the error message names the
        ' line that failed.
        Dim mystr As String = ""
        Using mydb As New DBWelvovik
            Try
                ' Index 0 of both arrays is unused. Only entries 1 and 2 hold the movement's first
                ' and second warehouse and sign.
                Dim Arma(2) As Long
                Dim Arem(2) As Integer
                Dim rs As New ADODB.Recordset
                rs.Open("select * from cAUSALImovimenti where ID=" & CdblX(codmovimento.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' An unknown movement code stops here, before any receipt, stock change or storico
                ' row.
                If rs.BOF = True Then
                    MsgBox("Operazione non ammessa", MsgBoxStyle.Information)
                    Exit Sub
                End If
                Arma(1) = Nulloto0(rs!magazzino1.Value)
                Arma(2) = Nulloto0(rs!magazzino2.Value)
                ' Warehouse 1 is kept in 1..3 and falls back to 1. Warehouse 2 is kept in 0..3,
                ' where 0 means no second movement. For example, magazzino2 = 5 becomes 0, so only
                ' one warehouse moves.
                If (Arma(1) < 1 Or Arma(1) > 3) Then Arma(1) = 1
                If (Arma(2) < 0 Or Arma(2) > 3) Then Arma(2) = 0
                ' The sign multiplies each line's quantity. For example, segno1 = -1 on a line of
                ' 2 adds -2 to the first warehouse's esistenza.
                Arem(1) = Nulloto0(rs!segno1.Value)
                Arem(2) = Nulloto0(rs!segno2.Value)
                rs.Close()
                If IsDate(data.Text) = False Then
                    MsgBox("Data obbligatoria", MsgBoxStyle.Critical)
                    data.Focus()
                    Exit Sub
                End If

                Dim Lista = mydb.Venditas.Where(Function(x) x.TipoOperazione = 1 And x.Cassan = Cassan And x.SottoCassaN = Sottocassan).OrderBy(Function(x) x.IdPos).ToList
                ' With no lines for this till and sub-till, the form closes without a receipt and
                ' without touching stock.
                If Lista.Count = 0 Then Me.Close() : Exit Sub
                ' Scarico (F9) gives the receipt, F12 none (as at the till), nor a bill that asks for none.
                If Not NoScontrino AndAlso myform IsNot Nothing AndAlso myform.ScaricoDaKey <> Keys.F12 Then Scontrino()
                ProgressBar1.Value = 0
                ProgressBar1.Maximum = Lista.Count
                For Each myrowpos As Vendita In Lista
                    ProgressBar1.Value += 1
                    mystr = myrowpos.Descrizione
                    ' A second warehouse gives each line a second stock update and a second
                    ' storico row, with its own sign.
                    For ky As Integer = 1 To 2
                        If Arma(ky) = 0 Then Continue For
                        ' Stock moves only for lines with an article and a non-zero quantity.
                        ' Other lines still get their storico row.
                        If Nulloto0(myrowpos.IdArticolo) <> 0 And myrowpos.Quantità <> 0 Then
                            ' The column name is built from Arma(ky), which the clamping above
                            ' limits to 1..3, so only esistenza1 to esistenza3 are updated.
                            ' ultimadtve takes the movement date.
                            mydb.Database.ExecuteSqlCommand("update magazz set esistenza" & Arma(ky) & " = esistenza" & Arma(ky) & " + @p0, ultimadtve=@p1 where id=@p2", myrowpos.Quantità * Arem(ky), Convert.ToDateTime(data.Text), myrowpos.IdArticolo)
                            If NullotoVuoto(myrowpos.Taglia) <> "" Then
                                ' The size row is found by its taglia text within the article, so
                                ' every magazztaglie row with that text is moved.
                                mydb.Database.ExecuteSqlCommand("update magazztaglie set quantita = quantita + @p0 where taglia=@p1 and idarticolo=@p2", myrowpos.Quantità * Arem(ky), myrowpos.Taglia, myrowpos.IdArticolo)
                            End If
                        End If
                        ' The checkbox skips only the storico row. The stock has already been
                        ' updated above.
                        If chk_scaricasenzastorico.Checked Then Continue For
                        Dim st As New Storico
                        st.IdNumberFattura = CdblX(IdNumberFattura.Text)
                        st.IdArticolo = myrowpos.IdArticolo
                        st.codice = myrowpos.Codice
                        st.descrizione = myrowpos.Descrizione
                        st.magazzino = Arma(ky)
                        st.segno = Arem(ky)
                        st.aliquotaiva = Nulloto0(myrowpos.Aliquota)
                        st.um = myrowpos.UM
                        st.data = Convert.ToDateTime(data.Text)
                        If IsDate(datadoc.Text) Then st.Datadoc = Convert.ToDateTime(datadoc.Text)
                        ' Dots are accepted as time separators. For example, "09.05" becomes
                        ' "09:05" and is joined to the movement date.
                        If IsDate(ora.Text.Replace(".", ":")) Then st.orario = Convert.ToDateTime(Convert.ToDateTime(data.Text).ToShortDateString & " " & ora.Text.Replace(".", ":"))
                        st.orascarico = myrowpos.OraScarico
                        st.quantita = myrowpos.Quantità
                        st.quantita2 = myrowpos.Quantità2
                        st.prezzou = myrowpos.PrezzoScontato
                        st.prezzoNonScontato = myrowpos.Prezzo_Unitario
                        st.scontovalore = myrowpos.ScontoValore
                        st.ScontoV1 = myrowpos.Sconto1
                        st.ScontoV2 = myrowpos.Sconto2
                        st.scontov3 = myrowpos.Sconto3
                        st.scontov4 = myrowpos.Sconto4
                        st.costou = Nulloto0(myrowpos.Costo)
                        st.Tipomov = CdblX(codmovimento.Text)
                        st.note = Note.Text
                        st.CodCliFor = CdblX(idanagrafica.Text)
                        st.NOperazione = CInt(CdblX(noperazione.Text))
                        st.numerodoc = numerodoc.Text
                        st.tipodocumento = tipodocumento.Text
                        st.Taglia = myrowpos.Taglia
                        st.Lotto = myrowpos.Lotto
                        st.SubLotto = myrowpos.SubLotto
                        st.datascadenza = myrowpos.datascadenza
                        st.NumeroSeriale = myrowpos.NumeroSeriale
                        st.codfornitoreda = myrowpos.CodFornitoreDa
                        st.idfatturearticoli = myrowpos.Iddocumentofatturearticoli
                        st.vettore = Vettore.Text
                        st.numerospedizione = numerospedizione.Text
                        st.cassanstorico = Cassan
                        st.nomeutente = nomeutente
                        ' Operator, fidelity card and payment type are filled only when the form
                        ' was opened from a parent form.
                        If myform IsNot Nothing Then
                            st.operatore = myform.operatore.Text
                            st.fidelity = myform.fidelity.Text
                            st.tipopagamento = myform.tipopagamento.Text
                        End If
                        If IdStoricoProduzioneGaltebex.HasValue Then st.IdStoricoProduzioneGaltebex = IdStoricoProduzioneGaltebex.Value
                        mydb.Storicos.Add(st)
                        ' Each SaveChanges commits this row at once. If a later line throws, the
                        ' earlier lines' stock updates and storico rows stay written.
                        mydb.SaveChanges()
                    Next
                Next
                ' The list already parked at 99 is deleted before the current list is moved there,
                ' so only the last unloaded list remains. In the reverse order, the current list
                ' would be deleted too.
                mydb.Database.ExecuteSqlCommand("delete from vendite where tipooperazione=1 and cassan=@p0 and sottocassan=99", Cassan)
                mydb.Database.ExecuteSqlCommand("update vendite set sottocassan=99 where tipooperazione=1 and cassan=@p0 and sottocassan=@p1", Cassan, Sottocassan)
                Me.Close()
            Catch ex As Exception
                ' Any failure ends the unload here, and the form stays open.
                MsgBox(ex.Message & vbNewLine & mystr, MsgBoxStyle.Critical)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' The receipt of the list to the cash register this PC is set for (parametriperpc): Ditron
    ''' (its command file, with the fidelity points), XON/XOFF plus (file and register), Custom VB6
    ''' (the serial register of the parameters), XON/XOFF and Custom (file and register, the
    ''' commands the till sends), Vita (its command file). Any other register, or none: no receipt here.
    ''' </summary>
    Private Sub Scontrino()
        Dim pc As New ADODB.Recordset
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = "select * from parametriperpc where identificativopc=?"
        ' The PC identifier is passed as a parameter. With no parametriperpc row for this PC, no
        ' receipt is printed.
        cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adEmpty, ADODB.ParameterDirectionEnum.adParamInput, 0, IdentificativoPc))
        pc.Open(cmd, , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If pc.BOF Then Exit Sub
        ' Each register flag counts as set when its value is non-zero, and null counts as 0.
        Dim ditron As Boolean = Nulloto0(pc!ditron.Value) <> 0, xonxoffplus As Boolean = Nulloto0(pc!xonxoffplus.Value) <> 0, customvb6 As Boolean = Nulloto0(pc!customvb6.Value) <> 0
        Dim xonxoff As Boolean = Nulloto0(pc!xonxoff.Value) <> 0, custom As Boolean = Nulloto0(pc!custom.Value) <> 0, vita As Boolean = Nulloto0(pc!vita.Value) <> 0
        pc.Close()
        ' Only the first flag set, in this order, prints. For example, a PC with both ditron and
        ' vita set prints only through Ditron.
        If ditron Then
            StampaScontrinoDitron()
        ElseIf xonxoffplus Then
            StampaScontrinoXonXoffPlus()
        ElseIf customvb6 Then
            StampaScontrino()
        ElseIf xonxoff Or custom Then
            ' XON/XOFF and Custom share the XON/XOFF plus routine, which is told "xonxoff".
            StampaScontrinoXonXoffPlus("xonxoff")
        ElseIf vita Then
            StampaScontrinoSpisa()
        End If
    End Sub

End Class
