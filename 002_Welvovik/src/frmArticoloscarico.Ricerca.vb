' Interprets whatever was typed or scanned into Chiave by testing a long chain of input formats in
' a fixed order, and the first format that matches does its work and exits. The formats are:
' customer cards, copying from another register, fidelity cards, the multiplier, discounts,
' generic-price items, cash, weighed, sized and scale barcodes, serial numbers, codes, and finally
' a free-text description search. Every branch reads and writes the same form controls and the
' same register values: Cassan, Sottocassan, SottocassaCn and TipoOperazioneV_A. A single-article
' match goes to Trovato, several matches go to RiempiLista, and rows saved directly are shown with
' ScriviRigaGrigliaVendita. Because formats overlap (for example "+", "++" and "+++"), the order
' of the checks decides which one wins, so moving a block changes behaviour.
Imports System.ComponentModel.Design
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports ADODB
Imports System.Drawing.Printing

Imports System.Net.Mail
Imports System.IO
Imports System.IO.File
Imports System.IO.StringReader
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO.Path
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports PdfSharp.Pdf
Imports PdfSharp
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports Twilio
Imports Twilio.Types
Imports Twilio.Http
Imports System.ComponentModel.DataAnnotations.Schema
Imports System.ComponentModel.DataAnnotations
Imports System.Text.Json
Imports System.Text.Json.Serialization
Imports Newtonsoft
Imports iTextSharp.text.exceptions
Imports OrdercardLibrary.ViewModel

Imports System.Data.Entity
Imports System.Data.Entity.Migrations
Imports System.IO.Ports
Imports Elreren

Imports It.FattureInCloud.Sdk.Api
Imports It.FattureInCloud.Sdk.Client
Imports It.FattureInCloud.Sdk.Model

Imports FatturaElettronica
Imports FatturaElettronica.Common
Imports FatturaElettronica.Ordinaria.ContattiTrasmittente
Imports FatturaElettronica.Ordinaria.DatiTrasmissione
Imports FatturaElettronica.Ordinaria.DatiGenerali
Imports FatturaElettronica.Ordinaria.Anagrafica
Imports FatturaElettronica.Ordinaria.DatiBeniServizi
Imports FatturaElettronica.Ordinaria.CodiceArticolo
Imports RestSharp
Imports Calendar.DayView

Imports System.Web

Partial Public Class frmArticoloscarico
    Inherits System.Windows.Forms.Form

    Public Sub ricerca_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ricerca.Click
        ' One context serves every query below, and the Using block still disposes it when any of
        ' the many Exit Sub paths leaves early.
        Using db As New Welvovik0.DBWelvovik

            ' Passed to Trovato by every branch that finds an article. It stays 0 except in the
            ' weighed-barcode branch, which stores the computed quantity in it.
            Dim prezzo As Decimal = 0

            Dim rs As New ADODB.Recordset
            Dim rsSottoconti As New ADODB.Recordset
            Dim rsS As New ADODB.Recordset
            Dim rsF As New ADODB.Recordset
            Dim rsC As New ADODB.Recordset
            Dim rsM As New ADODB.Recordset
            Dim rsMT As New ADODB.Recordset
            Dim rsBM As New ADODB.Recordset
            Dim rsT As New ADODB.Recordset


            ' These flags are handed to Trovato. trovato1 is set by the barcode, size and
            ' serial-number matches. trovato2 is set only by the "V" prefix branch, and the plain
            ' code and tobacco matches pass both as False.
            Dim trovato1 As Boolean = False
            Dim trovato2 As Boolean = False
            Dim Vettore() As String

            ' Filled only by the two size-barcode branches; every other path hands Trovato an
            ' empty size.
            Dim TagliaArticolo As String = ""

            ' Settings row for this workstation, or Nothing when none exists; the scale-file
            ' branches read it through ?. for that reason.
            Dim ParametriPerPC = db.ParametriPerPCs.Where(Function(x) x.identificativopc = IdentificativoPc).FirstOrDefault

            'verifica se cliente attivo
            Dim numeroclienteattivo As Double = CdblX(clienteattivo.Text)

            Dim clienteMarketing As New Welvovik0.Cliente

            ' Any input longer than five characters is first tried as a customer barcode. On a
            ' match the customer code becomes the active customer, the input is cleared, and
            ' nothing else is tried, so an article barcode equal to a customer barcode can never
            ' be sold.
            If Chiave.Text.Length > 5 Then
                clienteMarketing = db.Clientes.AsNoTracking.Where(Function(x) x.codicebarre = Chiave.Text).FirstOrDefault

                If clienteMarketing IsNot Nothing Then
                    clienteattivo.Text = clienteMarketing.codice
                    Chiave.Text = ""
                    Exit Sub
                End If

            End If

            If Chiave.Text.Length > 0 Then

                ' "@" recalls another register's open sale. For "@3/2" the text splits into "3"
                ' and "2", and both must be numeric and exactly two parts, or the input falls
                ' through to the later checks.
                If Chiave.Text.Substring(0, 1) = "@" Then
                    Dim quantita() = Chiave.Text.Substring(1).Split("/")
                    If quantita.Length = 2 Then

                        Dim quantitaDecimal1 = quantita(0)
                        Dim quantitaDecimal2 = quantita(1)

                        If IsNumeric(quantita(0)) And IsNumeric(quantita(1)) Then

                            ' Source rows are read in IdPos order so the copies are inserted in
                            ' the same sequence and keep the original line order in the grid.
                            Dim carticolovenduto = db.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = quantitaDecimal1 And x.SottoCassaN = quantitaDecimal2).OrderBy(Function(x) x.IdPos).ToList()

                            For Each cliente In carticolovenduto
                                Dim newcliente As New Welvovik0.Vendita

                                ' Each row is deep-copied and its IdPos is set to 0, so
                                ' AddOrUpdate stores a new row instead of overwriting the source
                                ' row; the source register keeps its lines.
                                newcliente = Funzioni.CreateDeepCopy(Of Welvovik0.Vendita)(cliente)
                                newcliente.IdPos = 0
                                newcliente.Cassan = Cassan
                                ' The sub-register always follows the operation type: 1 (sales)
                                ' uses Sottocassan and anything else uses SottocassaCn. The same
                                ' rule is repeated in every branch that writes rows.
                                newcliente.SottoCassaN = IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn)

                                db.Venditas.AddOrUpdate(newcliente)
                            Next
                            db.SaveChanges()
                            ' Clears the current register's active-customer row before the source
                            ' one is copied in, so the register ends with at most one.
                            db.Database.ExecuteSqlCommand("delete from venditeClienteAttivo where tipoOperazione=" & TipoOperazioneV_A & " and cassaN=" & Cassan & " and sottocassan=" & IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn))

                            ' The source register's active customer, if any, is shown in
                            ' clienteattivo and copied onto the current register with the same
                            ' register remapping.
                            Dim clienteattivoitem = db.VenditeClienteAttivos.Where(Function(x) x.tipooperazione = TipoOperazioneV_A And x.cassan = quantitaDecimal1 And x.sottocassan = quantitaDecimal2).FirstOrDefault

                            If clienteattivoitem IsNot Nothing Then
                                clienteattivo.Text = Nulloto0(clienteattivoitem.idcliente)

                                Dim newclientecliente As New Welvovik0.VenditeClienteAttivo

                                newclientecliente = Funzioni.CreateDeepCopy(Of Welvovik0.VenditeClienteAttivo)(clienteattivoitem)
                                newclientecliente.cassan = Cassan
                                newclientecliente.sottocassan = IIf(TipoOperazioneV_A = 1, Sottocassan, SottocassaCn)

                                db.VenditeClienteAttivos.AddOrUpdate(newclientecliente)

                                db.SaveChanges()

                            End If


                            ' The grid is rebuilt from the database, because the copied rows were
                            ' saved without going through ScriviRigaGrigliaVendita.
                            RiempiGrigliaVendite()

                            Exit Sub
                        End If
                    End If
                End If


            End If

            '-------gestione fidelity con db locale


            'verifica se carta fidelity prefisso custom

            If ParametriObj.prefissocodicebarrefidelity <> "" Then

                Dim barcodefidelity As String = ""


                ' A 13-character input starting with the configured prefix is taken as a card
                ' barcode directly.
                If Chiave.Text.Length = 13 And Chiave.Text Like ParametriObj.prefissocodicebarrefidelity & "*" Then

                    barcodefidelity = Chiave.Text

                End If

                ' Otherwise any input of nine or more characters is tried as a phone number in the
                ' fidelity registry, and the card barcode stored for that phone is used.
                If Chiave.Text.Length >= 9 And barcodefidelity = "" Then

                    Dim clienteFid = db.FidelityAnagraficas.AsNoTracking.Where(Function(x) x.telefono = Chiave.Text).FirstOrDefault

                    If clienteFid IsNot Nothing Then
                        barcodefidelity = clienteFid.barcode
                    End If

                End If

                ' Points mode. The balance is the sum over every movement of punti minus
                ' puntiutilizzati. For example, rows (100, 30) and (50, 0) give 70 + 50 = 120
                ' points.
                If barcodefidelity <> "" And ParametriObj.puntiassegnati <> 0 Then

                    Dim puntifidelity As Integer = 0

                    Dim puntofid = db.Fidelitys.AsNoTracking.Where(Function(x) x.barcode = barcodefidelity).ToList
                    If puntofid IsNot Nothing Then
                        puntifidelity = puntofid.Sum(Function(x) x.punti - x.puntiutilizzati)
                    End If


                    fidelity.Visible = True
                    fidelity.Text = barcodefidelity
                    crai_label.Text = "Punti fidelity: " & puntifidelity
                    Chiave.Text = ""


                    ' The card is not yet in the registry, so a phone number is requested.
                    ' Cancelling returns an empty string, which fails the length test and
                    ' registers nothing.
                    Dim clienteFidItem = db.FidelityAnagraficas.AsNoTracking.Where(Function(x) x.barcode = barcodefidelity).FirstOrDefault
                    If clienteFidItem Is Nothing Then
                        Dim numerotelefono As String
                        numerotelefono = InputBox("Inserisci numero di telefono cliente")

                        ' The phone is registered only when it is exactly ten characters and
                        ' starts with "3". A number starting with "0" passes the outer test and is
                        ' asked for a CAP, but then reaches the warning and is not stored.
                        If numerotelefono.Length >= 9 Then
                            If numerotelefono.Substring(0, 1) = "0" Or numerotelefono.Substring(0, 1) = "3" Then
                                Dim cap As String
                                cap = InputBox("CAP cliente")

                                If numerotelefono.Length = 10 And Mid(numerotelefono, 1, 1) = "3" Then
                                    ' Values are passed as {0}..{2} parameters of
                                    ' ExecuteSqlCommand rather than joined into the SQL text.
                                    db.Database.ExecuteSqlCommand("insert into fidelityanagrafica (barcode,telefono,cap) values ({0},{1},{2})", barcodefidelity, numerotelefono, cap)

                                Else
                                    MsgBox("Attenzione, numero telefono non consentito", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                                End If
                            End If
                        End If

                    End If

                    ' Points mode always leaves here, so the amount mode below never runs for the
                    ' same scan, even when both settings are on.
                    Exit Sub

                End If


                ' Amount mode runs only when points mode did not exit, that is when puntiassegnati
                ' is 0.
                If barcodefidelity <> "" And ParametriObjB.FidelityAdImporto = True Then

                    fidelity.Visible = True
                    fidelity.Text = barcodefidelity

                    'legge valore fidelity in anagrafica

                    Dim classeFid As ClasseFidelity
                    classeFid = New ClasseFidelity(ParametriObj.PartitaIva, fidelity.Text)


                    ' Only a 13-character code whose last character equals CheckBar's result for
                    ' that code is kept. Anything else hides the card and clears the input before
                    ' the total is read.
                    If fidelity.Text.Length <> 13 OrElse fidelity.Text.Substring(12, 1) <> CheckBar(fidelity.Text) Then
                        fidelity.Text = ""
                        fidelity.Visible = False
                        Chiave.Text = ""
                        Exit Sub
                    End If

                    Dim datiFid As New ClasseFidelity.Fidelity

                    ' Reads the amount accumulated on the card into the label.
                    Dim totalefidelity As Decimal = classeFid.FidelityLeggiTotale(datiFid)


                    crai_label.Text = "Totale fidelity: " & totalefidelity.ToString("n2")

                    ' Once the accumulated amount has reached fidelityspesaminima, a sound is
                    ' played (the assets wav file if present, otherwise the system Hand sound),
                    ' the user is told the card is full, and the card is dropped from this sale.
                    If totalefidelity >= ParametriObj.fidelityspesaminima Then

                        If File.Exists(My.Application.Info.DirectoryPath & "\assets\giubilo.wav") Then
                            My.Computer.Audio.Play(My.Application.Info.DirectoryPath & "\assets\giubilo.wav", AudioPlayMode.Background)
                        Else
                            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Hand)
                        End If

                        MsgBox("La carta FIDELITY ha già raggiunto la spesa minima. Non può più accumulare importi!!! ", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                        fidelity.Visible = False
                        fidelity.Text = ""

                    End If


                    Chiave.Text = ""
                    Exit Sub

                End If

            End If

            ' Cards for invoices in the 48 range. "481234567890" (12 digits) first becomes
            ' "A481234567890". The 13-character test then sees "0481234567890" once "A" is
            ' replaced by "0", so that value is stored in fidelity and the search stops.
            If ParametriObj.codiceclientecrai <> "" Then

                'codice tessera CRAI x fatture
                If Chiave.Text.Length = 12 And Chiave.Text Like "48*" And IsNumeric(Chiave.Text) Then
                    Chiave.Text = "A" & Chiave.Text
                End If

                If Chiave.Text.Length = 13 And Chiave.Text.Replace("A", "0") Like "048*" And IsNumeric(Mid(Chiave.Text, 2)) Then
                    fidelity.Text = Chiave.Text.Replace("A", "0")
                    fidelity.Visible = True
                    Chiave.Text = ""
                    Exit Sub
                End If

            End If

            ' With ScaricoFlash on, "*5" splits into "" and "5" and sets the multiplier to 5. A
            ' value of 100 or more only plays Giubilo. Either way the search stops, while "*5*2"
            ' has three parts and falls through.
            If ScaricoFlash.Checked = True Then
                If Strings.Left(Chiave.Text, 1) = "*" Then
                    Dim k As String() = Split(Chiave.Text, "*")

                    If UBound(k) = 1 Then
                        If IsNumeric(k(1)) Then
                            If CdblX(k(1)) < 100 Then
                                Moltiplicatore.Text = k(1)
                                Chiave.Text = ""
                            Else
                                Giubilo()
                            End If
                            Exit Sub
                        End If
                    End If
                End If
            End If


            ' Only for sales (operation type 1). "-250" puts a value discount of 2.50 on the line
            ' with the highest IdPos, recalculates totals, and reloads the grid. When there is no
            ' line, the input is left as typed and the search still stops.
            If Strings.Left(Chiave.Text, 1) = "-" Then
                If TipoOperazioneV_A = 1 Then
                    Dim k As String() = Split(Chiave.Text, Strings.Left(Chiave.Text, 1))
                    If UBound(k) = 1 Then
                        If IsNumeric(k(1)) Then

                            Dim prendiultimo = db.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = Sottocassan).OrderByDescending(Function(x) x.IdPos).FirstOrDefault
                            If prendiultimo IsNot Nothing Then
                                'sconto a valore
                                prendiultimo.ScontoValore = k(1) / 100
                                db.Venditas.AddOrUpdate(prendiultimo)
                                db.SaveChanges()
                                CalcolaVendite()
                                Chiave.Text = ""
                                RiempiGrigliaVendite()
                            End If
                            Exit Sub

                        End If
                    End If
                End If
            End If
            ' Generic-price item. "+1250" splits into "" and "1250". "++" and "+++" inputs produce
            ' more than two parts here, so they fall through to their own branches below.
            If Strings.Left(Chiave.Text, 1) = "+" Then
                Dim k1 As String() = Split(Chiave.Text, Strings.Left(Chiave.Text, 1))
                If UBound(k1) = 1 Then
                    If IsNumeric(k1(1)) Then
                        Dim vendita1 As New Welvovik0.Vendita

                        Dim rigo As Welvovik0.Magazz

                        ' The generic article is looked up by a fixed code, and the branch does
                        ' nothing and falls through when that article is missing.
                        rigo = db.Magazzs.AsNoTracking.Where(Function(x) x.Codice = "00000").FirstOrDefault
                        If rigo IsNot Nothing Then
                            vendita1.Codice = "00000"
                            vendita1.Descrizione = rigo.Descrizione
                            vendita1.UM = ""

                            ' Quantity comes from Moltiplicatore, using 1 when it is empty or
                            ' zero.
                            vendita1.Quantità = If(CdblX(Moltiplicatore.Text) <> 0, CdblX(Moltiplicatore.Text), 1)


                            ' The typed number is read as cents unless ArticoloGenericoConPunto is
                            ' set. For example, 1250 becomes a unit price of 12.50, or stays 1250
                            ' when the flag is on.
                            vendita1.Prezzo_Unitario = CdblX(Chiave.Text) / IIf(ParametriObj.ArticoloGenericoConPunto, 1, 100)
                            vendita1.Prezzointero = vendita1.Prezzo_Unitario
                            ' Cost is the price with VAT removed and then the fixed markup
                            ' removed. For example, 12.20 with a 22 rate and a 25 markup gives
                            ' 12.20 / 1.22 / 1.25 = 8.00.
                            vendita1.Costo = vendita1.Prezzo_Unitario / (1 + (rigo.CodiceIva0?.Aliquota / 100)) / (1 + (rigo.RicaricaFissa1 / 100))
                            vendita1.IdArticolo = 0
                            If rigo IsNot Nothing Then vendita1.IdArticolo = rigo.Id
                            vendita1.Sconto1 = 0
                            vendita1.Sconto2 = 0
                            vendita1.Sconto3 = 0
                            vendita1.Sconto4 = 0
                            vendita1.ScontoValore = 0
                            vendita1.NumeroSeriale = ""
                            If rigo IsNot Nothing Then
                                vendita1.Aliquota = rigo.CodiceIva
                            Else
                                Dim ultimoiva = db.Venditas.Where(Function(x) x.TipoOperazione = TipoOperazioneV_A And x.Cassan = Cassan And x.SottoCassaN = Sottocassan).OrderByDescending(Function(x) x.IdPos).FirstOrDefault

                                If ultimoiva IsNot Nothing Then
                                    vendita1.Aliquota = ultimoiva.Aliquota
                                Else
                                    vendita1.Aliquota = 0
                                End If
                            End If
                            vendita1.Cassan = Cassan
                            If TipoOperazioneV_A = 1 Then
                                vendita1.SottoCassaN = Sottocassan
                                vendita1.TipoOperazione = 1
                            Else
                                vendita1.SottoCassaN = SottocassaCn
                                vendita1.TipoOperazione = 2
                            End If
                            ' The row is saved first so that IdPos is generated.
                            ' ScriviRigaGrigliaVendita then receives that id to draw the new line.
                            db.Venditas.AddOrUpdate(vendita1)
                            db.SaveChanges()
                            ScriviRigaGrigliaVendita(True, Nothing, vendita1.IdPos, False)
                            Chiave.Text = ""
                            Exit Sub

                        End If

                    End If
                End If

            End If


            ' "++1250" becomes "+1250" after the replace and splits into two parts, so it uses the
            ' second generic article. "+++1250" still yields three parts here and falls through.
            If Strings.Left(Chiave.Text, 2) = "++" Then
                Dim k1 As String() = Chiave.Text.Replace("++", "+").Split("+")
                If UBound(k1) = 1 Then
                    If IsNumeric(k1(1)) Then
                        Dim vendita1 As New Welvovik0.Vendita

                        Dim rigo As Welvovik0.Magazz

                        rigo = db.Magazzs.AsNoTracking.Where(Function(x) x.Codice = "000000").FirstOrDefault
                        If rigo IsNot Nothing Then
                            vendita1.Codice = rigo.Codice
                            vendita1.Descrizione = rigo.Descrizione
                            vendita1.UM = rigo.UM1
                            vendita1.Quantità = If(CdblX(Moltiplicatore.Text) <> 0, CdblX(Moltiplicatore.Text), 1)


                            ' Same cents rule as the single "+" branch, but the amount comes from
                            ' the split part rather than the whole text.
                            vendita1.Prezzo_Unitario = CdblX(k1(1)) / IIf(ParametriObj.ArticoloGenericoConPunto, 1, 100)
                            vendita1.Prezzointero = vendita1.Prezzo_Unitario
                            vendita1.Costo = vendita1.Prezzo_Unitario / (1 + (rigo.CodiceIva0?.Aliquota / 100)) / (1 + (rigo?.RicaricaFissa1 / 100))
                            vendita1.IdArticolo = 0
                            If rigo IsNot Nothing Then vendita1.IdArticolo = rigo.Id
                            vendita1.Sconto1 = 0
                            vendita1.Sconto2 = 0
                            vendita1.Sconto3 = 0
                            vendita1.Sconto4 = 0
                            vendita1.ScontoValore = 0
                            vendita1.NumeroSeriale = ""
                            vendita1.Aliquota = rigo.CodiceIva
                            vendita1.Cassan = Cassan
                            If TipoOperazioneV_A = 1 Then
                                vendita1.SottoCassaN = Sottocassan
                                vendita1.TipoOperazione = 1
                            Else
                                vendita1.SottoCassaN = SottocassaCn
                                vendita1.TipoOperazione = 2
                            End If
                            db.Venditas.AddOrUpdate(vendita1)
                            db.SaveChanges()
                            ScriviRigaGrigliaVendita(True, Nothing, vendita1.IdPos, False)
                            Chiave.Text = ""
                            Exit Sub

                        End If

                    End If
                End If

            End If


            If Strings.Left(Chiave.Text, 3) = "+++" Then
                ' "+++1250" becomes "+1250" and then splits into "" and "1250", selecting the
                ' third generic article with the same price, quantity and cost rules.
                Dim k1 As String() = Chiave.Text.Replace("+++", "+").Split("+")
                If UBound(k1) = 1 Then
                    If IsNumeric(k1(1)) Then
                        Dim vendita1 As New Welvovik0.Vendita

                        Dim rigo As Welvovik0.Magazz

                        rigo = db.Magazzs.AsNoTracking.Where(Function(x) x.Codice = "0000000").FirstOrDefault
                        If rigo IsNot Nothing Then
                            vendita1.Codice = rigo.Codice
                            vendita1.Descrizione = rigo.Descrizione
                            vendita1.UM = rigo.UM1
                            vendita1.Quantità = If(CdblX(Moltiplicatore.Text) <> 0, CdblX(Moltiplicatore.Text), 1)


                            vendita1.Prezzo_Unitario = CdblX(k1(1)) / IIf(ParametriObj.ArticoloGenericoConPunto, 1, 100)
                            vendita1.Prezzointero = vendita1.Prezzo_Unitario
                            vendita1.Costo = vendita1.Prezzo_Unitario / (1 + (rigo.CodiceIva0?.Aliquota / 100)) / (1 + (rigo?.RicaricaFissa1 / 100))
                            vendita1.IdArticolo = 0
                            If rigo IsNot Nothing Then vendita1.IdArticolo = rigo.Id
                            vendita1.Sconto1 = 0
                            vendita1.Sconto2 = 0
                            vendita1.Sconto3 = 0
                            vendita1.Sconto4 = 0
                            vendita1.ScontoValore = 0
                            vendita1.NumeroSeriale = ""
                            vendita1.Aliquota = rigo.CodiceIva
                            vendita1.Cassan = Cassan
                            If TipoOperazioneV_A = 1 Then
                                vendita1.SottoCassaN = Sottocassan
                                vendita1.TipoOperazione = 1
                            Else
                                vendita1.SottoCassaN = SottocassaCn
                                vendita1.TipoOperazione = 2
                            End If
                            db.Venditas.AddOrUpdate(vendita1)
                            db.SaveChanges()
                            ScriviRigaGrigliaVendita(True, Nothing, vendita1.IdPos, False)
                            Chiave.Text = ""
                            Exit Sub

                        End If

                    End If
                End If

            End If
            ' A leading "\" copies the rest of the text into the fiscal-code field when the text
            ' is a lone "\" or at least nine characters long. The search then continues with the
            ' text unchanged.
            If Mid(Chiave.Text, 1, 1) = "\" And (Len(Chiave.Text) = 1 Or Len(Chiave.Text) >= 9) Then
                codicefiscale.Text = Chiave.Text.Trim.Substring(1)
                Chiave.Focus()

            End If

            ' The same rule with "#" fills the lottery-code field, and processing also continues.
            If Mid(Chiave.Text, 1, 1) = "#" And (Len(Chiave.Text) = 1 Or Len(Chiave.Text) >= 9) Then
                codicelotteria.Text = Chiave.Text.Trim.Substring(1)
                Chiave.Focus()

            End If

            If Len(Chiave.Text) >= 2 Then

                ' "2000C" puts 2000, formatted with sFormato, into the cash field and keeps the
                ' input selected so the next scan replaces it.
                If Strings.Right(Chiave.Text, 1) = "C" Then
                    If IsNumeric(Strings.Left(Chiave.Text, Len(Chiave.Text) - 1)) Then

                        Contanti.Text = Format(CdblX(Strings.Left(Chiave.Text, Len(Chiave.Text) - 1)), sFormato)
                        Chiave.SelectAll()
                        Exit Sub
                    End If
                End If

            End If

            If Len(Chiave.Text) >= 2 Then

                ' A "%S" suffix with a numeric part drops only the final "S", so "10%S" puts "10%"
                ' into the discount field.
                If Strings.Right(Chiave.Text, 2) = "%S" Then
                    If IsNumeric(Strings.Left(Chiave.Text, Len(Chiave.Text) - 2)) Then
                        sconto.Text = Strings.Left(Chiave.Text, Len(Chiave.Text) - 1)
                        Chiave.SelectAll()
                        Exit Sub
                    End If
                End If

            End If


            If Len(Chiave.Text) >= 2 Then

                ' A plain "S" suffix sets a formatted discount only below 1000. A larger number
                ' ending in "S" falls through and is searched as a code.
                If Strings.Right(Chiave.Text, 1) = "S" Then
                    If IsNumeric(Strings.Left(Chiave.Text, Len(Chiave.Text) - 1)) Then
                        If (CdblX(Strings.Left(Chiave.Text, Len(Chiave.Text) - 1))) < 1000 Then
                            sconto.Text = Format(CdblX(Strings.Left(Chiave.Text, Len(Chiave.Text) - 1)), sFormato)
                            Chiave.SelectAll()
                            Exit Sub
                        End If

                    End If
                End If
            End If


            ' Brackets around a scan are removed one end at a time. The empty check sits between
            ' the two, so a lone "(" stops here.
            If Strings.Left(Chiave.Text, 1) = "(" Then
                Chiave.Text = Mid(Chiave.Text, 2)

            End If
            If Chiave.Text = "" Or Chiave.Text = " " Then
                Chiave.Focus()
                Exit Sub
            End If
            If Strings.Right(Chiave.Text, 1) = "(" Then
                Chiave.Text = Strings.Left(Chiave.Text, Len(Chiave.Text) - 1)

            End If
            'ricerca per fatture archiviate
            If Strings.Right(Chiave.Text, 1) = "F" And Len(Chiave.Text) = 14 And IsNumeric(Strings.Left(Chiave.Text, 13)) Then
                Chiave.Text = Strings.Left(Chiave.Text, Len(Chiave.Text) - 1)
            End If


            Dim separatorechiave As String
            separatorechiave = ParametriObj.separatorechiave
            ' The separator splits the input into words for the later searches, and a space is
            ' used when none is configured.
            If separatorechiave = "" Then separatorechiave = " "

            'Ricerca per codice a barre taglia

            If ParametriObj.GestioneTaglia Then

                ' Size barcode layout: "10", then an 8-digit article id, a 2-digit size position
                ' and one more character. For example, "1000000123031" selects article 123 and its
                ' third size in riga order.
                If Chiave.Text.Length = 13 And Mid(Chiave.Text, 1, 2) = "10" Then

                    Dim cid As Long = CLng(CdblX(Mid(Chiave.Text, 3, 8)))

                    Dim elencotaglie = db.MagazzTaglias.Where(Function(x) x.idarticolo = cid).OrderBy(Function(x) x.riga).ToList

                    Dim contatore As Integer

                    contatore = 0

                    For Each rg In elencotaglie
                        contatore = contatore + 1
                        ' The size is chosen by its position in the ordered list, not by its id,
                        ' so reordering riga values changes which size a printed barcode means.
                        If contatore = CdblX(Mid(Chiave.Text, 11, 2)) Then
                            TagliaArticolo = rg.taglia
                        End If
                    Next

                    Dim rsB = db.Magazzs.FirstOrDefault(Function(x) x.Id = cid)
                    If rsB IsNot Nothing Then

                        trovato1 = True

                        Trovato(rsB, trovato1, trovato2, TagliaArticolo, prezzo)
                        Exit Sub

                    End If

                End If
            End If


            'ricerca per codice a barre taglia

            If ParametriObj.GestioneTaglia Then

                TagliaArticolo = ""

                ' Each size can also carry its own barcode. The first match by article id gives
                ' both the size and the article.
                Dim cid = db.MagazzTaglias.Where(Function(x) x.codicebarre = Chiave.Text).OrderBy(Function(x) x.idarticolo).FirstOrDefault
                If cid IsNot Nothing Then
                    TagliaArticolo = cid.taglia
                End If

                If cid IsNot Nothing Then


                    Dim rsB = db.Magazzs.FirstOrDefault(Function(x) x.Id = cid.idarticolo)

                    If rsB IsNot Nothing Then
                        trovato1 = True
                        Trovato(rsB, trovato1, trovato2, TagliaArticolo, prezzo)
                        Exit Sub
                    End If
                End If

            End If


            ' Weighed or priced labels: any 13-character input whose first seven characters match
            ' an article barcode, or an extra barcode, of an article with TipoCodiceBarre 1 or 2.
            If Chiave.Text <> "" And Len(Chiave.Text) = 13 Then

                Dim lunghezzaprefisso As Integer = 7
                Dim qta As Decimal = 0
                Dim Prz_Un As Decimal = 0

                ' Both sides are padded with seven spaces before Substring, so barcodes shorter
                ' than seven characters compare without a range error.
                Dim elencoarticolibarre = db.ArticoloBarres.AsNoTracking.Where(Function(x) (x.CodiceBarre & "       ").Substring(0, lunghezzaprefisso) = (Chiave.Text & "       ").Substring(0, lunghezzaprefisso)).Select(Function(x) x.IdArticolo).ToList


                Dim rsB As Welvovik0.Magazz

                rsB = db.Magazzs.FirstOrDefault(Function(x) (New Integer() {1, 2}).Contains(x.TipoCodiceBarre) And ((x.CodiceBarre & "       ").Substring(0, lunghezzaprefisso) = (Chiave.Text & "       ").Substring(0, lunghezzaprefisso) Or elencoarticolibarre.Contains(x.Id)))

                If rsB IsNot Nothing Then

                    If rsB.TipoCodiceBarre = 1 Then

                        ' Type 1 carries a weight: the five characters after the prefix are
                        ' divided by 1000, so "01250" gives a quantity of 1.250 at Prezzo1.
                        qta = CdblX(Chiave.Text.Substring(7, 5)) / 1000
                        Prz_Un = rsB.Prezzo1
                    End If

                    If rsB.TipoCodiceBarre = 2 Then

                        ' Type 2 carries an amount in cents: "00899" is 8.99. With Prezzo1 = 12.00
                        ' the quantity becomes 8.99 / 12.00 ≈ 0.749 at 12.00. With Prezzo1 = 0 the
                        ' line uses the multiplier quantity at 8.99.
                        Prz_Un = CdblX(Chiave.Text.Substring(7, 5)) / 100
                        If rsB.Prezzo1 <> 0 Then
                            qta = Prz_Un / rsB.Prezzo1
                            Prz_Un = rsB.Prezzo1

                        Else
                            qta = If(CdblX(Moltiplicatore.Text) <> 0, CdblX(Moltiplicatore.Text), 1)
                        End If

                    End If

                    ' Without ScaricoFlash the quantity travels to Trovato in prezzo and the
                    ' computed unit price is not passed. With ScaricoFlash the row is written here
                    ' directly.
                    If ScaricoFlash.Checked = False Then
                        trovato1 = True
                        prezzo = qta
                        Trovato(rsB, trovato1, trovato2, TagliaArticolo, prezzo)
                        Exit Sub

                    Else

                        Dim vendita1 As New Welvovik0.Vendita

                        vendita1.Codice = rsB.Codice
                        vendita1.Descrizione = rsB.Descrizione
                        vendita1.UM = rsB.UM1
                        vendita1.Quantità = qta
                        vendita1.Prezzo_Unitario = Prz_Un
                        vendita1.Prezzointero = vendita1.Prezzo_Unitario
                        vendita1.Costo = vendita1.Prezzo_Unitario / (1 + (rsB.CodiceIva0?.Aliquota / 100)) / (1 + (rsB.RicaricaFissa1 / 100))
                        vendita1.IdArticolo = 0
                        If rsB IsNot Nothing Then vendita1.IdArticolo = rsB.Id
                        vendita1.Sconto1 = 0
                        vendita1.Sconto2 = 0
                        vendita1.Sconto3 = 0
                        vendita1.Sconto4 = 0
                        vendita1.ScontoValore = 0
                        vendita1.NumeroSeriale = ""
                        vendita1.Aliquota = rsB.CodiceIva
                        vendita1.Cassan = Cassan

                        If TipoOperazioneV_A = 1 Then
                            vendita1.SottoCassaN = Sottocassan
                            vendita1.TipoOperazione = 1
                        Else
                            vendita1.SottoCassaN = SottocassaCn
                            vendita1.TipoOperazione = 2
                        End If
                        db.Venditas.AddOrUpdate(vendita1)
                        db.SaveChanges()

                        Chiave.Text = ""
                        ' When enabled, the line total (quantity × unit price) is also shown
                        ' through BandieraForm.
                        If ParametriObj.bandierabanco = True Then
                            BandieraForm(Format(qta * Prz_Un, sFormato))
                        End If

                        ScriviRigaGrigliaVendita(True, Nothing, vendita1.IdPos, False)
                        Exit Sub

                    End If

                End If

            End If

            ' When serial numbers are required, the input is tried as a serial recorded in the
            ' movement history, and the lowest article id carrying it wins.
            If ParametriObjB.RichiestaNumeroSeriale = True Then
                Dim storicoSeriale = db.Storicos.AsNoTracking.Where(Function(x) x.NumeroSeriale = Chiave.Text).OrderBy(Function(x) x.IdArticolo).FirstOrDefault

                Dim rsB As Welvovik0.Magazz

                If storicoSeriale IsNot Nothing Then


                    rsB = db.Magazzs.FirstOrDefault(Function(x) x.Id = storicoSeriale.IdArticolo)

                    If rsB IsNot Nothing Then
                        trovato1 = True
                        Trovato(rsB, trovato1, trovato2, TagliaArticolo, prezzo)
                        Exit Sub

                    End If

                End If

            End If


            If Chiave.Text.Trim <> "" Then

                Dim rsB As Welvovik0.Magazz

                Vettore = Split(Chiave.Text, separatorechiave)

                Dim config_dim_equiv_BLN As Integer
                Dim config_dim_frazi_BLN As Integer
                Dim elencoarticolibarre As System.Collections.Generic.List(Of System.Nullable(Of Integer))

                ' numerocifregrattaevinci packs two lengths. For example, 1318 gives 13 characters
                ' to compare and 18 as the minimum input length.
                config_dim_equiv_BLN = Int(ParametriObj.numerocifregrattaevinci / 100)
                config_dim_frazi_BLN = ParametriObj.numerocifregrattaevinci Mod 100


                'codice a barre

                elencoarticolibarre = db.ArticoloBarres.AsNoTracking.Where(Function(x) x.CodiceBarre = Chiave.Text).Select(Function(x) x.IdArticolo).ToList


                'ricerca codice a barre in codice barre anagrafe articoli

                rsB = db.Magazzs.FirstOrDefault(Function(x) x.CodiceBarre = Chiave.Text Or (x.CodiceBarre <> "" And Chiave.Text.Length >= config_dim_frazi_BLN And x.CodiceBarre = (Chiave.Text & "          ").Substring(0, config_dim_equiv_BLN)) Or elencoarticolibarre.Contains(x.Id))


                If rsB IsNot Nothing Then

                    trovato1 = True

                    ' An article with more than one size row is passed with trovato1 cleared,
                    ' because a plain barcode does not say which size is meant.
                    If ParametriObj.GestioneTaglia Then
                        Dim tagleleggi = db.MagazzTaglias.Where(Function(x) x.idarticolo = rsB.Id).ToList
                        If tagleleggi.Count > 1 Then
                            trovato1 = False
                        End If
                    End If

                    Trovato(rsB, trovato1, trovato2, TagliaArticolo, prezzo)
                    Exit Sub

                End If
            End If

            ' Label from the first scale type: "Z2", 14 characters, the rest numeric after the
            ' first character. Characters 5 to 8 name the scale file, read from a folder named
            ' after the first ten characters of mylibreria.adessorovescio with underscores
            ' removed.
            If Strings.Left(Chiave.Text, 2) = "Z2" And Chiave.Text.Length = 14 And IsNumeric(Chiave.Text.Substring(1)) Then
                Dim barcodearticolo As String = Chiave.Text.Substring(4, 4)

                Dim percorsofilebilancia As String
                percorsofilebilancia = ParametriPerPC?.percorsofilebilancia
                If percorsofilebilancia <> "" Then
                    Dim percorsocartella As String
                    percorsocartella = percorsofilebilancia & "\" & mylibreria.adessorovescio.Substring(0, 10).Replace("_", "")
                    If Directory.Exists(percorsocartella) Then
                        Dim nomefilexpilota As String = percorsocartella & "\0100" & barcodearticolo & ".txt"

                        If File.Exists(nomefilexpilota) Then

                            Dim fileletto As String() = File.ReadAllLines(nomefilexpilota)


                            For Each riga In fileletto

                                ' Only lines starting with "*" are items. Fixed columns give the
                                ' code (5 characters from offset 11), the description (27 from
                                ' 17), the price in cents (7 from 44) and the quantity in
                                ' thousandths (7 from 61).
                                If riga.Substring(0, 1) = "*" Then

                                    Dim codicearticolo As String = riga.Substring(11, 5)
                                    Dim idarticolo As Long = 0
                                    Dim descrarticolo As String = riga.Substring(17, 27)
                                    Dim prezzoarticolo As Decimal = CdblX(riga.Substring(44, 7)) / 100
                                    Dim qtaarticolo As Decimal = CdblX(riga.Substring(61, 7)) / 1000
                                    Dim ivaarticolo As Integer = 0
                                    Dim umarticolo As String = ""

                                    Dim rigo = db.Magazzs.AsNoTracking.Where(Function(x) x.Codice = codicearticolo).FirstOrDefault

                                    ' When the code exists in the article file, its id,
                                    ' description, unit and VAT replace the values from the scale
                                    ' file. Otherwise the scale's own description is kept with VAT
                                    ' 0.
                                    If rigo IsNot Nothing Then
                                        idarticolo = rigo.Id
                                        descrarticolo = rigo.Descrizione
                                        umarticolo = rigo.UM1
                                        ivaarticolo = rigo.CodiceIva
                                    End If

                                    Dim vendita1 As New Welvovik0.Vendita

                                    vendita1.Codice = codicearticolo
                                    vendita1.Descrizione = descrarticolo
                                    vendita1.UM = umarticolo
                                    vendita1.Quantità = qtaarticolo
                                    vendita1.Prezzo_Unitario = prezzoarticolo
                                    vendita1.Prezzointero = prezzoarticolo
                                    vendita1.Costo = 0
                                    vendita1.IdArticolo = idarticolo
                                    vendita1.Sconto1 = 0
                                    vendita1.Sconto2 = 0
                                    vendita1.Sconto3 = 0
                                    vendita1.Sconto4 = 0
                                    vendita1.ScontoValore = 0
                                    vendita1.NumeroSeriale = ""
                                    vendita1.Aliquota = ivaarticolo
                                    vendita1.Cassan = Cassan
                                    vendita1.SottoCassaN = Sottocassan
                                    ' Scale lines are always booked as sales on Sottocassan,
                                    ' whatever the current operation type, and each line is saved
                                    ' and drawn on its own.
                                    vendita1.TipoOperazione = 1
                                    db.Venditas.AddOrUpdate(vendita1)
                                    db.SaveChanges()

                                    ScriviRigaGrigliaVendita(True, Nothing, vendita1.IdPos, False)
                                End If

                            Next

                            ' The input is cleared and the search stops only when the file was
                            ' found. A missing folder or file lets the label fall through to the
                            ' later searches.
                            Chiave.Text = ""

                            Exit Sub

                        End If
                    End If
                End If

            End If

            'lettura a barre vendita con bilancia moderna

            If Strings.Left(Chiave.Text.ToUpper, 2) = "B2" And Chiave.Text.Length = 14 And IsNumeric(Chiave.Text.Substring(1)) Then
                ' Second scale type: "B2" in any letter case with the same 14-character shape. The
                ' file is read from a folder named after today's short date with "/" replaced by
                ' "-", so the folder name follows the machine's date format.
                Dim barcodearticolo As String = Chiave.Text.Substring(4, 4)


                Dim percorsofilebilancia As String
                percorsofilebilancia = ParametriPerPC?.percorsofilebilancia
                If percorsofilebilancia <> "" Then
                    Dim percorsocartella As String
                    percorsocartella = percorsofilebilancia & "\" & Today.ToShortDateString.Replace("/", "-")
                    If Directory.Exists(percorsocartella) Then
                        Dim nomefilexpilota As String = percorsocartella & "\C0000" & barcodearticolo & "1" & ".txt"

                        If File.Exists(nomefilexpilota) Then

                            Dim fileletto As String() = File.ReadAllLines(nomefilexpilota)

                            For Each riga In fileletto


                                Dim vsplit = riga.Split(":")
                                ' Lines must split into exactly 16 colon-separated fields: code 6,
                                ' description 7, quantity 10, unit 11 and price 12, all taken as
                                ' written without scaling.
                                If vsplit.Length = 16 Then
                                    Dim codicearticolo As String = vsplit(6).Trim
                                    Dim idarticolo As Long = 0
                                    Dim descrarticolo As String = vsplit(7).Trim
                                    Dim prezzoarticolo As Decimal = CdblX(vsplit(12))
                                    Dim qtaarticolo As Decimal = CdblX(vsplit(10))
                                    Dim ivaarticolo As Integer = 0
                                    Dim umarticolo As String = vsplit(11).Trim

                                    Dim rigo = db.Magazzs.AsNoTracking.Where(Function(x) x.Codice = codicearticolo).FirstOrDefault

                                    If rigo IsNot Nothing Then
                                        idarticolo = rigo.Id
                                        descrarticolo = rigo.Descrizione
                                        umarticolo = rigo.UM1
                                        ivaarticolo = rigo.CodiceIva
                                    End If

                                    Dim vendita1 As New Welvovik0.Vendita

                                    vendita1.Codice = codicearticolo
                                    vendita1.Descrizione = descrarticolo
                                    vendita1.UM = umarticolo
                                    vendita1.Quantità = qtaarticolo
                                    vendita1.Prezzo_Unitario = prezzoarticolo
                                    vendita1.Prezzointero = prezzoarticolo
                                    vendita1.Costo = 0
                                    vendita1.IdArticolo = idarticolo
                                    vendita1.Sconto1 = 0
                                    vendita1.Sconto2 = 0
                                    vendita1.Sconto3 = 0
                                    vendita1.Sconto4 = 0
                                    vendita1.ScontoValore = 0
                                    vendita1.NumeroSeriale = ""
                                    vendita1.Aliquota = ivaarticolo
                                    vendita1.Cassan = Cassan
                                    vendita1.SottoCassaN = Sottocassan
                                    vendita1.TipoOperazione = 1
                                    db.Venditas.AddOrUpdate(vendita1)
                                    db.SaveChanges()
                                    ScriviRigaGrigliaVendita(True, Nothing, vendita1.IdPos, False)
                                End If

                            Next

                            Chiave.Text = ""

                            Exit Sub

                        End If
                    End If
                End If
            End If

            'n giornali fac simile

            If Strings.Left(Chiave.Text, 1) = "V" And Chiave.Text.Length > 7 And IsNumeric(Chiave.Text.Substring(1)) Then

                Dim codicebarrev As String = Chiave.Text.Substring(1)

                Dim elencoarticolibarre = db.ArticoloBarres.AsNoTracking.Where(Function(x) x.CodiceBarre = codicebarrev).Select(Function(x) x.IdArticolo)

                Dim rsB As Welvovik0.Magazz

                rsB = db.Magazzs.FirstOrDefault(Function(x) (x.CodiceBarre = codicebarrev Or elencoarticolibarre.Contains(x.Id)))

                If rsB IsNot Nothing Then
                    trovato1 = True
                    trovato2 = True
                    Trovato(rsB, trovato1, trovato2, TagliaArticolo, prezzo)
                    Exit Sub

                End If

            End If

            If Chiave.Text.Trim <> "" Then

                Vettore = Split(Chiave.Text, separatorechiave)

                ' Exact article code or supplier article code. When several articles match, the
                ' first by description wins, and both flags stay False.
                Dim rsB As Welvovik0.Magazz = db.Magazzs.AsNoTracking.Where(Function(x) x.Codice = Chiave.Text Or x.CodArtFornitore = Chiave.Text).OrderBy(Function(x) x.Descrizione).FirstOrDefault

                If rsB IsNot Nothing Then
                    Trovato(rsB, trovato1, trovato2, TagliaArticolo, prezzo)
                    Exit Sub

                End If
            End If

            'ricerca per codice prodotto tabacchi (anche senza barre, su articolo di magazzino)

            If ParametriObj.PrefissoCodiceTabacchi <> "" Then

                If Chiave.Text.Trim <> "" Then

                    Vettore = Split(Chiave.Text, separatorechiave)

                    ' Tobacco products are stored with a configured code prefix, so the typed code
                    ' is retried with that prefix added.
                    Dim rsB As Welvovik0.Magazz = db.Magazzs.AsNoTracking.Where(Function(x) x.Codice = ParametriObj.PrefissoCodiceTabacchi & Chiave.Text).OrderBy(Function(x) x.Descrizione).FirstOrDefault
                    If rsB IsNot Nothing Then
                        Trovato(rsB, trovato1, trovato2, TagliaArticolo, prezzo)
                        Exit Sub

                    End If
                End If
            End If

            ' A trailing "*" lists articles whose code starts with the text before it, for example
            ' "AB*" for codes beginning "AB". With no matches, the text, star included, goes on to
            ' the description search.
            If Strings.Right(Chiave.Text, 1) = "*" Then
                Dim rsFT As IQueryable(Of Welvovik0.Magazz)

                rsFT = db.Magazzs.AsNoTracking.AsQueryable
                Dim denominazion As String
                denominazion = Strings.Left(Chiave.Text, Len(Chiave.Text) - 1)
                rsFT = rsFT.Where(Function(x) x.Codice.StartsWith(denominazion))
                rsFT = rsFT.OrderBy(Function(x) x.Codice)
                Dim listartf = rsFT.ToList
                If listartf.Count > 0 Then
                    RiempiLista(listartf)
                    Chiave.SelectAll()
                    Exit Sub

                End If
            End If

            Dim ConItem As Boolean = True

            Dim idcli As Double = CdblX(clienteattivo.Text)

            Dim rsFo = db.Magazzs.AsNoTracking.AsQueryable

            'controllo se ci sono articoli smazzati ai clienti

            If Chiave.Text = "  " And CdblX(clienteattivo.Text) <> 0 Then

                Dim idarticolismazz = db.Storicos.AsNoTracking.Where(Function(x) x.Tipomov = 1 And x.CodCliFor = idcli).Select(Function(x) x.IdArticolo)
                rsFo = rsFo.Where(Function(x) (idarticolismazz.Contains(x.Id)))


            End If

            ' Hidden articles are never listed by the free-text search.
            rsFo = rsFo.Where(Function(x) Not x.NonVisibile)

            ' On purchases (operation type 2) with a customer selected, only articles whose
            ' supplier is that customer are listed.
            If TipoOperazioneV_A = "2" Then
                If idcli <> 0 Then
                    rsFo = rsFo.Where(Function(x) x.codfornitore = idcli)


                End If
            End If

            Vettore = Split(Chiave.Text, separatorechiave)

            ' The first word must start the description. For "PASTA 500 BAR", the description must
            ' start with "PASTA".
            Dim strSearch11 As String = Vettore(0)
            rsFo = rsFo.Where(Function(x) x.Descrizione.StartsWith(strSearch11))

            Dim rsFoDescrizione = rsFo.Where(Function(r) True)

            For i As Integer = 1 To UBound(Vettore)
                Dim elemento As String = Vettore(i)
                If elemento.Trim <> "" Then
                    ' Each further non-empty word must appear somewhere in the joined code, id,
                    ' barcode, descriptions, brand and supplier code. All words must match, so
                    ' "500" and "BAR" both have to be found.
                    rsFoDescrizione = rsFoDescrizione.Where(Function(x) (" " & x.Codice & x.Id & x.CodiceBarre & x.Descrizione & x.Descrizioneb & x.marca & x.CodArtFornitore).Contains(elemento))
                End If
            Next

            'ricerca per codice a barra

            Dim rsFoBarre = rsFo.Where(Function(r) True)

            For i As Integer = 1 To UBound(Vettore)
                Dim varcontains As String = Vettore(i)
                If varcontains.Trim <> "" Then

                    ' As an alternative, each further word may instead appear inside one of the
                    ' article's extra barcodes, again requiring every word.
                    Dim elencoarticolibarre1 = db.ArticoloBarres.AsNoTracking.Where(Function(x) x.CodiceBarre.Contains(varcontains)).Select(Function(x) x.IdArticolo)
                    rsFoBarre = rsFoBarre.Where(Function(x) elencoarticolibarre1.Contains(x.Id))
                End If
            Next

            ' An article is kept if it satisfies the text route or the barcode route. With a
            ' single word both routes equal rsFo, so only the prefix filter applies.
            rsFo = rsFo.Where(Function(x) rsFoDescrizione.Any(Function(d) d.Id = x.Id) Or rsFoBarre.Any(Function(d) d.Id = x.Id))

            ' The checkbox adds the same customer-history restriction as the two-space shortcut,
            ' for any search text.
            If soloarticoligiamovimentati.Checked Then

                If idcli <> 0 Then

                    Dim idarticolismazz = db.Storicos.AsNoTracking.Where(Function(x) x.Tipomov = 1 And x.CodCliFor = idcli).Select(Function(x) x.IdArticolo)
                    rsFo = rsFo.Where(Function(x) idarticolismazz.Contains(x.Id))

                End If

            End If

            If ParametriObj.colonnafornitoreinlistavendita Then
                ' The related supplier record is loaded only when the list shows a supplier
                ' column.
                rsFo = rsFo.Include(Function(x) x.Cliente)
            End If

            ' Results are sorted by description and shown in the pick list, and the input stays
            ' selected for the next search.
            Dim listart = rsFo.OrderBy(Function(x) x.Descrizione).ToList
            If listart.Count > 0 Then
                RiempiLista(listart)
                Chiave.SelectAll()
                Exit Sub

            End If

            ' Nothing matched. In ScaricoFlash mode a numeric input longer than five characters,
            ' usually an unknown barcode, triggers Giubilo.
            If ScaricoFlash.Checked And IsNumeric(Chiave.Text) And Chiave.Text.Length > 5 Then
                Giubilo()
            End If

            ' Only this no-result path resets the multiplier. Every earlier exit leaves
            ' Moltiplicatore as it was for the next entry.
            Chiave.SelectAll()
            Moltiplicatore.Text = ""

        End Using
    End Sub

End Class
