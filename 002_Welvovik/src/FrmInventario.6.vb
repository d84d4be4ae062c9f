Imports Welvovik.Welvovik0

''' <summary>
''' Comandi della maschera inventario che nessun gestore univa: variazione prezzi (Esegui),
''' sotto-scorta, impegnato, ordini a fornitore, sostituzione, eliminazione, filtri con F2.
''' </summary>
Partial Public Class FrmInventario

    ' Esegui: prezzo1 degli articoli filtrati aumentato della percentuale, dal prezzo o dal costo
    ' ivato, arrotondato al multiplo indicato.
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim n = PrimoCampoPrimoRecord("select count(*) from magazz where " & Creawhere(), Nothing)
        If MsgBox(n & " articoli da variare. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Dim rs As New ADODB.Recordset
        rs.Open("select magazz.id,magazz.costo,magazz.prezzo1,magazz.codiceiva from magazz where " & Creawhere(), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            Dim prezzo As Decimal = CDec(Nulloto0(rs.Fields("prezzo1").Value))
            If PartendoDalCosto.Checked Then prezzo = CDec(Nulloto0(rs.Fields("costo").Value)) * (1 + CercaCodiceIva(Nulloto0(rs.Fields("codiceiva").Value)) / 100)
            prezzo = prezzo * (1 + CDec(CdblX(Percentuale.Text)) / 100)
            If CdblX(arrotondaa.Text) > 0 Then prezzo = Math.Round(prezzo / CDec(CdblX(arrotondaa.Text))) * CDec(CdblX(arrotondaa.Text))
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = Conn
            cmd.CommandText = "update magazz set prezzo1=? where id=?"
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , prezzo))
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , rs.Fields("id").Value))
            cmd.Execute()
            rs.MoveNext()
        Loop
        rs.Close()
        MsgBox("Operazione completata", vbInformation)
    End Sub

    Private Sub FunzioneReplaceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FunzioneReplaceToolStripMenuItem.Click
        Dim f As New frmInventarioReplace
        f.mywhere = Creawhere()
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub SottoscortaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SottoscortaToolStripMenuItem.Click
        chk_sottoscorta.Checked = True
        Button1_Click(sender, e)
    End Sub

    ' Giacenza, impegnato sugli ordini aperti e quantità da integrare, in FrmElenco.
    Private Sub InventarioConImpegnatoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InventarioConImpegnatoToolStripMenuItem.Click
        Dim ff As New FrmElenco
        ff.Text = "Inventario con impegnato"
        ff.Flag = "anagraficaarticolo"
        ff.griglia.DataSource = New ClassiVarie().CalcoloGiacenzaRealeImpegnata()
        ff.ShowDialog()
        ff.Dispose()
    End Sub

    ' Articoli filtrati sotto la scorta minima: la quantità fino alla scorta massima (o minima)
    ' va negli ordini a fornitore (Da ordinare).
    Private Sub CreaOrdiniAFornitoreDaInventarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreaOrdiniAFornitoreDaInventarioToolStripMenuItem.Click
        Dim rs As New ADODB.Recordset
        Dim n As Integer = 0
        rs.Open("select magazz.id,esistenza1+esistenza2+esistenza3 as esistenza,scortaminima,scortamassima from magazz where " & Creawhere() & " and esistenza1+esistenza2+esistenza3<scortaminima and scortaminima>0", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            Dim scorta As Decimal = CDec(Nulloto0(rs.Fields("scortamassima").Value))
            If scorta <= 0 Then scorta = CDec(Nulloto0(rs.Fields("scortaminima").Value))
            If InserisciinDaOrdinare(rs.Fields("id").Value, scorta - CDec(Nulloto0(rs.Fields("esistenza").Value))).Item1 Then n += 1
            rs.MoveNext()
        Loop
        rs.Close()
        MsgBox("Articoli inseriti negli ordini a fornitore: " & n, vbInformation)
    End Sub

    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click
        For Each id In ListaIdDaSelezionatoFrmElenco
            InserisciinDaOrdinare(id)
        Next
        MsgBox("Operazione completata", vbInformation)
    End Sub

    Private Sub EliminaArticoliSelezionatiInGrigliaToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles EliminaArticoliSelezionatiInGrigliaToolStripMenuItem1.Click
        If ListaIdDaSelezionatoFrmElenco.Count = 0 Then Exit Sub
        If MsgBox("Eliminare " & ListaIdDaSelezionatoFrmElenco.Count & " articoli?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then Exit Sub
        For Each id In ListaIdDaSelezionatoFrmElenco
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = Conn
            cmd.CommandText = "delete from magazz where id=?"
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adDouble, ADODB.ParameterDirectionEnum.adParamInput, , id))
            cmd.Execute()
        Next
        ListaIdDaSelezionatoFrmElenco.Clear()
        MsgBox("Operazione completata", vbInformation)
    End Sub

    Private Sub RiempimentoRapido_CheckedChanged(sender As Object, e As EventArgs) Handles RiempimentoRapido.CheckedChanged
        ScriviValoredefault("RiempimentoRapido", RiempimentoRapido.Checked, IdentificativoPc)
    End Sub

    Private Sub idcliente_TextChanged(sender As Object, e As EventArgs) Handles idcliente.TextChanged
        IdClienteModifica(sender, ragionecli)
    End Sub

    Private Sub idcliente_KeyDown(sender As Object, e As KeyEventArgs) Handles idcliente.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender, "")
    End Sub

    Private Sub Marca_KeyDown(sender As Object, e As KeyEventArgs) Handles Marca.KeyDown, Scaffale.KeyDown, categoriacatalogo.KeyDown, evidenziazioneofferta.KeyDown, flagofferta.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaDistinct(sender, "magazz", sender.name, True, "", "")
    End Sub
End Class
