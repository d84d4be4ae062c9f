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
    ''' Shows the article whose id the list sets: code, description, unit, stock and the price of
    ''' the active customer's price list (net of VAT when VAT is charged on top), as the flash sale
    ''' of frmArticoloscarico.Trovato takes it.
    ''' </summary>
    Private Sub idarticolo_TextChanged(sender As Object, e As EventArgs) Handles idarticolo.TextChanged
        Using db As New DBWelvovik
            Dim id As Integer = CInt(CdblX(idarticolo.Text))
            Dim art = db.Magazzs.FirstOrDefault(Function(x) x.Id = id)
            If art Is Nothing Then Exit Sub
            CODICE.Text = art.Codice
            descrizione.Text = art.Descrizione
            UM1.Text = art.UM1
            esistenza1.Text = Format(art.Esistenza1, "0.###")
            mycosto = art.Costo
            Dim cod As Integer = CInt(CdblX(myformfrmArticoloscarico?.clienteattivo.Text))
            Dim cli = db.Clientes.FirstOrDefault(Function(x) x.codice = cod)
            Dim pr As Decimal = art.Prezzo1
            If cli IsNot Nothing AndAlso cli.Listino = 2 Then pr = art.Prezzo2
            If cli IsNot Nothing AndAlso cli.Listino = 3 Then pr = art.Prezzo3
            If ParametriObj.TrattamentoIvaADebito Then pr = pr / (1 + CercaCodiceIva(art.CodiceIva) / 100)
            prezzo.Text = Format(pr, SFormatop)
            prezzo1.Text = Format(art.Prezzo1, SFormatop)
            prezzo2.Text = Format(art.Prezzo2, SFormatop)
            prezzo3.Text = Format(art.Prezzo3, SFormatop)
            If art.ultimadtve.HasValue Then DataUltima.Text = Format(art.ultimadtve.Value, "dd/MM/yyyy")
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
    ''' Stores the sold article: either one sales row per size with a quantity, or a single line
    ''' with serials, tyre levy and consumption tax. When a document is being edited, it also
    ''' adds invoice lines and, if stock was already discharged, movements and stock updates.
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

        Dim IdPosVenditaCollegata As Long = 0
        Dim ctx As New Welvovik0.DBWelvovik
        Dim newart As Welvovik0.Magazz

        Dim idArticoloCorrente As Integer = CInt(CdblX(idarticolo.Text))

        rsArticolo.Open("select * from magazz where id=" & CdblX(idarticolo.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Dim customer = From x In ctx.Magazzs Where x.Id = idArticoloCorrente
        newart = customer.FirstOrDefault

        'Applica gli sconti e verifica che il prezzo rientri tra il minimo e il massimo consentiti
        If Not TipoUtente = 1 And Mid(glchiaveutente, 20, 1) = "0" Then

            ' Price limits are checked only when TipoUtente is not 1 and character 20 of
            ' glchiaveutente is "0". Discounts compound rather than add: 100 with 10% and 5%
            ' gives 100 × 0.90 × 0.95 = 85.5, not 85.
            Dim CostoImponibileArticolo As Decimal
            CostoImponibileArticolo = CdblX(prezzo.Text)
            CostoImponibileArticolo = CostoImponibileArticolo * (1 - CdblX(sconto1.Text) / 100)
            CostoImponibileArticolo = CostoImponibileArticolo * (1 - CdblX(sconto2.Text) / 100)
            CostoImponibileArticolo = CostoImponibileArticolo * (1 - CdblX(sconto3.Text) / 100)
            CostoImponibileArticolo = CostoImponibileArticolo * (1 - CdblX(sconto4.Text) / 100)

            ' Zero price levels are skipped. For example, prezzo1 = 50, prezzo2 = 0 and
            ' prezzo3 = 40 give a lower bound of 40.
            Dim min_prezzo As Decimal = 99999999
            If rsArticolo.Fields("prezzo1").Value <> 0 Then min_prezzo = Min(min_prezzo, rsArticolo.Fields("prezzo1").Value)
            If rsArticolo.Fields("prezzo2").Value <> 0 Then min_prezzo = Min(min_prezzo, rsArticolo.Fields("prezzo2").Value)
            If rsArticolo.Fields("prezzo3").Value <> 0 Then min_prezzo = Min(min_prezzo, rsArticolo.Fields("prezzo3").Value)

            If min_prezzo <> 0 And CostoImponibileArticolo < min_prezzo Then
                MsgBox("Prezzo al di sotto del minimo consentito", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' The upper bound uses the same three levels, again skipping zeros. In the example
            ' above it is 50.
            Dim max_prezzo As Decimal = -99999999
            If rsArticolo.Fields("prezzo1").Value <> 0 Then max_prezzo = Max(max_prezzo, rsArticolo.Fields("prezzo1").Value)
            If rsArticolo.Fields("prezzo2").Value <> 0 Then max_prezzo = Max(max_prezzo, rsArticolo.Fields("prezzo2").Value)
            If rsArticolo.Fields("prezzo3").Value <> 0 Then max_prezzo = Max(max_prezzo, rsArticolo.Fields("prezzo3").Value)

            If max_prezzo <> 0 And CostoImponibileArticolo > max_prezzo Then
                MsgBox("Prezzo al di sopra del massimo consentito", MsgBoxStyle.Critical)
                Exit Sub
            End If

        End If

        ' The sum of the size quantities chooses the branch: any non-zero total writes one
        ' line per size, and zero takes the single-line path. Because the total is an Integer,
        ' each addition is rounded, and opposite quantities such as 2 and -2 also sum to zero.
        Dim Totaletaglie As Integer
        Totaletaglie = 0
        For Each rig As DataGridViewRow In grigliataglie.Rows
            If Not IsNothing(rig) Then
                Totaletaglie = Totaletaglie + CdblX(rig.Cells("qu").Value)
            End If
        Next

        If Totaletaglie <> 0 Then
            'gestione dettagli taglie
            For Each rtoId As DataGridViewRow In grigliataglie.Rows

                If Not IsNothing(rtoId) Then

                    If CdblX(rtoId.Cells("qu").Value) <> 0 Then

                        Dim MaxIdPosDettaglioTaglie As Long

                        ' The row keyed by the idpos returned by RecordVuotoMysql is opened
                        ' and filled in place.
                        MaxIdPosDettaglioTaglie = RecordVuotoMysql("Vendite", Conn, "idpos", 0)

                        rsArt.Open("Select * from vendite where idpos=" & MaxIdPosDettaglioTaglie, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                        rsArt.Fields("tipooperazione").Value = 1
                        rsArt.Fields("idarticolo").Value = rsArticolo.Fields("id").Value
                        rsArt.Fields("codice").Value = rsArticolo.Fields("codice").Value
                        rsArt.Fields("descrizione").Value = rsArticolo.Fields("descrizione").Value
                        rsArt.Fields("SottoCassaN").Value = Sottocassan
                        rsArt.Fields("cassan").Value = Cassan
                        rsArt.Fields("Quantità").Value = CdblX(rtoId.Cells("qu").Value)
                        rsArt.Fields("Numeroseriale").Value = ""
                        ' With this PC setting on, the barcode replaces the empty serial
                        ' number.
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

                        ' The undiscounted form price is stored, and the four discounts are
                        ' kept in their own columns.
                        rsArt.Fields("prezzo_unitario").Value = prezzoTaglia
                        rsArt.Fields("Prezzointero").Value = prezzoInteroTaglia
                        rsArt.Fields("costo").Value = mycosto
                        rsArt.Fields("sconto1").Value = CdblX(sconto1.Text)
                        rsArt.Fields("sconto2").Value = CdblX(sconto2.Text)
                        rsArt.Fields("sconto3").Value = CdblX(sconto3.Text)
                        rsArt.Fields("sconto4").Value = CdblX(sconto4.Text)
                        rsArt.Fields("um").Value = rsArticolo.Fields("um1").Value
                        rsArt.Fields("aliquota").Value = rsArticolo.Fields("codiceiva").Value
                        rsArt.Fields("taglia").Value = rtoId.Cells("taglia").Value
                        rsArt.Fields("lotto").Value = lotto.Text
                        rsArt.Fields("provvigione").Value = CdblX(Provvigione.Text)
                        rsArt.Fields("colli").Value = CdblX(colli.Text)
                        rsArt.Fields("codfornitoreda").Value = CdblX(codfornitoreda.Text)

                        rsArt.Update()
                        rsArt.Close()

                        ' When adding to an existing document, the new sales row is also
                        ' copied into fatturearticoli and tied to the invoice header.
                        If myformfrmArticoloscarico.FlagDaModificaArticoliDocumento Then
                            IdPosVenditaCollegata = MaxIdPosDettaglioTaglie

                            rsVenditaCopia.Open("select * from vendite where idpos=" & IdPosVenditaCollegata, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                            ' The limit-1 query only provides a recordset to call AddNew on;
                            ' no existing row is changed.
                            lfatturearticoli.Open("select * from fatturearticoli limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                            lfatturearticoli.AddNew()
                            CopiaRecord(rsVenditaCopia, lfatturearticoli)
                            lfatturearticoli.Fields("numrecdati").Value = myformfrmArticoloscarico.iddocumentofatturedati
                            lfatturearticoli.Update()
                            lfatturearticoli.Close()
                            rsVenditaCopia.Close()

                            Dim idfatturearticoli As Integer = 0
                            If idfatturearticoli = 0 Then
                                ' The new invoice line's id is taken as the highest idpos in
                                ' fatturearticoli. This relies on the row just added being the
                                ' latest one.
                                lfatturearticoli.Open("select * from fatturearticoli order by idpos desc  limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                idfatturearticoli = lfatturearticoli.Fields("idpos").Value
                                lfatturearticoli.Close()
                            End If

                            lfatturedati.Open("select * from fattureDATI where idnumber=" & myformfrmArticoloscarico.iddocumentofatturedati, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                            ' lfatturearticoli is reused here to read the article from magazz.
                            ' The costo and codiceiva written to storico below come from the
                            ' article, not from the invoice line.
                            lfatturearticoli.Open("select * from magazz where id=" & CdblX(idarticolo.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                            ' A movement and a stock decrement are written only if the
                            ' document has already discharged stock. Otherwise this line joins
                            ' the invoice without touching stock.
                            If myformfrmArticoloscarico.FlagScaricoMagazzinoAvvennuto Then
                                Dim idStorico As Long
                                idStorico = RecordVuotoMysql("storico", Conn, "idnum", 0)

                                ' Every fragment starts with a comma, and Substring(1) drops
                                ' the first one when the SET clause is built.
                                Dim sqlStorico As String
                                sqlStorico = ""
                                sqlStorico &= ",tipomov = " & lfatturedati.Fields("Causaletrasporto").Value
                                sqlStorico &= ",codclifor=" & lfatturedati.Fields("codcliente").Value
                                sqlStorico &= ",tipodocumento='" & Rp(lfatturedati.Fields("dizione").Value & "") & "'"
                                ' datadoc is concatenated as text and parsed as
                                ' day/month/year, so its string form must follow that order.
                                sqlStorico &= ",DATA =str_to_date('" & lfatturedati.Fields("datadoc").Value & "','%d/%m/%Y')"
                                sqlStorico &= ",DATAdoc =str_to_date('" & lfatturedati.Fields("datadoc").Value & "','%d/%m/%Y')"
                                sqlStorico &= ",numerodoc ='" & Rp(lfatturedati.Fields("nfattura_completo").Value & "") & "'"
                                sqlStorico &= ",magazzino = " & MagazzinoMain
                                sqlStorico &= ",orario='" & adessorovescio() & "'"
                                sqlStorico &= ",segno= -1"
                                sqlStorico &= ",IDARTICOLO = " & CdblX(idarticolo.Text)
                                sqlStorico &= ",codice='" & Rp(CODICE.Text) & "'"
                                sqlStorico &= ",DESCRIZIONE='" & Rp(descrizione.Text) & "'"
                                sqlStorico &= ",UM='" & Rp(UM1.Text) & "'"
                                sqlStorico &= ",lotto='" & Rp(lotto.Text) & "'"
                                sqlStorico &= ",taglia='" & Rp(taglia.Text) & "'"
                                sqlStorico &= ",quantita=" & RValuta(CdblX(CdblX(rtoId.Cells("qu").Value)))
                                sqlStorico &= ",prezzou=" & RValuta(CdblX(prezzo.Text) * (1 - CdblX(sconto1.Text) / 100) * (1 - CdblX(sconto2.Text) / 100) * (1 - CdblX(sconto3.Text) / 100) * (1 - CdblX(sconto4.Text) / 100))
                                sqlStorico &= ",prezzononscontato=" & RValuta(CdblX(prezzo.Text))
                                sqlStorico &= ",costou=" & RValuta(lfatturearticoli.Fields("costo").Value)
                                sqlStorico &= ",aliquotaiva =" & lfatturearticoli.Fields("codiceiva").Value
                                sqlStorico &= ",codfornitoreda=" & RValuta(CdblX(codfornitoreda.Text))
                                sqlStorico &= ",idfatturearticoli = " & idfatturearticoli
                                sqlStorico &= ",IdNumberFattura =" & myformfrmArticoloscarico.iddocumentofatturedati

                                Conn.Execute("update storico set " & sqlStorico.Substring(1) & " where idnum=" & idStorico)
                                ' The stock column name is built from MagazzinoMain; for
                                ' example, MagazzinoMain = 2 updates esistenza2.
                                Conn.Execute("update magazz set esistenza" & MagazzinoMain & "=esistenza" & MagazzinoMain & " - " & RValuta(CdblX(CdblX(rtoId.Cells("qu").Value))) & "  where id=" & CdblX(idarticolo.Text))
                                Conn.Execute("update magazztaglie set quantita=quantita - " & RValuta(CdblX(CdblX(rtoId.Cells("qu").Value))) & "  where idarticolo=" & CdblX(idarticolo.Text) & " and taglia='" & Rp(taglia.Text) & "'")
                                ' This links the sales row back to the invoice line just
                                ' created.
                                Conn.Execute("update vendite set iddocumentofatturearticoli=" & idfatturearticoli & " where idpos=" & IdPosVenditaCollegata)
                            End If
                            lfatturearticoli.Close()
                            lfatturedati.Close()
                        End If

                        myformfrmArticoloscarico.ScriviRigaGrigliaVendita(True, Nothing, MaxIdPosDettaglioTaglie, False)

                    End If
                End If

            Next

            ' In the size branch the form closes here. The quantity, stock, serial-number,
            ' levy and consumption-tax steps in the other branch never run for size rows.
            Me.Close()
        Else

            Dim PrezzoTotale As Decimal
            PrezzoTotale = CdblX(prezzo.Text) * (1 - Val(sconto1.Text) / 100) * (1 - Val(sconto2.Text) / 100) * (1 - Val(sconto3.Text) / 100) * (1 - Val(sconto4.Text) / 100)

            ' Any quantity below 0.01, including zero and negative values, needs confirmation.
            If CdblX(quantità.Text) < 0.01 Then
                If MsgBox("Quantità da attenzionare. Continuare?", MsgBoxStyle.OkCancel + MsgBoxStyle.Critical) = MsgBoxResult.Cancel Then
                    quantità.Focus()
                    Exit Sub
                End If
            End If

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

            ' A zero quantity always asks for confirmation; a zero price asks only when
            ' Checkprezzovendita is set.
            If CdblX(quantità.Text) = 0 Or (CdblX(prezzo.Text) = 0 And Parametri.Fields("Checkprezzovendita").Value) Then
                If MsgBox("Quantità o prezzo da attenzionare", MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question) = MsgBoxResult.Cancel Then
                    quantità.Focus()
                    Exit Sub
                End If
            End If

            ' A size must be chosen when the article has sizes and size handling is on.
            If (grigliataglie.RowCount > 0 And taglia.Text = "") And Parametri.Fields("gestionetaglia").Value Then
                MsgBox("Indicare la Taglia/Colore ", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
                Exit Sub
            End If

            ' Short stock is a warning only; answering Yes continues the sale.
            If CdblX(quantità.Text) > CdblX(esistenza1.Text) And Parametri.Fields("CheckEsistenza").Value Then
                If MsgBox("Quantità insufficiente in magazzino. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' This check always reads esistenza1, whatever MagazzinoMain is, and it only shows
            ' a message.
            If rsArticolo.Fields("esistenza1").Value - CdblX(quantità.Text) < rsArticolo.Fields("scortaminima").Value And Parametri.Fields("Checkscortaminima").Value Then
                MsgBox("Scorta minima raggiunta", MsgBoxStyle.Exclamation)
            End If

            ' Serial list order: the typed serial first, then the grid entries. Blank grid
            ' entries are skipped, as is any entry equal to the typed serial.
            Dim lNS As List(Of String) = New List(Of String)

            If Numeroseriale.Text <> "" Then
                lNS.Add(Numeroseriale.Text)
            End If

            For Each rigas As DataGridViewRow In griglianumeroseriale.Rows
                If Not IsNothing(rigas) Then
                    If Not IsNothing(rigas.Cells(0).Value) Then
                        If rigas.Cells(0).Value.ToString.Trim <> "" And rigas.Cells(0).Value.ToString.Trim <> Numeroseriale.Text.ToString Then
                            lNS.Add(rigas.Cells(0).Value.ToString.Trim)
                        End If
                    End If
                End If
            Next

            If ParametriObjB.RichiestaNumeroSeriale And rsArticolo.Fields("richiestanumeroseriale").Value Then
                ' The serial count must equal the quantity, or the user has to confirm before
                ' going on.
                If Not lNS.Count = CdblX(quantità.Text) Then
                    If MsgBox("Numero seriali insufficienti per quantità scarico. Continuare?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
                        Numeroseriale.Focus()
                        Exit Sub
                    End If
                End If
            End If

            ' With no serials, the list holds one empty entry, so the first line gets an empty
            ' serial.
            If lNS.Count = 0 Then lNS.Add("")
            Dim quantitatoIterare As Single
            Dim iterationsQuantita As Integer

            ' When the article needs serial numbers, the sale is split into one line of
            ' quantity 1 per unit. For example, quantity 3 gives three lines carrying lNS(0),
            ' lNS(1) and lNS(2). Otherwise one line carries the whole quantity.
            quantitatoIterare = CdblX(quantità.Text)
            iterationsQuantita = 1
            If ParametriObjB.RichiestaNumeroSeriale And rsArticolo.Fields("richiestanumeroseriale").Value Then
                quantitatoIterare = 1
                iterationsQuantita = CdblX(quantità.Text)
            End If

            For iteyyy As Integer = 1 To iterationsQuantita
                Dim prezzoNuovoPFU As Decimal = 0
                ' The levy amount comes from the article's PFUVALORE. If that is zero, it
                ' comes from prezzo1 of the article whose codice equals newart.pfu.
                prezzoNuovoPFU = newart.PFUVALORE

                Dim qat As New Welvovik0.Magazz
                Dim pfu = From x In ctx.Magazzs Where x.Codice = newart.pfu
                ' qat starts as a new, empty Magazz. It changes only when a pfu code is set,
                ' and becomes Nothing if no article matches that code.
                If Not newart.pfu = "" Then qat = pfu.FirstOrDefault

                If prezzoNuovoPFU = 0 Then
                    If Not qat Is Nothing Then
                        prezzoNuovoPFU = qat.Prezzo1
                    End If
                End If

                Dim desc As String
                desc = rsArticolo.Fields("descrizione").Value

                ' Tyre label data is appended to the description only when the
                ' fuel-consumption grade is not blank.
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
                    .NumeroSeriale = If((iteyyy <= lNS.Count), lNS(iteyyy - 1), ""),
                    .Quantità2 = CDec(CdblX(quantità2.Text))
                }

                Dim newprezzo As Decimal
                Dim maxprezzo As Decimal
                Dim costou As Decimal
                ' The levy is taken out of the entered price, so the article line plus the
                ' levy line add up to what was typed. For example, price 100 with a levy of 3
                ' gives an article line of 97 and a levy line of 3. The list price gets the
                ' same deduction.
                newprezzo = CDec(CdblX(prezzo.Text) - prezzoNuovoPFU)

                maxprezzo = rsArticolo.Fields("prezzo1").Value - prezzoNuovoPFU
                costou = rsArticolo.Fields("costo").Value

                ' Applica prezzo Fidelity Eventuale - aggiunto anche controllo che prezzo fidelty sia inferiore al prezzo 1
                If myformfrmArticoloscarico.fidelity.Visible And rsArticolo.Fields("prezzofidelity").Value > 0 And rsArticolo.Fields("prezzofidelity").Value < rsArticolo.Fields("prezzo1").Value Then
                    ' The fidelity price is taken as stored, without the levy deduction above.
                    newprezzo = rsArticolo.Fields("prezzofidelity").Value
                End If
                ' Applica prezzo minimo a prezzo 1 se minore
                If rsArticolo.Fields("prezzointero").Value <> 0 And rsArticolo.Fields("prezzointero").Value > newprezzo Then
                    ' Only the list price (Prezzointero) is raised here; the unit price is
                    ' unchanged.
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

                If LeggiValoredefault("CodiceABarreInGrigliaScarico", IdentificativoPc) = "SI" Then
                    obj.NumeroSeriale = rsArticolo.Fields("codicebarre").Value
                End If

                If IsDate(Scadenza.Text) Then
                    obj.datascadenza = CDate(Scadenza.Text)
                End If

                ctx.Venditas.AddOrUpdate(obj)
                ' SaveChanges must run before obj.IdPos is read, because the grid row and the
                ' invoice link both use the generated key.
                ctx.SaveChanges()

                myformfrmArticoloscarico.ScriviRigaGrigliaVendita(True, Nothing, obj.IdPos, False)

                Dim objpfu As Welvovik0.Vendita
                ' A separate levy sales line is written only when a levy amount was found. It
                ' uses the levy article's code, VAT and unit of measure.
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

                    myformfrmArticoloscarico.ScriviRigaGrigliaVendita(True, Nothing, objpfu.IdPos, False)
                End If

                ' The id is captured here, before the consumption-tax block below reassigns
                ' obj to a different line. The invoice link update uses this value.
                IdPosVenditaCollegata = obj.IdPos

                If myformfrmArticoloscarico.FlagDaModificaArticoliDocumento Then

                    ' The invoice line is built by a JSON round trip, so Vendita and
                    ' FatturaDett properties are matched by name. A property renamed on either
                    ' class is dropped without any error.
                    Dim objj As FatturaDett = JsonConvert.DeserializeObject(Of FatturaDett)(JsonConvert.SerializeObject(obj))
                    objj.NumRecdati = CInt(myformfrmArticoloscarico.iddocumentofatturedati)

                    ctx.FatturaDetts.AddOrUpdate(objj)
                    ctx.SaveChanges()

                    Dim idfatturearticoli As Integer = objj.Idpos

                    If objpfu IsNot Nothing Then
                        objj = JsonConvert.DeserializeObject(Of FatturaDett)(JsonConvert.SerializeObject(objpfu))
                        objj.NumRecdati = CInt(myformfrmArticoloscarico.iddocumentofatturedati)

                        ctx.FatturaDetts.AddOrUpdate(objj)
                        ctx.SaveChanges()
                    End If

                    Dim fat = (From x In ctx.Fatturas Where x.idnumber = myformfrmArticoloscarico.iddocumentofatturedati).FirstOrDefault

                    ' This mirrors the size branch: a movement with segno -1, stock decrements
                    ' for the main warehouse and the size, and the link from the sales row to
                    ' the invoice line.
                    If myformfrmArticoloscarico.FlagScaricoMagazzinoAvvennuto Then
                        Dim objStorico As Welvovik0.Storico = New Welvovik0.Storico()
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
                        objStorico.quantita = CDec(CdblX(quantità.Text))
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
                        Conn.Execute("update magazz set esistenza" & MagazzinoMain & "=esistenza" & MagazzinoMain & " - " & RValuta(CdblX(quantità.Text)) & "  where id=" & CdblX(idarticolo.Text))
                        Conn.Execute("update magazztaglie set quantita=quantita - " & RValuta(CdblX(quantità.Text)) & "  where idarticolo=" & CdblX(idarticolo.Text) & " and taglia='" & Rp(taglia.Text) & "'")
                        Conn.Execute("update vendite set iddocumentofatturearticoli=" & idfatturearticoli & " where idpos=" & IdPosVenditaCollegata)

                        ' AGGIORNAMENTO DELLA GRIGLIA FATTUREARTICOLI
                        myformfrmArticoloscarico.griglia.Rows(myformfrmArticoloscarico.griglia.Rows.Count - 2).Cells("iddocumentofatturearticoli").Value = idfatturearticoli
                    End If
                End If

                ' The consumption-tax line quantity is the per-unit tax quantity times the
                ' line quantity; for example, 2 units × 0.5 gives 1.
                If Not CdblX(quantitaperimpostadiconsumo.Text) = 0 Then
                    If Not codicearticoloimpostadiconsumo.Text = "" Then
                        rsArtConsumo.Open("Select * from magazz where codice='" & Rp(codicearticoloimpostadiconsumo.Text) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                        If Not rsArtConsumo.BOF Then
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
                            ' When trattamentoivaadebito is non-zero, prezzo1 is treated as
                            ' VAT-inclusive and reduced to net. For example, 12.20 at 22%
                            ' gives 12.20 / 1.22 = 10.00.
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
                        rsArtConsumo.Close()
                    End If
                End If
            Next iteyyy

            rsArticolo.Close()

            ' After the sale, the articles linked to this one are listed. Because of the left
            ' join, the description is empty when the linked code is not in magazz.
            rsArticolo.Open("Select magazzarticolicollegati.*,magazz.descrizione from magazzarticolicollegati left join magazz on magazz.codice=magazzarticolicollegati.codice where idarticolo=" & CdblX(idarticolo.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rsArticolo.BOF Then
                Dim varStrArticoliCollegati As String = "Articoli collegati: "
                Do Until rsArticolo.EOF

                    varStrArticoliCollegati &= vbCrLf & rsArticolo.Fields("codice").Value & " - " & rsArticolo.Fields("Descrizione").Value

                    rsArticolo.MoveNext()
                Loop
                MsgBox(varStrArticoliCollegati, MsgBoxStyle.Information)
            End If

            rsArticolo.Close()
            Me.Close()
            myformfrmArticoloscarico.NPrezzo.Text = CdblX(nPREZZO.Text)

        End If

    End Sub
End Class
