' Reads sale lines and writes them into the form's grid, with net and VAT-inclusive prices worked
' out from up to four cascaded discounts. It also handles deleting lines, sends the current till's
' lines to the invoice form as a deferred invoice, pulls in lists from other terminals and moves
' the list to another sub-till. These handlers share the connection Conn, the Parametri record and
' the till state (TipoOperazioneV_A, Cassan, Sottocassan). After changing any of that state, each
' of them refreshes the grid through RiempiGrigliaVendite, so the grid always shows what is stored
' in vendite.
Imports MySql.Data.MySqlClient
Imports Welvovik.Welvovik0
Imports System.Data.Entity
Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills row i of griglia. The row must already exist. When idvendita is nonzero, the passed
    ''' fields are replaced by that line read again from vendite, joined to magazz for stock, shelf
    ''' and category data.
    ''' </summary>
    Public Sub ScriviRigaGrigliaAcquisti(i As Integer, vendite As ADODB.Fields, Optional idvendita As Long = 0)
        Dim totrigaconivacondizionato As Decimal
        Dim totaleconivacondizionato As Decimal
        Dim rr As New ADODB.Recordset
        Dim coloritipooperazione As Boolean = Me.toolusacoloriingriglia.Checked

        If idvendita <> 0 Then
            rr.Open("Select vendite.*,magazz.categoria,magazz.scaffale,magazz.esistenza1,magazz.id As magazz_id,magazz.scortaminima from vendite left join magazz On magazz.id=vendite.idarticolo where  idpos=" & idvendita, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            vendite = rr.Fields
        End If
        With vendite

            If coloritipooperazione Then
                ' The left join leaves magazz_id null when the article is not in magazz. Lines
                ' with no article at all (idarticolo 0) get Lavender instead, because that check
                ' runs second.
                If IsDBNull(vendite("magazz_id").Value) Then griglia.Rows(i).DefaultCellStyle.BackColor = Color.Bisque
                If .Fields("idarticolo").Value = 0 Then griglia.Rows(i).DefaultCellStyle.BackColor = Color.Lavender
            End If

            ' The row total uses Quantità2 when it is nonzero. For example, Quantità 3 and
            ' Quantità2 2.5 give a total for 2.5.
            Dim quantita As Decimal = Nulloto0((.Fields("Quantità").Value))
            If Nulloto0(.Fields("Quantità2").Value) <> 0 Then
                quantita = Nulloto0(.Fields("Quantità2").Value)
            End If

            griglia("id", i).Value = .Fields("idpos").Value
            griglia("idarticolo", i).Value = .Fields("idarticolo").Value
            griglia("codice", i).Value = .Fields("codice").Value

            griglia("descrizione", i).Value = .Fields("Descrizione").Value


            griglia("um", i).Value = .Fields("UM").Value
            If .Fields("Quantità").Value <> 0 Then griglia("Quantità", i).Value = Format(.Fields("Quantità").Value, "0.####")
            If .Fields("Quantità2").Value <> 0 Then griglia("quantità2", i).Value = Format(.Fields("Quantità2").Value, "0.####")

            totrigaconivacondizionato = 0
            If Nulloto0(.Fields("prezzo_unitario").Value) <> 0 Then
                ' Discounts apply only to the price minus pfuvalore, which is added back
                ' afterwards. Example: price 100, pfuvalore 10, sconto1 10, sconto2 5 gives 90 ×
                ' 0.9 × 0.95 + 10 = 86.95.
                totrigaconivacondizionato = ((.Fields("prezzo_unitario").Value - .Fields("pfuvalore").Value) * (1 - Nulloto0(.Fields("sconto1").Value) / 100) * (1 - Nulloto0(.Fields("sconto2").Value) / 100) * (1 - Nulloto0(.Fields("sconto3").Value) / 100) * (1 - Nulloto0(.Fields("sconto4").Value) / 100) + Nulloto0(.Fields("pfuvalore").Value))
                If mnuivati.Checked Then 'arrotondo al n decimali
                    ' Adds the rate from CercaCodiceIva and rounds to NDecC decimals. At 22%,
                    ' 86.95 becomes 106.079, shown as 106.08 with two decimals. The unit price
                    ' column gets VAT too, but without the discounts.
                    totrigaconivacondizionato = Arrot(totrigaconivacondizionato * (1 + (CercaCodiceIva(.Fields("aliquota").Value) / 100)), NDecC)
                    griglia("prezzo_unitario", i).Value = Format(Arrot(.Fields("prezzo_unitario").Value * (1 + (CercaCodiceIva(.Fields("aliquota").Value) / 100)), NDecC), SFormatoC)
                Else
                    griglia("prezzo_unitario", i).Value = Format(.Fields("prezzo_unitario").Value, SFormatoC)
                End If
            End If

            ' The discounts are joined into the one SCONTO1 cell, such as "10+5". If sconto1 is
            ' zero, the text starts with "+".
            If Nulloto0(.Fields("sconto1").Value) <> 0 Then griglia("SCONTO1", i).Value = Format(.Fields("sconto1").Value, "#.##")
            If Nulloto0(.Fields("sconto2").Value) <> 0 Then griglia("SCONTO1", i).Value &= "+" & Format(.Fields("sconto2").Value, "#.##")
            If Nulloto0(.Fields("sconto3").Value) <> 0 Then griglia("SCONTO1", i).Value &= "+" & Format(.Fields("sconto3").Value, "#.##")
            If Nulloto0(.Fields("sconto4").Value) <> 0 Then griglia("SCONTO1", i).Value &= "+" & Format(.Fields("sconto4").Value, "#.##")

            ' When the price is zero the total cell stays empty. Otherwise it is quantity times
            ' the net unit price, rounded again.
            If totrigaconivacondizionato <> 0 Then
                totaleconivacondizionato = Arrot(Nulloto0(quantita) * totrigaconivacondizionato, NDecC)
                griglia("PREZZOT", i).Value = Format(totaleconivacondizionato, SFormatoC)
            End If

            If Nulloto0(.Fields("aliquota").Value) <> 0 Then griglia("aliquota", i).Value = .Fields("aliquota").Value
            ' The taglia and codfornitoreda columns are only filled when their Parametri flags are
            ' set.
            If Parametri.Fields("gestionetaglia").Value Then griglia("taglia", i).Value = .Fields("taglia").Value
            If Parametri.Fields("richiestacodfornitoreda").Value Then griglia("codfornitoreda", i).Value = zerotoVuoto(.Fields("codfornitoreda").Value)
            griglia("numeroseriale", i).Value = NullotoVuoto(.Fields("numeroseriale").Value)
            griglia("scaffale", i).Value = NullotoVuoto(.Fields("scaffale").Value)
            griglia("lotto", i).Value = NullotoVuoto(.Fields("lotto").Value)
            griglia("datascadenza", i).Value = NullotoVuoto(.Fields("datascadenza").Value)
            If Nulloto0(.Fields("pfuvalore").Value) <> 0 Then griglia("pfu valore", i).Value = Format(.Fields("pfuvalore").Value, SFormatop)
            griglia("esistenza1", i).Value = .Fields("esistenza1").Value
        End With
        ' rr is only opened when a line was reread, so it is only closed in that case.
        If idvendita <> 0 Then rr.Close()
    End Sub

    ''' <summary>
    ''' Delete removes the line from vendite by idpos after the user confirms. Rows with idpos 0 are
    ''' left alone.
    ''' </summary>
    Private Sub griglia_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles griglia.KeyDown
        If e.KeyCode = Keys.Delete Then
            If IsNothing(griglia.CurrentRow) Then Exit Sub
            If CdblX(griglia.CurrentRow.Cells("idpos").Value) = 0 Then Exit Sub
            If MsgBox("Confermi l'eliminazione della riga corrente?", vbYesNo + vbQuestion) = MsgBoxResult.Yes Then
                Conn.Execute("delete from vendite where idpos=" & CdblX(griglia.CurrentRow.Cells("idpos").Value))

                ' The line goes from the list that the grid shows (Mono's Rows.Remove of a bound row
                ' took another one), and the totals follow, as Elimina riga does.
                myBindingSource.Remove(griglia.CurrentRow.DataBoundItem)
                CalcolaVendite()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends every line of the current operation type, till and sub-till to frmfattura as a
    ''' deferred invoice.
    ''' </summary>
    Public Sub btn_fatturadifferita_click(sender As Object, e As EventArgs) Handles btn_fatturadifferita.Click
        Dim dbAste As New DBWelvovik
        ' Users other than type 1 stop here when character 5 of glchiaveutente is "0". For sales,
        ' character 20 being "0" also brings in the ControlloMinimoPrezzo check.
        If TipoUtente <> 1 And Mid(glchiaveutente, 5, 1) = "0" Then Exit Sub
        If TipoUtente <> 1 And Mid(glchiaveutente, 20, 1) = "0" Then If TipoOperazioneV_A = 1 Then If ControlloMinimoPrezzo() Then Exit Sub
        Dim rs As New ADODB.Recordset
        Dim rr As New ADODB.Recordset

        If Parametri.Fields("richiedioperatore").Value Then
            If operatore.Text = "" Then operatore.Focus() : Exit Sub
            ' The typed code is matched against the two operator code columns joined together. The
            ' box is then rewritten with the first code alone.
            rs.Open("select * from NomiUtenti where concat(codiceoperatore,codiceoperatore2)='" & Rp(operatore.Text) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If rs.BOF Then operatore.Focus() : rs.Close() : Exit Sub
            operatore.Text = rs.Fields("codiceoperatore").Value
            rs.Close()
        End If

        ' Only checks that lines exist. With none, no invoice form opens.
        rr.Open("select * from vendite where  tipooperazione=" & TipoOperazioneV_A & " and cassan=" & Cassan & " and sottocassan=" & Sottocassan & " order by idpos", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rr.BOF Then rr.Close() : Exit Sub
        rr.Close()
        ' FlagProvenienza is shared state that tells other code the document comes from this path.
        FlagProvenienza = "DIFFERITA"


        Dim myfrm As New frmfattura
        myfrm.myform = Me
        ' Loads the same lines as the check above through Entity Framework, with the same filter
        ' and idpos order.
        myfrm.venditaDaGestires = dbAste.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = Sottocassan).Include(Function(x) x.CodiceIva).Include(Function(x) x.Magazz).OrderBy(Function(x) x.IdPos).ToList()

        For Each r As Vendita In myfrm.venditaDaGestires
            ' Magazz and CodiceIva are looked up again for each line. CodiceIva is matched on
            ' Codice = Aliquota, and either is left as Nothing when no match is found.
            r.Magazz = dbAste.Magazzs.FirstOrDefault(Function(x) x.Id = r.IdArticolo)
            r.CodiceIva = dbAste.CodiceIvas.FirstOrDefault(Function(x) x.Codice = r.Aliquota)
        Next


        myfrm.Sconto.Text = sconto.Text
        myfrm.myformddtfinemese = Myformddtfinemese
        myfrm.FlagMemorizzaDocumenti = True
        myfrm.FlagMemorizzaPartitario = True
        ' Whether the invoice unloads stock depends on the scaricoarticolidopodifferita parameter.
        myfrm.FlagScaricoMagazzino = Parametri.Fields("scaricoarticolidopodifferita").Value
        myfrm.FlagScadenze = True
        myfrm.FlagLuogodidestinazione = Parametri.Fields("luogodidestinazioneindifferita").Value

        myfrm.flagdatiddt.Checked = False
        myfrm.FlagContabileBassa = True
        myfrm.operatore.Text = operatore.Text
        myfrm.TerminaleN.Text = CStr(Cassan)

        myfrm.dettaglioaprezziivaesclusa.Checked = Parametri.Fields("TrattAMENTOIvaADebITO").Value
        myfrm.idcliente.Text = clienteattivo.Text
        myfrm.idagente.Text = codagente.Text

        ' The electronic document type handed to the invoice form.
        myfrm.tipodocumentofe.Text = "TD24"
        ' The dialog is modal. The grid is refilled afterwards so it reflects whatever the invoice
        ' form did to vendite.
        myfrm.ShowDialog()

        myfrm.Dispose()


        RiempiGrigliaVendite()
        operatore.Text = ""
        Chiave.Focus()
    End Sub

    Private Sub RichiamaListaArticoliDaAltroTerminaleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RichiamaListaArticoliDaAltroTerminaleToolStripMenuItem.Click

        Dim f As New frmarticolorichiamalista
        f.ShowDialog()
        f.Dispose()
        ' The recalled list is written into vendite by the dialog, so the grid is reloaded once it
        ' closes.
        Call RiempiGrigliaVendite()

    End Sub

    ' The buttons 1 and 2 copy into this list the list of the other terminal set for this PC
    ' (Imposta numero altro terminale da visualizzare; Parametri for the second), its sub-till 1,
    ' as "@terminale/sottocassa" typed in Chiave does.
    Private Sub btn_lista_altro_terminale1_Click(sender As Object, e As EventArgs) Handles btn_lista_altro_terminale1.Click, btn_lista_altro_terminale2.Click
        ' The button that was pressed decides which parametriperpc column gives the terminal
        ' number.
        Dim campo As String = If(sender Is btn_lista_altro_terminale2, "identificativopcRichiamoListaVenditeB", "IdentificativopcRichiamoListaVendite")
        Dim terminale As Integer = CInt(Nulloto0(PrimoCampoPrimoRecord("select " & campo & " from parametriperpc where identificativopc=" & IdentificativoPc)))
        ' A null or missing setting becomes 0, which means no terminal is configured and nothing
        ' is copied.
        If terminale = 0 Then Chiave.Focus() : Exit Sub
        ' For example, terminal 3 becomes "@3/1", which ricerca_Click then handles like typed
        ' input.
        Chiave.Text = "@" & terminale & "/1"
        ricerca_Click(ricerca, e)
        Chiave.Focus()
    End Sub

    ' The number of the list's sub-till: a double click passes the list to another sub-till
    ' (1 to 98; 99 keeps the list last cleared).
    Private Sub lbl_Prog_n_DoubleClick(sender As Object, e As EventArgs) Handles lbl_Prog_n.DoubleClick
        Dim numero As String = InputBox("Numero sottocassa", , CStr(SottocassaLista))
        ' Cancelling or typing something that is not a number exits. So does any value outside 1
        ' to 98.
        If Not IsNumeric(numero) OrElse CInt(numero) < 1 OrElse CInt(numero) > 98 Then Exit Sub
        ' Sales change Sottocassan, while other operation types change SottocassaCn.
        If TipoOperazioneV_A = 1 Then Sottocassan = CInt(numero) Else SottocassaCn = CInt(numero)
        RiempiGrigliaVendite()
        coloreSottocassa()
        Chiave.Focus()
    End Sub

    Private Sub lbl_Prog_n_Click(sender As Object, e As EventArgs) Handles lbl_Prog_n.Click

    End Sub

    ' "Doppio click per espandere": the grid of the tills opens to show its rows, and closes again.
    Private Sub grigliacasse_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grigliacasse.CellDoubleClick
        ' 26 is the collapsed height. When expanding, the height fits every row: 4 rows of 22 give
        ' 26 + 88 = 114.
        grigliacasse.Height = If(grigliacasse.Height > 26, 26, 26 + grigliacasse.RowCount * grigliacasse.RowTemplate.Height)
    End Sub

    Private Sub grigliacasse_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grigliacasse.CellClick

    End Sub

    Private Sub grigliacasse_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grigliacasse.CellContentClick

    End Sub

End Class
