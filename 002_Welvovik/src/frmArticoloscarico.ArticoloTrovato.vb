' Adds a found stock item (magazz) to the current till's receipt. When quick unload is checked,
' the item came from a barcode and the operation mode is 1, Trovato prices the item itself. It
' starts from the client's price list and discounts, then applies fidelity, promotion,
' last-charged and VAT rules, and saves or merges a Vendita row. It then applies take-X-pay-Y and
' quantity-tier pricing, and can mirror the row into an open invoice document with a history line
' and a stock decrement. Otherwise it opens a sale or load dialog for the item. It relies on form
' and module state (clienteattivo, Moltiplicatore, Chiave, Cassan, Sottocassan, ParametriObj) and
' refreshes the sales grid with RiempiGrigliaVendite.
Imports System.Data.Entity
Imports System.Data.Entity.Migrations
Imports System.Security.Cryptography
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel
Imports Welvovik.Welvovik0

Partial Public Class frmArticoloscarico
    Inherits Form

    ''' <summary>
    ''' magazz is the item found. flagVisualizzaprezzo true computes and shows the price without
    ''' saving a row. taglia is part of the key used to merge receipt rows. MyQuantitaPerVendita
    ''' only pre-fills the dialog quantity on the dialog path.
    ''' </summary>
    Public Sub Trovato(ByVal magazz As Welvovik0.Magazz, ByVal FlagDaCodiceBarre As Boolean, ByVal flagVisualizzaprezzo As Boolean, ByVal taglia As String, ByVal MyQuantitaPerVendita As Single)
        Dim qtaVendita As Single

        Dim dati As New Welvovik0.DBWelvovik

        Dim venditaCorrente As New Welvovik0.Vendita

        ' A client code of 0 means no active client, so both client lookups and the last-price
        ' search are skipped.
        Dim cod_2 As Double = CdblX(clienteattivo.Text)

        Dim cli As New Cliente
        ' These defaults (list 1, no discounts) stay in force when there is no client or the code
        ' matches none.
        Dim myListino As Integer = 1
        Dim sconto1 As Integer = 0
        Dim sconto2 As Integer = 0
        Dim sconto3 As Integer = 0
        Dim sconto4 As Integer = 0
        If cod_2 <> 0 Then
            cli = dati.Clientes.AsNoTracking.Where(Function(x) x.codice = cod_2).FirstOrDefault
            If Not cli Is Nothing Then
                ' A null Listino keeps list 1.
                If cli.Listino.HasValue Then myListino = cli.Listino.Value
                sconto1 = cli.Sconto1
                sconto2 = cli.Sconto2
                sconto3 = Convert.ToInt32(cli.sconto3)
                sconto4 = Convert.ToInt32(cli.sconto4)
            End If
        End If

        ' Only this branch writes rows directly; if any of the three conditions is false, the Else
        ' branch opens a dialog instead.
        If ScaricoFlash.Checked = True And FlagDaCodiceBarre = True And Welvovik.Module1.TipoOperazioneV_A = 1 Then
            ' Lists 2 and 3 pick Prezzo2 and Prezzo3; any other value except -1 leaves Prezzo1.
            Dim prezzoDaApplicare As Decimal = magazz.Prezzo1
            If myListino = 2 Then prezzoDaApplicare = magazz.Prezzo2
            If myListino = 3 Then prezzoDaApplicare = magazz.Prezzo3

            ' List -1 prices from CostoIvato with the client's four discounts compounded into the
            ' price, e.g. 100 with Sconto1 10 and Sconto2 5 gives 100 × 0.9 × 0.95 = 85.5. The
            ' discounts are then zeroed so the row does not carry them a second time.
            If myListino = -1 Then
                prezzoDaApplicare = magazz.CostoIvato
                If cod_2 <> 0 Then
                    cli = dati.Clientes.AsNoTracking.Where(Function(x) x.codice = cod_2).FirstOrDefault
                    If Not cli Is Nothing Then
                        ' In VB, / is floating-point division, so 10 / 100 gives 0.1 rather than
                        ' 0.
                        prezzoDaApplicare *= (1 - (cli.Sconto1 / 100))
                        prezzoDaApplicare *= (1 - (cli.Sconto2 / 100))
                        prezzoDaApplicare *= (1 - (cli.sconto3 / 100))
                        prezzoDaApplicare *= (1 - (cli.sconto4 / 100))

                        sconto1 = 0
                        sconto2 = 0
                        sconto3 = 0
                        sconto4 = 0

                    End If
                End If

            End If
            ' The full price stored beside the applied price starts at Prezzo1 and is raised to
            ' prezzointero when that is higher than the applied price.
            Dim PrezzoInteroDaApplicare = magazz.Prezzo1
            ' With a fidelity card shown, the fidelity price replaces any list price, including
            ' the list -1 result, but only when it is positive and below Prezzo1.
            If fidelity.Visible = True _
                And magazz.prezzofidelity > 0 _
                And magazz.prezzofidelity < magazz.Prezzo1 Then
                prezzoDaApplicare = magazz.prezzofidelity

            End If
            'se non ci scheda fidelity e c'è un prezzo promozionale e vale senza card
            If fidelity.Visible = False _
                And magazz.prezzointerosenzacard _
                And magazz.prezzofinepromozione <> 0 _
                And magazz.Prezzo1 < magazz.prezzofinepromozione Then
                prezzoDaApplicare = magazz.prezzofinepromozione
            End If

            ' A prezzointero of 0 means none is set.
            If magazz.prezzointero <> 0 Then
                If magazz.prezzointero > prezzoDaApplicare Then PrezzoInteroDaApplicare = magazz.prezzointero
            End If
            'ricerca ultimo prezzo fatturato a cliente
            If CdblX(clienteattivo.Text) <> 0 Then
                ' When enabled, the last price charged to this client overrides every price chosen
                ' above; only the VAT step below still changes it.
                If ParametriObj.ultimoprezzopraticatoacliente Then
                    Dim dataultimoprezzo As String

                    dataultimoprezzo = ""
                    'di magazzino
                    Dim sto = dati.Storicos.AsNoTracking.Where(Function(x) x.Tipomov = 1 _
                                                                               And x.IdArticolo = magazz.Id _
                                                                               And x.CodCliFor = cod_2).OrderByDescending(Function(x) x.data).FirstOrDefault
                    If sto IsNot Nothing Then
                        prezzoDaApplicare = sto.prezzou
                        dataultimoprezzo = sto.data
                    End If
                    'di fatturazione
                    Dim sto2 = dati.FatturaDetts.Include(Function(x) x.Fattura).AsNoTracking.Where(Function(x) x.Fattura.tipomovimento = 0 _
                                                                               And x.IdArticolo = magazz.Id _
                                                                               And x.Fattura.codcliente = cod_2).OrderByDescending(Function(x) x.Fattura.Datadoc).FirstOrDefault
                    If sto2 IsNot Nothing Then
                        ' The invoice price wins when no stock date was found (the date is still
                        ' "") or when the invoice date is later than the stock movement date.
                        If IsDate(dataultimoprezzo) = False OrElse sto2.Fattura.Datadoc > dataultimoprezzo Then
                            prezzoDaApplicare = sto2.Prezzo_Unitario
                            dataultimoprezzo = Format(sto2.Fattura.Datadoc, "d")
                        End If
                    End If


                End If

            End If

            Dim costo As Decimal = magazz.Costo
            ' Removes VAT from the price, e.g. 122 at a rate of 22 becomes 122 / 1.22 = 100.
            If Welvovik.Module1.ParametriObj.TrattamentoIvaADebito Then
                prezzoDaApplicare = prezzoDaApplicare / (1 + Welvovik.Module1.CercaCodiceIva(magazz.CodiceIva) / 100)
            End If
            ' When this is false, a receipt row is saved; when it is true, only the display and
            ' tier steps below run.
            If flagVisualizzaprezzo = False Then
                'potrebbe starci già un articolo nello scontrino e se ha lo stesso idarticolo allora aggiungo ...
                Dim MyVenditaarticolo = dati.Venditas.Where(Function(x) x.TipoOperazione = 1 _
                                                And x.Cassan = Cassan And x.SottoCassaN = Sottocassan _
                                                And x.IdArticolo = magazz.Id _
                                                And Math.Abs(x.Prezzo_Unitario - prezzoDaApplicare) < 0.001 _
                                                        And x.Taglia = taglia).FirstOrDefault
                qtaVendita = 0
                'se è già nello scontrino
                If ParametriObj.raggruppavenditestessoidarticolo = True And Not MyVenditaarticolo Is Nothing Then
                    'prendo l'esistente
                    qtaVendita = Convert.ToSingle(MyVenditaarticolo.Quantità)
                    dati.Venditas.Remove(MyVenditaarticolo)
                    dati.SaveChanges()
                End If

                ' A blank or zero multiplier counts as one unit.
                If CdblX(Moltiplicatore.Text) <> 0 Then
                    qtaVendita += CdblX(Moltiplicatore.Text)
                Else
                    qtaVendita += 1
                End If


                venditaCorrente = New Welvovik0.Vendita
                venditaCorrente.TipoOperazione = 1
                venditaCorrente.Cassan = Cassan
                venditaCorrente.SottoCassaN = Sottocassan
                venditaCorrente.IdArticolo = magazz.Id
                venditaCorrente.Codice = magazz.Codice
                venditaCorrente.Descrizione = magazz.Descrizione
                venditaCorrente.Quantità = qtaVendita
                venditaCorrente.Prezzo_Unitario = prezzoDaApplicare
                venditaCorrente.Prezzointero = PrezzoInteroDaApplicare
                venditaCorrente.Costo = costo
                venditaCorrente.Sconto1 = sconto1
                venditaCorrente.Sconto2 = sconto2
                venditaCorrente.Sconto3 = sconto3
                venditaCorrente.Sconto4 = sconto4


                ' UM keeps at most its first two characters, and OraScarico keeps the first five
                ' characters of the short time, such as "14:35".
                venditaCorrente.UM = Strings.Left(magazz.UM1, 2)
                venditaCorrente.Aliquota = magazz.CodiceIva
                venditaCorrente.Taglia = taglia
                venditaCorrente.Lotto = ""
                venditaCorrente.OraScarico = Mid(Now.ToShortTimeString, 1, 5)
                venditaCorrente.NumeroSeriale = ""

                ' Lastidpos later reads IdPos from this same entity after the save, to link the
                ' row to an invoice line.
                dati.Venditas.AddOrUpdate(venditaCorrente)


                dati.SaveChanges()
                'leggi prendi x paghi y da magazzino
                If magazz.prendi _
                    AndAlso Welvovik.Module1.ParametriObj.raggruppavenditestessoidarticolo = True Then
                    Dim quantita As Decimal

                    Dim xdata = dati.Venditas.Where(Function(v) v.TipoOperazione = 1 _
                                      AndAlso v.Cassan = Welvovik.Module1.Cassan _
                                      AndAlso v.SottoCassaN = Welvovik.Module1.Sottocassan _
                                      AndAlso v.IdArticolo = magazz.Id) _
                                .GroupBy(Function(v) v.Prezzo_Unitario) _
                                .Select(Function(gruppo) New With {.Q = gruppo.Sum(Function(v) v.Quantità), .Prezzo_Unitario = gruppo.Key})



                    ' Only the first price group is used, for both the quantity and the price.
                    Dim qs = xdata.FirstOrDefault

                    quantita = qs.Q
                    Dim nvolte As Decimal
                    nvolte = Int(quantita / magazz.prendi)
                    Dim scontoadeuro As Decimal
                    scontoadeuro = nvolte * (magazz.prendi - magazz.paghi) * qs.Prezzo_Unitario
                    Dim strsku = ""
                    strsku &= "update vendite  "
                    ' The whole euro discount is written onto the matching rows whose quantity is
                    ' above 1.
                    strsku &= " Set scontovalore =" & RValuta(scontoadeuro)
                    strsku &= " where True "
                    strsku &= " And quantità>1 "
                    strsku &= " And tipooperazione=1 "
                    strsku &= " And cassan=" & Cassan
                    strsku &= " And sottocassan=" & Sottocassan
                    strsku &= " And idarticolo=" & magazz.Id
                    strsku &= " And abs(prezzo_unitario - " & RValuta(prezzoDaApplicare) & ")<0.001"
                    strsku &= " And taglia='" & Rp(taglia) & "'"

                    dati.Database.ExecuteSqlCommand(strsku)

                    RiempiGrigliaVendite()
                End If



            End If
            ' Runs even when no row was saved, so the price still reaches the counter display.
            If ParametriObj.bandierabanco = True Then BandieraForm(Format(prezzoDaApplicare, SFormato))
            ' Tier pricing resets every row with this code on the till to Prezzo1, then sums their
            ' quantities. A total at or above prezzoquantita2 sets Prezzo2, and one at or above
            ' prezzoquantita3 sets Prezzo3; the later tier overrides the earlier. For example,
            ' thresholds 6 and 12 give Prezzo2 at 8 and Prezzo3 at 12. This overwrites any
            ' client-specific price on those rows.
            If magazz.prezzoquantita2 + magazz.prezzoquantita3 > 0 Then
                Dim PrezzoDaPreservare As Decimal = 0
                PrezzoDaPreservare = magazz.Prezzo1
                dati.Database.ExecuteSqlCommand("update vendite set prezzo_unitario=" & RValuta(PrezzoDaPreservare) & " where codice='" & Rp(magazz.Codice) & "' and cassan=" & Cassan & " and sottocassan=" & Sottocassan)

                Dim quantita As Decimal = dati.Venditas.Where(Function(x) x.Codice = magazz.Codice _
                                    And x.Cassan = Cassan And x.SottoCassaN = Sottocassan) _
                                    .Sum(Function(x) x.Quantità)

                If magazz.prezzoquantita2 <> 0 Then
                    PrezzoDaPreservare = magazz.Prezzo2
                    If quantita >= magazz.prezzoquantita2 Then
                        dati.Database.ExecuteSqlCommand("update vendite Set prezzo_unitario=" & RValuta(PrezzoDaPreservare) & " where codice='" & Rp(magazz.Codice) & "' and cassan=" & Cassan & " and sottocassan=" & Sottocassan)
                    End If
                End If
                If magazz.prezzoquantita3 <> 0 Then
                    PrezzoDaPreservare = magazz.Prezzo3
                    If quantita >= magazz.prezzoquantita3 Then
                        dati.Database.ExecuteSqlCommand("update vendite set prezzo_unitario=" & RValuta(PrezzoDaPreservare) & " where codice='" & Rp(magazz.Codice) & "' and cassan=" & Cassan & " and sottocassan=" & Sottocassan)
                    End If
                End If


            End If

            Dim Lastidpos As Long = 0
            ' The row saved above is the row just written. None is saved when flagVisualizzaprezzo is true.
            Lastidpos = venditaCorrente.IdPos

            ' The invoice copy runs only while editing a document's items and when a row was saved
            ' in this call.
            If FlagDaModificaArticoliDocumento = True And Lastidpos <> 0 Then


                Dim fd As New ADODB.Recordset

                Dim ff As New Welvovik0.FatturaDett
                ' The invoice line is built from the sale row. Its Idpos is reset to 0 so the save
                ' inserts a new line instead of reusing the sale's id.
                ff = Funzioni.CreateDeepCopy(Of Welvovik0.FatturaDett)(venditaCorrente)
                ff.Idpos = 0

                ff.NumRecdati = iddocumentofatturedati
                dati.FatturaDetts.AddOrUpdate(ff)
                dati.SaveChanges()


                Dim idfatturearticoli As Int32 = ff.Idpos

                ' If no key came back from the save, the highest idpos in fatturearticoli is taken
                ' as the new line's id.
                If idfatturearticoli = 0 Then
                    fd.Open("select * from fatturearticoli order by idpos desc limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    idfatturearticoli = fd.Fields("idpos").Value
                    fd.Close()
                End If


                Dim nn2 As New ADODB.Recordset
                ' The document header supplies the client, description, date and number for the
                ' history line.
                nn2.Open("select * from fattureDATI where idnumber=" & iddocumentofatturedati, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                '*********        STORICO

                Dim idstorico As Long
                ' The UPDATE below fills the storico row identified by the idnum returned here.
                idstorico = RecordVuotoMysql("storico", Conn, "idnum", 0)

                Dim ssql As String = ""

                ' Every fragment starts with a comma; Substring(1) drops the leading one when the
                ' UPDATE is built.
                ssql &= ",tipomov=1"
                ssql &= ",codclifor=" & nn2.Fields("codcliente").Value

                ssql &= ",tipodocumento='" & Rp(nn2.Fields("dizione").Value) & "'"
                ssql &= ",DATA ='" & DataToMySql(nn2.Fields("datadoc").Value) & "'"

                ssql &= ",datadoc ='" & DataToMySql(nn2.Fields("datadoc").Value) & "'"

                ssql &= ",numerodoc ='" & nn2.Fields("nfattura_completo").Value & "'"

                ssql &= ",magazzino = 1"

                ' orario combines today's date with the first five characters of the time, with
                ' dots replaced by colons.
                ssql &= ",orario='" & DataToMySql(Today.ToShortDateString) & " " & Now.ToShortTimeString.Substring(0, 5).Replace(".", ":") & "'"

                ' The history line and the stock decrement move the quantity scanned, one unit when
                ' no multiplier is given.
                Dim qtaScaricata As Decimal = 1D
                If CdblX(Moltiplicatore.Text) <> 0 Then qtaScaricata = Convert.ToDecimal(CdblX(Moltiplicatore.Text))
                ssql &= ",segno = -1"
                ssql &= ",IDARTICOLO  =" & magazz.Id
                ssql &= ",codice = '" & Rp(magazz.Codice) & "'"
                ssql &= ",DESCRIZIONE='" & Rp(magazz.Descrizione) & "'"
                ssql &= ",UM ='" & Rp(magazz.UM1) & "'"

                ssql &= ",quantita=" & RValuta(qtaScaricata)
                ' The history line records list price Prezzo1 and Costo, not the price applied on
                ' the receipt.
                ssql &= ",prezzou =" & RValuta(magazz.Prezzo1)
                ssql &= ",costou=" & RValuta(magazz.Costo)
                ssql &= ",aliquotaiva =" & magazz.CodiceIva
                ssql &= ",idfatturearticoli =" & idfatturearticoli
                ssql &= ",IdNumberFattura =" & iddocumentofatturedati

                dati.Database.ExecuteSqlCommand("update storico set " & ssql.Substring(1) & " where idnum=" & idstorico)
                nn2.Close()

                ' The stock decrement uses the same quantity as the history line, whose segno is
                ' -1.
                dati.Database.ExecuteSqlCommand("update magazz set esistenza1 = esistenza1 - " & RValuta(qtaScaricata) & " where id=" & magazz.Id)


                ' Stores the invoice line id on the sale row, tying the two records together.
                dati.Database.ExecuteSqlCommand("update vendite set iddocumentofatturearticoli=" & idfatturearticoli & " where idpos=" & Lastidpos)
            End If

            RiempiGrigliaVendite()

            ' Selecting the key text lets the next scan overwrite it; clearing the multiplier
            ' makes the next scan default to one unit.
            Chiave.SelectAll()
            Moltiplicatore.Text = ""


        Else

            ' Mode 1 opens the sale dialog and mode 2 the load dialog; any other mode opens
            ' neither. Each dialog receives a reference back to this form.
            If Welvovik.Module1.TipoOperazioneV_A = 1 Then
                Dim gg As New FrmArticolovendita
                gg.myformfrmArticoloscarico = Me


                ' For a Single, Nothing equals 0, so a zero quantity leaves the dialog's field
                ' untouched.
                If MyQuantitaPerVendita <> Nothing Then
                    gg.quantità.Text = MyQuantitaPerVendita
                End If
                gg.idarticolo.Text = magazz.Id

                gg.taglia.Text = taglia
                ' ShowDialog blocks until the dialog closes, and the form is disposed right after.
                gg.ShowDialog()
                gg.Dispose()
            End If

            If Welvovik.Module1.TipoOperazioneV_A = 2 Then
                Dim gg As New FrmArticolocarico
                gg.myformfrmArticoloscarico = Me
                ' Here a zero quantity fills the field with an empty string.
                gg.quantità.Text = IIf(MyQuantitaPerVendita = Nothing, "", MyQuantitaPerVendita)
                gg.idarticolo.Text = magazz.Id
                gg.ShowDialog()
                gg.Dispose()
            End If
            Chiave.SelectAll()
            Moltiplicatore.Text = ""
        End If
    End Sub


End Class
