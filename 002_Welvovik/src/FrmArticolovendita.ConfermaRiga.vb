' Runs the dialog that turns one article into sale lines for the parent sale form
' (myformfrmArticoloscarico). Setting idarticolo fills every box from the article, its last load,
' its supplier and the customer's last sale, and it records the price level in livelloLista and
' the cost in mycosto. Ok reads those boxes back and writes the lines. With sizes, it writes one
' vendite row per size through ADO. Otherwise it saves Vendita entities through Entity Framework,
' adding PFU and consumption-tax lines, and when the parent is editing a document it also writes
' invoice details, storico and stock. The remaining handlers serve the boxes: lots, serials, price
' levels, quantity thresholds, VAT-excluded prices and the barcode image.
Imports ADODB
Imports System.Math
Imports Welvovik.mylibreria
Imports Newtonsoft.Json
Imports Welvovik.Welvovik0
Imports System.Data.Entity.Migrations
Imports System.Data.Entity

Partial Public Class FrmArticolovendita
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The price level that Ok gives back to the list: the one the dialog opened on, or one picked
    ''' by hand; a level that the quantity thresholds give is for this line only.
    ''' </summary>
    Private livelloLista As String

    ''' <summary>
    ''' Shows the article whose id the list sets: code, description, unit, stock and the price of
    ''' the list's price list in use (net of VAT when VAT is charged on top), as the flash sale
    ''' of frmArticoloscarico.Trovato takes it.
    ''' </summary>
    Private Sub idarticolo_TextChanged(sender As Object, e As EventArgs) Handles idarticolo.TextChanged
        Using db As New DBWelvovik
            Dim id As Integer = CInt(CdblX(idarticolo.Text))
            ' An id that matches no article exits at once, leaving every box with the text it had.
            Dim art = db.Magazzs.FirstOrDefault(Function(x) x.Id = id)
            If art Is Nothing Then Exit Sub
            CODICE.Text = art.Codice
            descrizione.Text = art.Descrizione
            UM1.Text = art.UM1
            esistenza1.Text = Format(art.Esistenza1, "0.###")
            ' mycosto is kept for Ok, which writes it as the cost of each sale line, and for the
            ' F6 key.
            mycosto = art.Costo
            ' cod serves only to pick this customer's last sale of the article further down.
            Dim cod As Integer = CInt(CdblX(myformfrmArticoloscarico?.clienteattivo.Text))
            ' The list's price list in use (NPrezzo, which the customer's listino sets) gives the price
            ' and the level box.
            Dim livello As String = If(myformfrmArticoloscarico?.NPrezzo.Text, nPREZZO.Text)
            ' Any level other than "2" or "3", an empty one included, takes Prezzo1.
            Dim pr As Decimal = If(livello = "3", art.Prezzo3, If(livello = "2", art.Prezzo2, art.Prezzo1))
            ' The code's rate is treated as a percentage: a Prezzo1 of 122 with a 22 rate gives
            ' 122 / 1.22 = 100.
            If ParametriObj.TrattamentoIvaADebito Then pr = pr / (1 + CercaCodiceIva(art.CodiceIva) / 100)
            prezzo.Text = Format(pr, SFormatop)
            ' Each of these assignments fires prezzo1_TextChanged, which fills the VAT-excluded
            ' box beside that price.
            prezzo1.Text = Format(art.Prezzo1, SFormatop)
            prezzo2.Text = Format(art.Prezzo2, SFormatop)
            prezzo3.Text = Format(art.Prezzo3, SFormatop)
            ' A change here fires nPREZZO_TextChanged, which writes the level's price into prezzo
            ' again, net of VAT in the same way; a level whose price is 0 leaves the value set
            ' just above.
            nPREZZO.Text = livello
            ' Recorded after the level is set, so a level that quantità_LostFocus picks later
            ' changes nPREZZO but never this field.
            livelloLista = livello
            ' A missing date leaves the box's previous text rather than clearing it.
            If art.ultimadtve.HasValue Then DataUltima.Text = Format(art.ultimadtve.Value, "dd/MM/yyyy")
            ' The last load sets the article's supplier and date (FrmArticoloCaricoUscita).
            If art.ultimadtac.HasValue Then dataultimocarico.Text = Format(art.ultimadtac.Value, "dd/MM/yyyy")
            ' An article with no supplier looks up code 0; when no customer has that code, the box
            ' keeps its text.
            Dim codforn As Integer = If(art.codfornitore, 0)
            Dim forn = db.Clientes.FirstOrDefault(Function(x) x.codice = codforn)
            If forn IsNot Nothing Then ultimofornitore.Text = forn.codice & " - " & forn.ragione
            codicebarre.Text = art.CodiceBarre
            ' A null VAT code is looked up as 0.
            aliquotaiva.Text = Format(CercaCodiceIva(If(art.CodiceIva, 0)), "0.##")
            scaffale.Text = art.Scaffale
            Note.Text = art.Note
            ' The note box is shown only when the article has a note.
            Note.Visible = NullotoVuoto(art.Note) <> ""
            prezzoquantita1.Text = art.prezzoquantita1
            prezzoquantita2.Text = art.prezzoquantita2
            prezzoquantita3.Text = art.prezzoquantita3
            ' The customer's last sale of the article (causal 1), as FrmInventario reads it.
            Dim st = db.Storicos.Where(Function(x) x.Tipomov = 1).Where(Function(x) x.IdArticolo = id).Where(Function(x) x.CodCliFor = cod).OrderByDescending(Function(x) x.data).FirstOrDefault
            If st IsNot Nothing Then
                PrezzoUltimo.Text = Format(Nulloto0(st.prezzou), SFormatop)
                sconto1ultimo.Text = Nulloto0(st.ScontoV1)
                sconto2ultimo.Text = Nulloto0(st.ScontoV2)
                lbl_ultimoscaricocliente.Text = "Ultimo scarico cliente" & vbCrLf & Format(st.data, "dd/MM/yyyy") & "  " & Format(Nulloto0(st.quantita), "0.###") & " x " & Format(Nulloto0(st.prezzou), SFormatop)
            End If
        End Using
    End Sub

    Private Sub Bt_annulla_Click(sender As Object, e As EventArgs) Handles Bt_annulla.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Ok has two paths. When the size grid holds any quantity, it writes one vendite row per size.
    ''' Otherwise it writes one Vendita, or one per piece when serials are required, each with its
    ''' PFU and consumption-tax lines, then lists the linked articles. The form closes only when a
    ''' path ends.
    ''' </summary>
    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click
        Dim rsArticolo As New ADODB.Recordset
        Dim rsmagaz As New ADODB.Recordset
        Dim rsArt As New ADODB.Recordset
        Dim rsFornitoreArticolo As New ADODB.Recordset
        Dim rsArtConsumo As New ADODB.Recordset
        Dim lfatturedati As New ADODB.Recordset
        Dim lfatturearticoli As New ADODB.Recordset
        Dim rsVenditaCopia As New ADODB.Recordset

        ' Holds the idpos of the vendite row just written, so that row can be linked to the
        ' invoice detail made from it.
        Dim IdPosVenditaCollegata As Long = 0
        ' One context serves every entity read and save of this handler, so newart and the saved
        ' lines share it.
        Dim ctx As New Welvovik0.DBWelvovik
        Dim newart As Welvovik0.Magazz

        Dim idArticoloCorrente As Integer = CInt(CdblX(idarticolo.Text))

        ' The ADO read of the same article feeds the price limits, the size rows and the serial
        ' rules; the recordset is closed and reopened later on the linked articles.
        rsArticolo.Open("select * from magazz where id=" & CdblX(idarticolo.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Dim customer = From x In ctx.Magazzs Where x.Id = idArticoloCorrente
        ' newart is read only on the path without sizes, for the PFU amount and code.
        newart = customer.FirstOrDefault

        'Applica gli sconti e verifica che il prezzo rientri tra il minimo e il massimo consentiti
        If Not TipoUtente = 1 And Mid(glchiaveutente, 20, 1) = "0" Then

            Dim CostoImponibileArticolo As Decimal
            ' Discounts compound rather than add: price 100 with 10 and 5 gives 100 × 0.90 × 0.95
            ' = 85.5, not 85.
            CostoImponibileArticolo = CdblX(prezzo.Text)
            CostoImponibileArticolo = CostoImponibileArticolo * (1 - CdblX(sconto1.Text) / 100)
            CostoImponibileArticolo = CostoImponibileArticolo * (1 - CdblX(sconto2.Text) / 100)
            CostoImponibileArticolo = CostoImponibileArticolo * (1 - CdblX(sconto3.Text) / 100)
            CostoImponibileArticolo = CostoImponibileArticolo * (1 - CdblX(sconto4.Text) / 100)

            ' The sentinel stays when all three prices are 0, and then the minimum check is
            ' skipped. With prices 50, 40 and 0 the minimum is 40 and the maximum 50, so a net of
            ' 85.5 stops at the maximum.
            Dim min_prezzo As Decimal = 99999999
            If rsArticolo.Fields("prezzo1").Value <> 0 Then min_prezzo = Min(min_prezzo, rsArticolo.Fields("prezzo1").Value)
            If rsArticolo.Fields("prezzo2").Value <> 0 Then min_prezzo = Min(min_prezzo, rsArticolo.Fields("prezzo2").Value)
            If rsArticolo.Fields("prezzo3").Value <> 0 Then min_prezzo = Min(min_prezzo, rsArticolo.Fields("prezzo3").Value)

            ' The net price is compared with the stored prices exactly as magazz holds them.
            If min_prezzo <> 99999999 And CostoImponibileArticolo < min_prezzo Then
                MsgBox("Prezzo al di sotto del minimo consentito", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' Mirrors the minimum: a zero price is left out, and the sentinel skips the check when
            ' no price is set.
            Dim max_prezzo As Decimal = -99999999
            If rsArticolo.Fields("prezzo1").Value <> 0 Then max_prezzo = Max(max_prezzo, rsArticolo.Fields("prezzo1").Value)
            If rsArticolo.Fields("prezzo2").Value <> 0 Then max_prezzo = Max(max_prezzo, rsArticolo.Fields("prezzo2").Value)
            If rsArticolo.Fields("prezzo3").Value <> 0 Then max_prezzo = Max(max_prezzo, rsArticolo.Fields("prezzo3").Value)

            If max_prezzo <> -99999999 And CostoImponibileArticolo > max_prezzo Then
                MsgBox("Prezzo al di sopra del massimo consentito", MsgBoxStyle.Critical)
                Exit Sub
            End If

        End If

        ' The sum is kept as an Integer, so each partial sum is rounded: a single size of 0.4 adds
        ' up to 0, and the path without sizes is taken.
        Dim Totaletaglie As Integer
        Totaletaglie = 0
        For Each rig As DataGridViewRow In grigliataglie.Rows
            If Not IsNothing(rig) Then
                Totaletaglie = Totaletaglie + CdblX(rig.Cells("qu").Value)
            End If
        Next

        If Totaletaglie <> 0 Then
            'gestione dettagli taglie
            For Each rigaTaglia As DataGridViewRow In grigliataglie.Rows

                If Not IsNothing(rigaTaglia) Then

                    ' Sizes with zero quantity get no row; every other size gets its own vendite
                    ' row.
                    If CdblX(rigaTaglia.Cells("qu").Value) <> 0 Then

                        Dim MaxIdPosDettaglioTaglie As Long

                        ' The idpos returned is opened, filled and saved with Update, not AddNew,
                        ' so this code relies on it naming a vendite row that already exists.
                        MaxIdPosDettaglioTaglie = RecordVuotoMysql("Vendite", Conn, "idpos", 0)

                        rsArt.Open("Select * from vendite where idpos=" & MaxIdPosDettaglioTaglie, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                        rsArt.Fields("tipooperazione").Value = 1
                        rsArt.Fields("idarticolo").Value = rsArticolo.Fields("id").Value
                        rsArt.Fields("codice").Value = rsArticolo.Fields("codice").Value
                        rsArt.Fields("descrizione").Value = rsArticolo.Fields("descrizione").Value
                        rsArt.Fields("SottoCassaN").Value = Sottocassan
                        rsArt.Fields("cassan").Value = Cassan
                        rsArt.Fields("Quantità").Value = CdblX(rigaTaglia.Cells("qu").Value)
                        ' The serial is blank unless this PC's default puts the article's barcode
                        ' there.
                        rsArt.Fields("Numeroseriale").Value = ""
                        If LeggiValoredefault("CodiceABarreInGrigliaScarico", IdentificativoPc) = "SI" Then
                            rsArt.Fields("numeroseriale").Value = rsArticolo.Fields("codicebarre").Value
                        End If
                        rsArt.Fields("Quantità2").Value = 0

                        Dim prezzoTaglia As Decimal
                        Dim prezzoInteroTaglia As Decimal
                        Dim costoTaglia As Decimal
                        prezzoTaglia = CdblX(prezzo.Text)
                        prezzoInteroTaglia = rsArticolo.Fields("prezzo1").Value
                        costoTaglia = rsArticolo.Fields("costo").Value

                        ' The unit price is the typed price before discounts; the four discounts
                        ' are stored beside it, unapplied.
                        rsArt.Fields("prezzo_unitario").Value = prezzoTaglia
                        ' On this path Prezzointero is always Prezzo1, with no PFU taken out.
                        rsArt.Fields("Prezzointero").Value = prezzoInteroTaglia
                        rsArt.Fields("costo").Value = mycosto
                        rsArt.Fields("sconto1").Value = CdblX(sconto1.Text)
                        rsArt.Fields("sconto2").Value = CdblX(sconto2.Text)
                        rsArt.Fields("sconto3").Value = CdblX(sconto3.Text)
                        rsArt.Fields("sconto4").Value = CdblX(sconto4.Text)
                        rsArt.Fields("um").Value = rsArticolo.Fields("um1").Value
                        rsArt.Fields("aliquota").Value = rsArticolo.Fields("codiceiva").Value
                        rsArt.Fields("taglia").Value = rigaTaglia.Cells("taglia").Value
                        rsArt.Fields("lotto").Value = lotto.Text
                        rsArt.Fields("provvigione").Value = CdblX(Provvigione.Text)
                        rsArt.Fields("colli").Value = CdblX(colli.Text)
                        rsArt.Fields("codfornitoreda").Value = CdblX(codfornitoreda.Text)

                        rsArt.Update()
                        ' rsArt is closed after each size so the next size can open its own row.
                        rsArt.Close()

                        ' Only when the parent form is editing the articles of an existing
                        ' document: the row is copied into that document's fatturearticoli, and
                        ' storico and stock follow when the document has already discharged the
                        ' store.
                        If myformfrmArticoloscarico.FlagDaModificaArticoliDocumento Then
                            IdPosVenditaCollegata = MaxIdPosDettaglioTaglie

                            rsVenditaCopia.Open("select * from vendite where idpos=" & IdPosVenditaCollegata, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                            ' The one-row query only gives an updatable recordset with the table's
                            ' fields for AddNew; CopiaRecord then fills the new row from the
                            ' vendite row.
                            lfatturearticoli.Open("select * from fatturearticoli limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                            lfatturearticoli.AddNew()
                            CopiaRecord(rsVenditaCopia, lfatturearticoli)
                            lfatturearticoli.Fields("numrecdati").Value = myformfrmArticoloscarico.iddocumentofatturedati
                            lfatturearticoli.Update()
                            lfatturearticoli.Close()
                            rsVenditaCopia.Close()

                            Dim idfatturearticoli As Integer = 0
                            If idfatturearticoli = 0 Then
                                ' The new detail's id is taken as the highest idpos in
                                ' fatturearticoli, which is the row just added only if no other
                                ' insert came in between.
                                lfatturearticoli.Open("select * from fatturearticoli order by idpos desc  limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                idfatturearticoli = lfatturearticoli.Fields("idpos").Value
                                lfatturearticoli.Close()
                            End If

                            lfatturedati.Open("select * from fattureDATI where idnumber=" & myformfrmArticoloscarico.iddocumentofatturedati, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                            ' The same recordset is reopened on the article, to read its cost and
                            ' VAT code for the storico row.
                            lfatturearticoli.Open("select * from magazz where id=" & CdblX(idarticolo.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                            ' When the document has already discharged the store, this new line
                            ' must also enter storico and reduce stock, or the document and the
                            ' stock would disagree.
                            If myformfrmArticoloscarico.FlagScaricoMagazzinoAvvennuto Then
                                Dim idStorico As Long
                                ' Same pattern as the vendite row: an existing storico row is
                                ' taken by id and filled by the update below.
                                idStorico = RecordVuotoMysql("storico", Conn, "idnum", 0)

                                Dim sqlStorico As String
                                ' Every piece begins with a comma; Substring(1) drops the first
                                ' one to make a valid SET list.
                                sqlStorico = ""
                                sqlStorico &= ",tipomov = " & lfatturedati.Fields("Causaletrasporto").Value
                                sqlStorico &= ",codclifor=" & lfatturedati.Fields("codcliente").Value
                                sqlStorico &= ",tipodocumento='" & Rp(lfatturedati.Fields("dizione").Value & "") & "'"
                                ' The document date is turned into text and parsed with
                                ' str_to_date, so it must come out in day/month/year order.
                                sqlStorico &= ",DATA =str_to_date('" & lfatturedati.Fields("datadoc").Value & "','%d/%m/%Y')"
                                sqlStorico &= ",DATAdoc =str_to_date('" & lfatturedati.Fields("datadoc").Value & "','%d/%m/%Y')"
                                sqlStorico &= ",numerodoc ='" & Rp(lfatturedati.Fields("nfattura_completo").Value & "") & "'"
                                sqlStorico &= ",magazzino = " & MagazzinoMain
                                sqlStorico &= ",orario='" & adessorovescio() & "'"
                                ' The sign -1 marks a sale; the lot balance and the lists of sales
                                ' and loads read storico by this sign.
                                sqlStorico &= ",segno= -1"
                                sqlStorico &= ",IDARTICOLO = " & CdblX(idarticolo.Text)
                                sqlStorico &= ",codice='" & Rp(CODICE.Text) & "'"
                                sqlStorico &= ",DESCRIZIONE='" & Rp(descrizione.Text) & "'"
                                sqlStorico &= ",UM='" & Rp(UM1.Text) & "'"
                                sqlStorico &= ",lotto='" & Rp(lotto.Text) & "'"
                                sqlStorico &= ",taglia='" & Rp(rigaTaglia.Cells("taglia").Value & "") & "'"
                                sqlStorico &= ",quantita=" & RValuta(CdblX(CdblX(rigaTaglia.Cells("qu").Value)))
                                ' Same compounding of the four discounts as the price-limit check.
                                sqlStorico &= ",prezzou=" & RValuta(CdblX(prezzo.Text) * (1 - CdblX(sconto1.Text) / 100) * (1 - CdblX(sconto2.Text) / 100) * (1 - CdblX(sconto3.Text) / 100) * (1 - CdblX(sconto4.Text) / 100))
                                sqlStorico &= ",prezzononscontato=" & RValuta(CdblX(prezzo.Text))
                                sqlStorico &= ",costou=" & RValuta(lfatturearticoli.Fields("costo").Value)
                                sqlStorico &= ",aliquotaiva =" & lfatturearticoli.Fields("codiceiva").Value
                                sqlStorico &= ",codfornitoreda=" & RValuta(CdblX(codfornitoreda.Text))
                                sqlStorico &= ",idfatturearticoli = " & idfatturearticoli
                                sqlStorico &= ",IdNumberFattura =" & myformfrmArticoloscarico.iddocumentofatturedati

                                Conn.Execute("update storico set " & sqlStorico.Substring(1) & " where idnum=" & idStorico)
                                ' The column is chosen by concatenation: MagazzinoMain 1 gives
                                ' esistenza1 = esistenza1 - quantity.
                                Conn.Execute("update magazz set esistenza" & MagazzinoMain & "=esistenza" & MagazzinoMain & " - " & RValuta(CdblX(CdblX(rigaTaglia.Cells("qu").Value))) & "  where id=" & CdblX(idarticolo.Text))
                                ' The size's own stock falls by the same amount, matched on
                                ' article and size text.
                                Conn.Execute("update magazztaglie set quantita=quantita - " & RValuta(CdblX(CdblX(rigaTaglia.Cells("qu").Value))) & "  where idarticolo=" & CdblX(idarticolo.Text) & " and taglia='" & Rp(rigaTaglia.Cells("taglia").Value & "") & "'")
                                ' Links the vendite row to the detail row, so the sale line and
                                ' the document line point at each other.
                                Conn.Execute("update vendite set iddocumentofatturearticoli=" & idfatturearticoli & " where idpos=" & IdPosVenditaCollegata)
                            End If
                            lfatturearticoli.Close()
                            lfatturedati.Close()
                        End If

                        ' Each size row is handed to the parent grid by its idpos as soon as it is
                        ' written.
                        myformfrmArticoloscarico.ScriviRigaGrigliaVendita(True, Nothing, MaxIdPosDettaglioTaglie, False)

                    End If
                End If

            Next

            ' This path closes without resetting the parent's NPrezzo, unlike the path below.
            Me.Close()
        Else

            Dim PrezzoTotale As Decimal
            PrezzoTotale = CdblX(prezzo.Text) * (1 - Val(sconto1.Text) / 100) * (1 - Val(sconto2.Text) / 100) * (1 - Val(sconto3.Text) / 100) * (1 - Val(sconto4.Text) / 100)

            ' Zero and negative quantities land here too; Cancel puts the cursor back in the
            ' quantity.
            If CdblX(quantità.Text) < 0.01 Then
                If MsgBox("Quantità da attenzionare. Continuare?", MsgBoxStyle.OkCancel + MsgBoxStyle.Critical) = MsgBoxResult.Cancel Then
                    quantità.Focus()
                    Exit Sub
                End If
            End If

            ' Above 999999 there is no way past: the handler stops.
            If CdblX(quantità.Text) > 999999 Then
                MsgBox("Quantità errata", MsgBoxStyle.Critical)
                quantità.Focus()
                Exit Sub
            End If
            If CdblX(prezzo.Text) > 999999 Then
                MsgBox("Prezzo errata", MsgBoxStyle.Critical)
                prezzo.Focus()
                Exit Sub
            End If

            ' A zero price prompts only when Checkprezzovendita is set; a zero quantity prompts
            ' whatever the parameter.
            If CdblX(quantità.Text) = 0 Or (CdblX(prezzo.Text) = 0 And Parametri.Fields("Checkprezzovendita").Value) Then
                If MsgBox("Quantità o prezzo da attenzionare", MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question) = MsgBoxResult.Cancel Then
                    quantità.Focus()
                    Exit Sub
                End If
            End If

            ' Reached only when the size quantities add to zero: with sizes managed and a grid of
            ' sizes, one size must be chosen in the box.
            If (grigliataglie.RowCount > 0 And taglia.Text = "") And Parametri.Fields("gestionetaglia").Value Then
                MsgBox("Indicare la Taglia/Colore ", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' Compares with the stock shown in the box, that is Esistenza1 as it was loaded.
            If CdblX(quantità.Text) > CdblX(esistenza1.Text) And Parametri.Fields("CheckEsistenza").Value Then
                If MsgBox("Quantità insufficiente in magazzino. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' Only a warning: stock 10, quantity 8 and a minimum of 3 give 2 < 3, and the sale
            ' goes on.
            If rsArticolo.Fields("esistenza1").Value - CdblX(quantità.Text) < rsArticolo.Fields("scortaminima").Value And Parametri.Fields("Checkscortaminima").Value Then
                MsgBox("Scorta minima raggiunta", MsgBoxStyle.Exclamation)
            End If

            ' The serials to use: the single box first, then each non-blank grid value that
            ' differs from it. Repeats within the grid are kept.
            Dim lNS As List(Of String) = New List(Of String)

            If Numeroseriale.Text <> "" Then
                lNS.Add(Numeroseriale.Text)
            End If

            For Each rigas As DataGridViewRow In griglianumeroseriale.Rows
                If Not IsNothing(rigas) Then
                    If Not IsNothing(rigas.Cells(0).Value) Then
                        If rigas.Cells(0).Value.ToString.Trim <> "" And rigas.Cells(0).Value.ToString.Trim <> Numeroseriale.Text Then
                            lNS.Add(rigas.Cells(0).Value.ToString.Trim)
                        End If
                    End If
                End If
            Next

            ' The count check applies only when both the global parameter and the article ask for
            ' serials.
            If ParametriObjB.RichiestaNumeroSeriale And rsArticolo.Fields("richiestanumeroseriale").Value Then
                ' Three serials for a quantity of 3 pass; any other count asks first.
                If Not lNS.Count = CdblX(quantità.Text) Then
                    If MsgBox("Numero seriali insufficienti per quantità scarico. Continuare?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                        Numeroseriale.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' Guarantees an item at index 0 for the first piece when no serial was given.
            If lNS.Count = 0 Then lNS.Add("")
            Dim quantitatoIterare As Single
            Dim iterationsQuantita As Integer

            ' Without serials there is one pass for the whole quantity. With serials required,
            ' quantity 3 becomes 3 passes of quantity 1, each with its own serial.
            quantitatoIterare = CdblX(quantità.Text)
            iterationsQuantita = 1
            If ParametriObjB.RichiestaNumeroSeriale And rsArticolo.Fields("richiestanumeroseriale").Value Then
                quantitatoIterare = 1
                iterationsQuantita = CdblX(quantità.Text)
            End If

            For nPezzo As Integer = 1 To iterationsQuantita
                Dim prezzoNuovoPFU As Decimal = 0
                ' The article's own PFU amount comes first; only when it is 0 does the price of
                ' the article whose code is in pfu stand in.
                prezzoNuovoPFU = newart.PFUVALORE

                Dim qat As New Welvovik0.Magazz
                Dim pfu = From x In ctx.Magazzs Where x.Codice = newart.pfu
                ' qat starts as a new, empty Magazz. It changes only when a pfu code is set,
                ' and stays empty if no article matches that code.
                If Not newart.pfu = "" Then qat = If(pfu.FirstOrDefault, qat)

                If prezzoNuovoPFU = 0 Then
                    If Not qat Is Nothing Then
                        prezzoNuovoPFU = qat.Prezzo1
                    End If
                End If

                Dim desc As String
                ' A tyre label is added to the description when etic_co_carburante is not blank.
                desc = rsArticolo.Fields("descrizione").Value

                If Not rsArticolo.BOF Then
                    If Not rsArticolo.Fields("etic_co_carburante").Value.ToString.Trim = "" Then
                        desc &= vbCrLf & "Etichettatura pneumatico: Consumo carburante " & rsArticolo.Fields("etic_co_carburante").Value & "; Aderenza sul bagnato " & rsArticolo.Fields("etic_ad_bagnato").Value & "; Rumore esterno del rotolamento " & rsArticolo.Fields("etic_rumore").Value & "dB"
                    End If
                End If

                Dim obj As Welvovik0.Vendita = New Welvovik0.Vendita With {
                    .TipoOperazione = 1,
                    .IdArticolo = rsArticolo.Fields("id").Value,
                    .Codice = rsArticolo.Fields("codice").Value,
                    .Descrizione = desc,
                    .SottoCassaN = Sottocassan,
                    .Cassan = Cassan,
                    .Quantità = CDec(quantitatoIterare),
                    .NumeroSeriale = If((nPezzo <= lNS.Count), lNS(nPezzo - 1), ""),
                    .Quantità2 = CDec(CdblX(quantità2.Text))
                }

                Dim newprezzo As Decimal
                Dim maxprezzo As Decimal
                Dim costou As Decimal
                ' The PFU amount is taken out of the typed price because it goes on a line of its
                ' own: 105 with a PFU of 5 gives a line at 100 plus a PFU line at 5.
                newprezzo = CDec(CdblX(prezzo.Text) - prezzoNuovoPFU)

                maxprezzo = rsArticolo.Fields("prezzo1").Value - prezzoNuovoPFU
                costou = rsArticolo.Fields("costo").Value

                ' Applica prezzo Fidelity Eventuale - aggiunto anche controllo che prezzo fidelty sia inferiore al prezzo 1
                If myformfrmArticoloscarico.fidelity.Visible And rsArticolo.Fields("prezzofidelity").Value > 0 And rsArticolo.Fields("prezzofidelity").Value < rsArticolo.Fields("prezzo1").Value Then
                    newprezzo = rsArticolo.Fields("prezzofidelity").Value
                End If
                ' Applica prezzo minimo a prezzo 1 se minore
                If rsArticolo.Fields("prezzointero").Value <> 0 And rsArticolo.Fields("prezzointero").Value > newprezzo Then
                    maxprezzo = rsArticolo.Fields("prezzointero").Value
                End If

                obj.Prezzo_Unitario = newprezzo
                obj.Prezzointero = maxprezzo
                obj.Costo = mycosto
                obj.Sconto1 = CDec(CdblX(sconto1.Text))
                obj.Sconto2 = CDec(CdblX(sconto2.Text))
                obj.Sconto3 = CDec(CdblX(sconto3.Text))
                obj.Sconto4 = CDec(CdblX(sconto4.Text))
                obj.UM = rsArticolo.Fields("um1").Value
                obj.Aliquota = rsArticolo.Fields("codiceiva").Value
                obj.Taglia = taglia.Text
                obj.Lotto = lotto.Text
                obj.Provvigione = CDec(CdblX(Provvigione.Text))
                obj.Colli = CInt(CdblX(colli.Text))
                obj.CodFornitoreDa = CInt(CdblX(codfornitoreda.Text))

                ' The barcode, when this PC asks for it, overrides the piece's serial.
                If LeggiValoredefault("CodiceABarreInGrigliaScarico", IdentificativoPc) = "SI" Then
                    obj.NumeroSeriale = rsArticolo.Fields("codicebarre").Value
                End If

                ' A box that does not parse as a date leaves the expiry unset.
                If IsDate(Scadenza.Text) Then
                    obj.datascadenza = CDate(Scadenza.Text)
                End If

                ' IdPos is assigned by SaveChanges, so the save must come before the grid call and
                ' the link that read it.
                ctx.Venditas.AddOrUpdate(obj)
                ctx.SaveChanges()

                myformfrmArticoloscarico.ScriviRigaGrigliaVendita(True, Nothing, obj.IdPos, False)

                Dim objpfu As Welvovik0.Vendita
                ' A PFU line is written only when there is a PFU amount; it takes id, code, unit
                ' and VAT from qat and the same quantity as the piece.
                If prezzoNuovoPFU <> 0 Then
                    objpfu = New Welvovik0.Vendita()
                    objpfu.IdArticolo = qat.Id
                    objpfu.TipoOperazione = 1
                    objpfu.Cassan = Cassan
                    objpfu.SottoCassaN = Sottocassan
                    objpfu.Codice = qat.Codice
                    objpfu.Descrizione = qat.Descrizione & vbCrLf & "Categoria PFU: " & rsArticolo.Fields("specificapfu").Value
                    objpfu.Quantità = CDec(quantitatoIterare)
                    objpfu.Prezzo_Unitario = prezzoNuovoPFU
                    objpfu.UM = qat.UM1
                    objpfu.Aliquota = qat.CodiceIva
                    ctx.Venditas.AddOrUpdate(objpfu)
                    ctx.SaveChanges()

                    ' The article line reaches the parent grid first, then its PFU line.
                    myformfrmArticoloscarico.ScriviRigaGrigliaVendita(True, Nothing, objpfu.IdPos, False)
                End If

                IdPosVenditaCollegata = obj.IdPos

                If myformfrmArticoloscarico.FlagDaModificaArticoliDocumento Then

                    ' The JSON round trip copies every property whose name Vendita and FatturaDett
                    ' share; Idpos is zeroed so a new detail row is added, and NumRecdati ties it
                    ' to the document.
                    Dim objj As FatturaDett = JsonConvert.DeserializeObject(Of FatturaDett)(JsonConvert.SerializeObject(obj))
                    objj.Idpos = 0
                    objj.NumRecdati = CInt(myformfrmArticoloscarico.iddocumentofatturedati)

                    ctx.FatturaDetts.AddOrUpdate(objj)
                    ctx.SaveChanges()

                    ' The id of the article's detail, not the PFU's, is the one storico and
                    ' vendite are linked to.
                    Dim idfatturearticoli As Integer = objj.Idpos

                    ' The PFU line gets its own detail row in the document but no storico row or
                    ' stock change.
                    If objpfu IsNot Nothing Then
                        objj = JsonConvert.DeserializeObject(Of FatturaDett)(JsonConvert.SerializeObject(objpfu))
                        objj.Idpos = 0
                        objj.NumRecdati = CInt(myformfrmArticoloscarico.iddocumentofatturedati)

                        ctx.FatturaDetts.AddOrUpdate(objj)
                        ctx.SaveChanges()
                    End If

                    Dim fat = (From x In ctx.Fatturas Where x.idnumber = myformfrmArticoloscarico.iddocumentofatturedati).FirstOrDefault

                    If myformfrmArticoloscarico.FlagScaricoMagazzinoAvvennuto Then
                        Dim objStorico As Welvovik0.Storico = New Welvovik0.Storico()
                        ' The movement type comes from the document's transport causal, not a
                        ' fixed sale type.
                        objStorico.Tipomov = fat.CausaleTrasportoInt
                        objStorico.CodCliFor = fat.codcliente
                        objStorico.tipodocumento = fat.dizione
                        objStorico.data = fat.Datadoc
                        objStorico.Datadoc = fat.Datadoc
                        objStorico.numerodoc = fat.nfattura_completo
                        objStorico.magazzino = MagazzinoMain
                        objStorico.orario = Now()
                        objStorico.segno = -1 ' sempre scarico
                        objStorico.IdArticolo = CdblX(idarticolo.Text)
                        objStorico.codice = CODICE.Text
                        objStorico.descrizione = descrizione.Text
                        objStorico.um = UM1.Text
                        objStorico.Lotto = lotto.Text
                        objStorico.Taglia = taglia.Text
                        ' One storico row per pass, so with serials each piece has its own
                        ' movement of quantity 1.
                        objStorico.quantita = CDec(quantitatoIterare)
                        objStorico.prezzou = CDec(CdblX(prezzo.Text) * (1 - CdblX(sconto1.Text) / 100) * (1 - CdblX(sconto2.Text) / 100) * (1 - CdblX(sconto3.Text) / 100) * (1 - CdblX(sconto4.Text) / 100))
                        objStorico.prezzoNonScontato = CDec(CdblX(prezzo.Text))
                        objStorico.costou = rsArticolo.Fields("costo").Value
                        objStorico.aliquotaiva = rsArticolo.Fields("codiceiva").Value
                        objStorico.codfornitoreda = CInt(CdblX(codfornitoreda.Text))
                        objStorico.idfatturearticoli = idfatturearticoli
                        objStorico.IdNumberFattura = CInt(myformfrmArticoloscarico.iddocumentofatturedati)

                        objStorico.nomeutente = nomeutente
                        ctx.Storicos.AddOrUpdate(objStorico)
                        ctx.SaveChanges()
                        ' Same stock and size decrements as the size path, by the quantity of this
                        ' pass.
                        Conn.Execute("update magazz set esistenza" & MagazzinoMain & "=esistenza" & MagazzinoMain & " - " & RValuta(CDec(quantitatoIterare)) & "  where id=" & CdblX(idarticolo.Text))
                        Conn.Execute("update magazztaglie set quantita=quantita - " & RValuta(CDec(quantitatoIterare)) & "  where idarticolo=" & CdblX(idarticolo.Text) & " and taglia='" & Rp(taglia.Text) & "'")
                        Conn.Execute("update vendite set iddocumentofatturearticoli=" & idfatturearticoli & " where idpos=" & IdPosVenditaCollegata)

                        ' AGGIORNAMENTO DELLA GRIGLIA FATTUREARTICOLI
                        myformfrmArticoloscarico.griglia.Rows(myformfrmArticoloscarico.griglia.Rows.Count - 2).Cells("iddocumentofatturearticoli").Value = idfatturearticoli
                    End If
                End If

                ' A consumption tax adds a line of the article coded in the box, quantity = pass
                ' quantity × amount per unit: 3 × 0.5 gives 1.5.
                If Not CdblX(quantitaperimpostadiconsumo.Text) = 0 Then
                    If Not codicearticoloimpostadiconsumo.Text = "" Then
                        rsArtConsumo.Open("Select * from magazz where codice='" & Rp(codicearticoloimpostadiconsumo.Text) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                        If Not rsArtConsumo.BOF Then
                            ' A 22 rate gives a multiplier of 1.22.
                            Dim multiplierIva As Single = CercaCodiceIva(Nulloto0(rsArtConsumo.Fields("CODICEIVA").Value)) / 100 + 1
                            obj = New Welvovik0.Vendita With {
                                .TipoOperazione = 1,
                                .IdArticolo = rsArtConsumo.Fields("id").Value,
                                .Codice = rsArtConsumo.Fields("codice").Value,
                                .Descrizione = rsArtConsumo.Fields("descrizione").Value,
                                .SottoCassaN = Sottocassan,
                                .Cassan = Cassan,
                                .Quantità = CDec(quantitatoIterare * CdblX(quantitaperimpostadiconsumo.Text)),
                                .Quantità2 = CDec(0)}
                            ' With VAT charged on top, a Prezzo1 of 12.2 becomes 12.2 / 1.22 = 10;
                            ' otherwise Prezzo1 is used as stored.
                            If Parametri.Fields("trattamentoivaadebito").Value = 0 Then obj.Prezzo_Unitario = rsArtConsumo.Fields("prezzo1").Value Else obj.Prezzo_Unitario = rsArtConsumo.Fields("prezzo1").Value / multiplierIva

                            obj.Costo = rsArtConsumo.Fields("costo").Value
                            obj.Sconto1 = CDec(0)
                            obj.Sconto2 = CDec(0)
                            obj.Sconto3 = CDec(0)
                            obj.Sconto4 = CDec(0)
                            obj.UM = rsArtConsumo.Fields("um1").Value
                            obj.Aliquota = rsArtConsumo.Fields("codiceiva").Value

                            ctx.Venditas.AddOrUpdate(obj)
                            ctx.SaveChanges()
                            myformfrmArticoloscarico.ScriviRigaGrigliaVendita(True, Nothing, obj.IdPos, False)

                        End If
                        ' Closed on every pass so the next pass can open it again.
                        rsArtConsumo.Close()
                    End If
                End If
            Next nPezzo

            rsArticolo.Close()

            ' After all passes, the same recordset is reused to read the articles linked to this
            ' one; the left join keeps a link whose code matches no article.
            rsArticolo.Open("Select magazzarticolicollegati.*,magazz.descrizione from magazzarticolicollegati left join magazz on magazz.codice=magazzarticolicollegati.codice where idarticolo=" & CdblX(idarticolo.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rsArticolo.BOF Then
                Dim varStrArticoliCollegati As String = "Articoli collegati: "
                Do Until rsArticolo.EOF

                    ' Each linked article adds a line "code - description" to one message.
                    varStrArticoliCollegati &= vbCrLf & rsArticolo.Fields("codice").Value & " - " & rsArticolo.Fields("Descrizione").Value

                    rsArticolo.MoveNext()
                Loop
                MsgBox(varStrArticoliCollegati, MsgBoxStyle.Information)
            End If

            rsArticolo.Close()
            Me.Close()
            ' Code after Close still runs in this handler, so the parent's level is set back after
            ' the dialog is gone.
            myformfrmArticoloscarico.NPrezzo.Text = CdblX(livelloLista)

        End If

    End Sub

    ''' <summary>
    ''' Ultime vendite / Ultimi carichi: the article's latest movements of that sign (storico, -1
    ''' sales, +1 loads) in FrmElenco; a double click there opens the movement (Flag "storico").
    ''' </summary>
    Private Sub ElencoMovimentiArticolo(segno As Integer, titolo As String)
        ' Rows come from storico filtered by article and sign, at most 50, newest first and then
        ' by idnum; the hidden first column carries idnum for the "storico" flag.
        Dim f As New FrmElenco
        f.Flag = "storico"
        f.Text = titolo & " " & CODICE.Text & " " & descrizione.Text
        f.griglia.ColumnCount = 8
        Dim intestazioni() As String = {"Id", "Data", "Documento", "Numero", "Cliente/Fornitore", "Quantità", "Prezzo", "Costo"}
        For i As Integer = 0 To 7
            f.griglia.Columns(i).HeaderText = intestazioni(i)
        Next
        f.griglia.Columns(0).Visible = False
        Dim rs As New ADODB.Recordset
        ' The left join keeps a movement whose customer or supplier code is unknown, with an empty
        ' name.
        rs.Open("select storico.idnum, storico.data, storico.tipodocumento, storico.numerodoc, clienti.ragione, storico.quantita, storico.prezzou, storico.costou from storico left join clienti on clienti.codice=storico.codclifor where storico.idarticolo=" & CdblX(idarticolo.Text) & " and storico.segno=" & segno & " order by storico.data desc, storico.idnum desc limit 50", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Do Until rs.EOF
            f.griglia.Rows.Add(rs.Fields("idnum").Value, Format(rs.Fields("data").Value, "d"), NullotoVuoto(rs.Fields("tipodocumento").Value), NullotoVuoto(rs.Fields("numerodoc").Value), NullotoVuoto(rs.Fields("ragione").Value), Format(Nulloto0(rs.Fields("quantita").Value), "0.###"), Format(Nulloto0(rs.Fields("prezzou").Value), SFormatop), Format(Nulloto0(rs.Fields("costou").Value), SFormatop))
            rs.MoveNext()
        Loop
        rs.Close()
        ' Modal: the dialog is disposed only after the user closes it.
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ElencoMovimentiArticolo(-1, "Ultime vendite")
    End Sub

    Private Sub Btn_ultimiacquisti_Click(sender As Object, e As EventArgs) Handles Btn_ultimiacquisti.Click
        ElencoMovimentiArticolo(1, "Ultimi carichi")
    End Sub

    ''' <summary>"C" beside the four discounts clears them.</summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        sconto1.Text = ""
        sconto2.Text = ""
        sconto3.Text = ""
        sconto4.Text = ""
    End Sub

    ''' <summary>
    ''' The article's lots that still hold stock (loads minus sales in storico), the earliest
    ''' expiry first.
    ''' </summary>
    Private Function LottiDisponibili() As ADODB.Recordset
        Dim rs As New ADODB.Recordset
        ' Each lot's balance is the signed sum of its movements, so a lot loaded with 10 and sold
        ' 4 shows 6, and a sold-out lot drops out. Lots without an expiry sort first, as MySQL
        ' puts NULL first in ascending order. The caller must close the recordset.
        rs.Open("select lotto, max(datascadenza) as scadenza, sum(quantita*segno) as quantita from storico where idarticolo=" & CdblX(idarticolo.Text) & " and lotto<>'' group by lotto having sum(quantita*segno)>0 order by max(datascadenza), lotto", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Return rs
    End Function

    ''' <summary>Lotti: shows the lots with stock in the grid beside the sizes; a double click takes one.</summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The grid is rebuilt on every click, so it always shows current balances.
        griglialotti.Rows.Clear()
        griglialotti.ColumnCount = 3
        griglialotti.Columns(0).Name = "lotto"
        griglialotti.Columns(1).Name = "scadenza"
        griglialotti.Columns(2).Name = "quantita"
        griglialotti.Columns(0).HeaderText = "Lotto"
        griglialotti.Columns(1).HeaderText = "Scadenza"
        griglialotti.Columns(2).HeaderText = "Quantità"
        Dim rs = LottiDisponibili()
        Do Until rs.EOF
            ' A lot with no expiry shows a blank date.
            griglialotti.Rows.Add(rs.Fields("lotto").Value, If(IsDBNull(rs.Fields("scadenza").Value), "", Format(rs.Fields("scadenza").Value, "d")), Format(Nulloto0(rs.Fields("quantita").Value), "0.###"))
            rs.MoveNext()
        Loop
        rs.Close()
        griglialotti.Visible = True
        LeggilarghezzaColonne(griglialotti)
    End Sub

    ''' <summary>The button beside the article data takes the first lot with stock (earliest expiry).</summary>
    Private Sub btn_primodisponibile_Click(sender As Object, e As EventArgs) Handles btn_primodisponibile.Click
        Dim rs = LottiDisponibili()
        ' Only the first lot is taken; with no lot in stock the boxes are left as they are.
        If Not rs.EOF Then
            lotto.Text = rs.Fields("lotto").Value
            If Not IsDBNull(rs.Fields("scadenza").Value) Then Scadenza.Text = Format(rs.Fields("scadenza").Value, "d")
        End If
        rs.Close()
    End Sub

    Private Sub griglialotti_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglialotti.CellDoubleClick, griglialotti.CellContentClick
        ' A click on the header row (index -1) takes nothing.
        If e.RowIndex < 0 Then Exit Sub
        lotto.Text = Convert.ToString(griglialotti.Rows(e.RowIndex).Cells("lotto").Value)
        Scadenza.Text = Convert.ToString(griglialotti.Rows(e.RowIndex).Cells("scadenza").Value)
    End Sub

    Private Sub griglialotti_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles griglialotti.CellMouseDown

    End Sub

    Private Sub griglialotti_MouseDown(sender As Object, e As MouseEventArgs) Handles griglialotti.MouseDown

    End Sub

    Private Sub griglie_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglialotti.ColumnWidthChanged, griglianumeroseriale.ColumnWidthChanged, grigliataglie.ColumnWidthChanged
        ' Only the widths the user gives, not those set while the grid is filled.
        If Me.Visible Then ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub CODICE_Click(sender As Object, e As EventArgs) Handles CODICE.Click, idarticolo.Click, disponibilità.Click, scaffale.Click, lblcodicebarre.Click, PictureBox1.Click

    End Sub

    Private Sub CODICE_TextChanged(sender As Object, e As EventArgs) Handles CODICE.TextChanged, disponibilità.TextChanged, prezzo.TextChanged, prezzo3IE.TextChanged, quantità.TextChanged, Numeroseriale.TextChanged

    End Sub

    Private Sub GroupBoxPrezzi_Enter(sender As Object, e As EventArgs) Handles GroupBoxPrezzi.Enter, grigliataglie.Enter

    End Sub

    Private Sub scaffale_LostFocus(sender As Object, e As EventArgs) Handles scaffale.LostFocus, codicebarre.LostFocus

    End Sub

    Private Sub lblcodicebarre_DoubleClick(sender As Object, e As EventArgs) Handles lblcodicebarre.DoubleClick

    End Sub

    Private Sub griglianumeroseriale_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglianumeroseriale.CellContentClick, grigliataglie.CellContentClick

    End Sub

    ''' <summary>
    ''' Numero seriale (F2), or a double click: the serials loaded for this article (storico, +1),
    ''' in the program's list of values.
    ''' </summary>
    Private Sub Numeroseriale_KeyDown(sender As Object, e As KeyEventArgs) Handles Numeroseriale.KeyDown
        ' Only F2 opens the list; the box is passed as sender so the value picked fills it, and
        ' the filter keeps serials loaded (sign 1) for this article.
        If e.KeyCode = Keys.F2 Then TabellaDistinct(sender, "storico", "numeroseriale", True, " and idarticolo=" & CdblX(idarticolo.Text) & " and segno=1 and numeroseriale<>''", "")
    End Sub

    Private Sub Numeroseriale_DoubleClick(sender As Object, e As EventArgs) Handles Numeroseriale.DoubleClick
        ' A double click runs the same lookup as F2.
        Numeroseriale_KeyDown(sender, New KeyEventArgs(Keys.F2))
    End Sub

    ''' <summary>A serial typed in the list of serials sets the quantity to the serials given.</summary>
    Private Sub griglianumeroseriale_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles griglianumeroseriale.CellEndEdit
        ' Blank rows, the empty new row included, are not counted. With "A1" in the box and "A1",
        ' "B2" in the grid, n is 1 here and 2 below.
        Dim n As Integer = griglianumeroseriale.Rows.Cast(Of DataGridViewRow).Count(Function(r) Convert.ToString(r.Cells(0).Value).Trim <> "" And Convert.ToString(r.Cells(0).Value).Trim <> Numeroseriale.Text)
        If Numeroseriale.Text <> "" Then n += 1
        ' With no serial at all the quantity is left as typed.
        If n > 0 Then quantità.Text = n
    End Sub

    ''' <summary>A size chosen in the grid of sizes goes into Colore/Taglia.</summary>
    Private Sub grigliataglie_SelectionChanged(sender As Object, e As EventArgs) Handles grigliataglie.SelectionChanged, grigliataglie.Click
        ' Exits when no row is current or the grid has no "taglia" column.
        If grigliataglie.CurrentRow Is Nothing Or Not grigliataglie.Columns.Contains("taglia") Then Exit Sub
        taglia.Text = Convert.ToString(grigliataglie.CurrentRow.Cells("taglia").Value)
    End Sub

    ''' <summary>"/" beside the price: the amount typed is the line's total, divided by the quantity.</summary>
    Private Sub btn_dividi_Click(sender As Object, e As EventArgs) Handles btn_dividi.Click
        ' A zero quantity would divide by zero, so the price is left alone; 90 with quantity 3
        ' gives 30.
        If CdblX(quantità.Text) = 0 Then Exit Sub
        prezzo.Text = Format(CdblX(prezzo.Text) / CdblX(quantità.Text), SFormatop)
    End Sub

    ''' <summary>Da ordinare: puts the article, with the quantity of the line, in the reorder list.</summary>
    Private Sub btn_inserisciinordine_Click(sender As Object, e As EventArgs) Handles btn_inserisciinordine.Click
        ' A zero quantity is sent as 1; the first item of the result picks the icon and the second
        ' is the message.
        Dim r As Tuple(Of Boolean, String) = InserisciinDaOrdinare(CInt(CdblX(idarticolo.Text)), CDec(If(CdblX(quantità.Text) = 0, 1, CdblX(quantità.Text))))
        MsgBox(r.Item2, If(r.Item1, MsgBoxStyle.Information, MsgBoxStyle.Critical))
    End Sub

    ''' <summary>Scheda articolo (F4): the article's card.</summary>
    Private Sub btn_schedaarticolo_Click(sender As Object, e As EventArgs) Handles btn_schedaarticolo.Click
        Dim f As New FrmArticolo
        f.id.Text = CdblX(idarticolo.Text)
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>Cod. fornitore da: the supplier's name beside it, as the customer codes of the program.</summary>
    Private Sub codfornitoreda_TextChanged(sender As Object, e As EventArgs) Handles codfornitoreda.TextChanged
        IdClienteModifica(sender, ragioneCli)
    End Sub

    ''' <summary>The barcode drawn under the article's buttons.</summary>
    Private Sub codicebarre_TextChanged(sender As Object, e As EventArgs) Handles codicebarre.TextChanged
        ' The guard covers text changes raised before the picture box exists.
        If Pic_codicebarre Is Nothing Then Exit Sub
        Pic_codicebarre.Image = Nothing
        If codicebarre.Text.Trim = "" Then Exit Sub
        Try
            ' PureBarcode draws the bars without the text under them. Any error from the writer is
            ' swallowed, leaving the picture empty.
            Dim w As New ZXing.BarcodeWriter With {.Format = ZXing.BarcodeFormat.CODE_128}
            w.Options = New ZXing.Common.EncodingOptions With {.Width = Pic_codicebarre.Width, .Height = Pic_codicebarre.Height, .PureBarcode = True}
            Pic_codicebarre.Image = New Bitmap(w.Write(codicebarre.Text.Trim))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>A double click on the picture opens the article's document (docum folder), as the card does.</summary>
    Private Sub PictureBox1_DoubleClick(sender As Object, e As EventArgs) Handles PictureBox1.DoubleClick
        Dim rs As New ADODB.Recordset
        rs.Open("select documentofile from magazz where id=" & CdblX(idarticolo.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then
            ' The file is opened with its associated program only when a name is set and the file
            ' exists under PercorsoArchivio\docum.
            Dim percorso As String = PercorsoArchivio & "\docum\" & NullotoVuoto(rs.Fields("documentofile").Value)
            If NullotoVuoto(rs.Fields("documentofile").Value) <> "" AndAlso IO.File.Exists(percorso) Then Process.Start(percorso)
        End If
        rs.Close()
    End Sub

    ''' <summary>The price level "1", "2", "3": a click takes the next one (F3-Cambio prezzo).</summary>
    Private Sub nPREZZO_Click(sender As Object, e As EventArgs) Handles nPREZZO.Click
        ' Cycles 1 → 2 → 3 → 1; a 4 would give 2.
        nPREZZO.Text = CStr(CInt(CdblX(nPREZZO.Text)) Mod 3 + 1)
        ' A level picked by hand is the one Ok gives back to the list.
        livelloLista = nPREZZO.Text
    End Sub

    ''' <summary>
    ''' The price level chosen puts its price (Prezzo 1/2/3) in the line's price, net of VAT when VAT
    ''' is charged on top, as the article's price is shown; a level with no price leaves it.
    ''' </summary>
    Private Sub nPREZZO_TextChanged(sender As Object, e As EventArgs) Handles nPREZZO.TextChanged
        Dim campo As TestoG = Nothing
        ' A level outside 1 to 3 leaves campo as Nothing, and the price is untouched.
        Select Case CInt(CdblX(nPREZZO.Text))
            Case 1 : campo = prezzo1
            Case 2 : campo = prezzo2
            Case 3 : campo = prezzo3
        End Select
        If campo Is Nothing OrElse CdblX(campo.Text) = 0 Then Exit Sub
        prezzo.Text = Format(PrezzoIvaEsclusa(CdblX(campo.Text)), SFormatop)
    End Sub

    ''' <summary>
    ''' Gives back the price as it is unless VAT is charged on top; then it divides by 1 plus the
    ''' article's rate read again from magazz, so 61 at 22 gives 50. An article not found keeps the
    ''' price.
    ''' </summary>
    Private Function PrezzoIvaEsclusa(pr As Decimal) As Decimal
        If Not ParametriObj.TrattamentoIvaADebito Then Return pr
        Dim rs As New ADODB.Recordset
        rs.Open("select codiceiva from magazz where id=" & CdblX(idarticolo.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.EOF Then pr = pr / (1 + CercaCodiceIva(Nulloto0(rs.Fields("codiceiva").Value)) / 100)
        rs.Close()
        Return pr
    End Function

    ''' <summary>Prezzo 1/2/3 shown again VAT excluded ("i.e.") beside each.</summary>
    Private Sub prezzo1_TextChanged(sender As Object, e As EventArgs) Handles prezzo1.TextChanged, prezzo2.TextChanged, prezzo3.TextChanged
        ' Any sender other than prezzo1 or prezzo2 maps to prezzo3IE.
        Dim ie As TestoG = If(sender Is prezzo1, prezzo1IE, If(sender Is prezzo2, prezzo2IE, prezzo3IE))
        If ie Is Nothing Then Exit Sub
        ' A zero price clears the box; each change reads the article's VAT code again.
        ie.Text = If(CdblX(sender.Text) = 0, "", Format(PrezzoIvaEsclusa(CdblX(sender.Text)), SFormatop))
    End Sub

    ''' <summary>"+" beside the PFU levy adds it to the line's price (the sale takes it out again as its own line).</summary>
    Private Sub pfu_btn_Click(sender As Object, e As EventArgs) Handles pfu_btn.Click
        ' 100 plus a PFU of 5 gives 105; Ok then subtracts the article's own PFU amount, not this
        ' box.
        prezzo.Text = Format(CdblX(prezzo.Text) + CdblX(pfu_valore.Text), SFormatop)
    End Sub

    ''' <summary>The keys of the form's foot line, from the quantity: F3 price level, F4 article card, F6 cost.</summary>
    Private Sub quantità_KeyDown(sender As Object, e As KeyEventArgs) Handles quantità.KeyDown
        Select Case e.KeyCode
            ' The handlers are called directly, as if their button had been clicked.
            Case Keys.F3 : nPREZZO_Click(nPREZZO, e)
            Case Keys.F4 : btn_schedaarticolo_Click(btn_schedaarticolo, e)
            ' Shows the cost kept when the article was loaded.
            Case Keys.F6 : MsgBox("Costo articolo: " & Format(mycosto, SFormatop), MsgBoxStyle.Information)
        End Select
    End Sub

    Private Sub quantità_KeyPress(sender As Object, e As KeyPressEventArgs) Handles quantità.KeyPress

    End Sub

    ''' <summary>
    ''' Leaving the quantity: the highest price level whose quantity (the small field beside Prezzo
    ''' 1/2/3) the quantity reaches becomes the line's price level; below them, level 1 where the
    ''' article has any (an article with none, or no quantity typed yet, keeps the level picked).
    ''' </summary>
    Private Sub quantità_LostFocus(sender As Object, e As EventArgs) Handles quantità.LostFocus
        ' Levels are tried from 3 down to 1 and the first match wins. As And binds tighter than
        ' Or, level 1 also matches when its own threshold is not reached, if any threshold is set
        ' and a quantity is typed. With thresholds 10, 50, 0, quantity 60 gives level 2 and
        ' quantity 5 gives level 1; with all thresholds 0 the level stays.
        Dim soglie() As TestoG = {prezzoquantita1, prezzoquantita2, prezzoquantita3}
        For n As Integer = 3 To 1 Step -1
            If CdblX(soglie(n - 1).Text) > 0 And CdblX(quantità.Text) >= CdblX(soglie(n - 1).Text) Or n = 1 And quantità.Text <> "" And CdblX(prezzoquantita1.Text) + CdblX(prezzoquantita2.Text) + CdblX(prezzoquantita3.Text) > 0 Then
                ' This fires nPREZZO_TextChanged, which puts that level's price in the line;
                ' livelloLista stays as it was.
                nPREZZO.Text = n
                Exit For
            End If
        Next
    End Sub
End Class
