Imports System.IO

Partial Public Class FrmCassa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Current till slot (1 to 3, the F1-F3 buttons); slot 10 keeps the last sale for the F10 recall.
    ''' </summary>
    Dim PlSottoCassa As Integer = 1

    ''' <summary>
    ''' Adds one line of the article to the current slot: quantity from Moltiplicatore (1 when empty),
    ''' price1, department and the Prendi x Paghi offer of the article.
    ''' </summary>
    Private Sub MemorizzaRiga(idarticolo As Long)
        Dim rs As New ADODB.Recordset
        rs.Open("select * from magazz where id=" & idarticolo, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.BOF Then rs.Close() : Exit Sub
        Dim qta As Decimal = 1
        If CdblX(Moltiplicatore.Text) <> 0 Then qta = CdblX(Moltiplicatore.Text)
        Dim riga As New ADODB.Recordset
        riga.Open("select * from cassa where id=0", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        riga.AddNew()
        riga("cassan").Value = Cassan
        riga("sottocassan").Value = PlSottoCassa
        riga("quantità").Value = qta
        riga("prezzo").Value = Nulloto0(rs("prezzo1").Value)
        riga("sconto").Value = 0
        riga("descrizione").Value = rs("descrizione").Value.ToString
        riga("Reparto").Value = rs("reparto").Value.ToString
        riga("idArticolo").Value = idarticolo
        riga("Prendi").Value = Nulloto0(rs("prendi").Value)
        riga("paghi").Value = Nulloto0(rs("paghi").Value)
        riga.Update()
        riga.Close()
        rs.Close()
        Moltiplicatore.Text = ""
        RiempiGrigliaVendite()
    End Sub

    ''' <summary>
    ''' Change owed: cash given less the grand total.
    ''' </summary>
    Private Sub contanti_TextChanged(sender As Object, e As EventArgs) Handles contanti.TextChanged, GranTotale.TextChanged
        If CdblX(contanti.Text) = 0 Then
            Resto.Text = ""
        Else
            Resto.Text = Format(CdblX(contanti.Text) - CdblX(GranTotale.Text), SFormato)
        End If
    End Sub

    ''' <summary>
    ''' Checkout of the current slot. Unless NoScontrino the receipt goes to the cash register
    ''' (parametriperpc of this PC); unless NoScarico the stock and the history are written
    ''' (causal 1, the sales); StampaLista prints the list. The lines are then kept under slot 10,
    ''' where F10 recalls them.
    ''' </summary>
    Private Sub Scarico()
        Dim rs As New ADODB.Recordset
        rs.Open("select * from cassa where cassan=" & Cassan & " and sottocassan=" & PlSottoCassa & " order by id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.BOF Then rs.Close() : Exit Sub
        Dim db As New Welvovik0.DBWelvovik
        Dim righe As New List(Of Welvovik0.Vendita)
        Dim ecrRighe As New List(Of ECR.Vendita)
        Dim scontoTotale As Decimal = 0
        Do Until rs.EOF
            If InStr(rs("descrizione").Value, "Sconto %") > 0 Then
                scontoTotale += -Nulloto0(rs("Sconto").Value)
            Else
                Dim idart As Integer = Nulloto0(rs("idArticolo").Value)
                Dim art As Welvovik0.Magazz = db.Magazzs.Where(Function(x) x.Id = idart).FirstOrDefault()
                Dim prezzo As Decimal = Nulloto0(rs("prezzo").Value) - Nulloto0(rs("sconto").Value)
                Dim v As New Welvovik0.Vendita
                v.IdArticolo = idart
                v.Magazz = art
                v.Codice = If(art IsNot Nothing, art.Codice, "")
                v.Descrizione = rs("descrizione").Value.ToString
                v.Quantità = Nulloto0(rs("quantità").Value)
                v.Prezzo_Unitario = prezzo
                v.Aliquota = If(art IsNot Nothing, art.CodiceIva, Parametri("codiceivadefault").Value)
                v.Taglia = ""
                righe.Add(v)
                Dim ev As New ECR.Vendita
                ev.Codice = v.Codice
                ev.Descrizione = v.Descrizione
                ev.Quantita = v.Quantità
                ev.Prezzo = prezzo
                ev.AliquotaIva = v.Aliquota
                ev.Reparto = CInt(Val(Strings.Right(rs("Reparto").Value.ToString, 1)))
                If ev.Reparto = 0 Then ev.Reparto = 1
                ecrRighe.Add(ev)
            End If
            rs.MoveNext()
        Loop
        rs.Close()

        If Not NoScontrino Then
            Dim ecrStampa As New ECR.ECR
            ecrStampa.Venditas = ecrRighe
            ecrStampa.Contanti = CdblX(contanti.Text)
            ecrStampa.Sconto = scontoTotale
            ecrStampa.TipoPagamento = 1
            Dim prt As New ADODB.Recordset
            prt.Open("select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not prt.BOF Then
                ecrStampa.Seriale = prt("seriale").Value
                ecrStampa.CommXonXoffPorta = prt("CommXonXoffPorta").Value.ToString
                ecrStampa.CommXonXoffVelocita = prt("CommXonXoffVelocità").Value.ToString
                ecrStampa.Ethernet = prt("Ethernet").Value
                ecrStampa.IPAddressEcr = prt("IPAddressEcr").Value.ToString
                ecrStampa.PortaEcr = CdblX(prt("PortaEcr").Value)
            End If
            prt.Close()
            ecrStampa.SendDataToEcr(ecrStampa.StampaScontrinoXonXoff())
        End If

        If Not NoScarico Then
            Dim cv As New ClassiVarie
            cv.ScaricaMagazzEStorico(righe, 1, MagazzinoMain, -1, Today, Ora:=Format(Now, "HH.mm"), ScontoL:=scontoTotale, TotaleEuro:=CdblX(GranTotale.Text), Tasto:=TastoPremuto)
        End If

        If StampaLista Then PrintDocument1.Print()

        Conn.Execute("delete from cassa where cassan=" & Cassan & " and sottocassan=10")
        Conn.Execute("update cassa set sottocassan=10 where cassan=" & Cassan & " and sottocassan=" & PlSottoCassa)
    End Sub

    ' Tastierino: le cifre (e i segni + e -) si scrivono nella casella di ricerca.
    Private Sub btn_n_Click(sender As Object, e As EventArgs) Handles btn_n0.Click, btn_n1.Click, btn_n2.Click, btn_n3.Click, btn_n4.Click, btn_n5.Click, btn_n6.Click, btn_n7.Click, btn_n8.Click, btn_n9.Click, btn_piu.Click, btn_meno.Click
        RicercaText.Text &= sender.Text
        RicercaText.Focus()
    End Sub

    Private Sub btn_canc_Click(sender As Object, e As EventArgs) Handles btn_canc.Click
        RicercaText.Text = ""
        RicercaText.Focus()
    End Sub

    ' "*": il numero scritto diventa la quantità della prossima riga.
    Private Sub btn_per_Click(sender As Object, e As EventArgs) Handles btn_per.Click
        Moltiplicatore.Text = RicercaText.Text
        RicercaText.Text = ""
        RicercaText.Focus()
    End Sub

    Private Sub btn_invio_Click(sender As Object, e As EventArgs) Handles btn_invio.Click, BtnOk.Click
        RicercaText_KeyPress(RicercaText, New KeyPressEventArgs(Chr(13)))
    End Sub

    ''' <summary>
    ''' Invio: the article whose code or barcode was typed becomes a line of the sale.
    ''' </summary>
    Private Sub RicercaText_KeyPress(sender As Object, e As KeyPressEventArgs) Handles RicercaText.KeyPress
        If e.KeyChar <> Chr(13) Then Exit Sub
        e.Handled = True
        If RicercaText.Text.Trim = "" Then Exit Sub
        Dim rs As New ADODB.Recordset
        rs.Open("select id from magazz where codice='" & Rp(RicercaText.Text.Trim) & "' or codicebarre='" & Rp(RicercaText.Text.Trim) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.BOF Then
            rs.Close()
            MsgBox("Articolo non trovato", vbExclamation)
        Else
            Dim idart As Long = rs("id").Value
            rs.Close()
            MemorizzaRiga(idart)
        End If
        RicercaText.Text = ""
        RicercaText.Focus()
    End Sub

    ' Categorie A-D dei bottoni articolo.
    Private Sub Categoria_Click(sender As Object, e As EventArgs) Handles Categoria_0.Click, Categoria_1.Click, Categoria_2.Click, Categoria_3.Click
        CategoriaAttiva = sender.Text
        RiempiBottoniArticoli()
        RicercaText.Focus()
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

    ' Lista della vendita (F10, F11): quantità, descrizione e importo di ogni riga, poi il totale.
    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim f As New Font("Arial", 9)
        Dim y As Single = 20
        For i As Integer = 0 To Griglia.RowCount - 1
            e.Graphics.DrawString(Griglia.Item(1, i).Value & " " & Griglia.Item(2, i).Value, f, Brushes.Black, 10, y)
            e.Graphics.DrawString(Griglia.Item(3, i).Value, f, Brushes.Black, 220, y)
            y += 15
        Next
        e.Graphics.DrawString("Totale " & GranTotale.Text, New Font("Arial", 11, FontStyle.Bold), Brushes.Black, 10, y + 10)
    End Sub

    Private Sub FlowAlti_Paint(sender As Object, e As PaintEventArgs) Handles FlowAlti.Paint

    End Sub

    Private Sub FlowCategorie_Paint(sender As Object, e As PaintEventArgs) Handles FlowCategorie.Paint

    End Sub

    Private Sub GranTotale_Click(sender As Object, e As EventArgs) Handles GranTotale.Click

    End Sub

    Private Sub Griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellContentClick

    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick

    End Sub

    ' Modifica riga: a double click on a line of the sale asks its quantity again (0 takes the
    ' line off); the discount and offer rows have no id and are left as they are.
    Private Sub Griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles Griglia.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Dim id As Long = CLng(CdblX(Griglia.Item(0, e.RowIndex).Value))
        If id = 0 Then Exit Sub
        Dim risposta As String = InputBox("Quantità", , CStr(Griglia.Item(1, e.RowIndex).Value))
        If risposta = "" OrElse Not IsNumeric(risposta) Then RicercaText.Focus() : Exit Sub
        Dim rs As New ADODB.Recordset
        rs.Open("select * from cassa where id=" & id, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            If CdblX(risposta) = 0 Then
                rs.Delete()
            Else
                rs("quantità").Value = CdblX(risposta)
                rs.Update()
            End If
        End If
        rs.Close()
        RiempiGrigliaVendite()
        RicercaText.Focus()
    End Sub

    ' The article of the code being typed, shown before Invio. lblArt lies under the grand total in
    ' the Designer: it comes over it only while it names an article.
    Private Sub RicercaText_TextChanged(sender As Object, e As EventArgs) Handles RicercaText.TextChanged
        lblArt.Text = ""
        lblArt.SendToBack()
        If RicercaText.Text.Trim = "" Then Exit Sub
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = "select descrizione from magazz where codice=? or codicebarre=?"
        For i As Integer = 1 To 2
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, RicercaText.Text.Trim.Length, RicercaText.Text.Trim))
        Next
        Dim rs As ADODB.Recordset = cmd.Execute()
        If Not rs.EOF Then lblArt.Text = rs("descrizione").Value.ToString : lblArt.BringToFront()
        rs.Close()
    End Sub

    ' N. card: a card number dragged (as text) onto the label becomes the card of the sale.
    Private Sub lblLabelTarget_DragEnter(sender As Object, e As DragEventArgs) Handles lblLabelTarget.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then e.Effect = DragDropEffects.Copy Else e.Effect = DragDropEffects.None
    End Sub

    Private Sub lblLabelTarget_DragDrop(sender As Object, e As DragEventArgs) Handles lblLabelTarget.DragDrop
        ncard.Text = e.Data.GetData(DataFormats.Text).ToString.Trim
        RicercaText.Focus()
    End Sub

    ' The customer's slip of the sale: the list, the total, the tax code and the card with its points.
    Private Sub PrintDocument2_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        PrintDocument1_PrintPage(sender, e)
        Dim f As New Font("Arial", 9)
        Dim y As Single = 20 + Griglia.RowCount * 15 + 40
        If mycodicefiscale.Text <> "" Then e.Graphics.DrawString("Codice fiscale " & mycodicefiscale.Text, f, Brushes.Black, 10, y) : y += 15
        If ncard.Text <> "" Then e.Graphics.DrawString("Card " & ncard.Text & "  punti " & punti.Text & "  totale punti " & puntic.Text, f, Brushes.Black, 10, y)
    End Sub

End Class
