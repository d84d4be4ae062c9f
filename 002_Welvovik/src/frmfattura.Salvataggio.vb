' Saves the invoice on the form and returns its database id, then brings every record tied to it
' into line with what was saved. The Fattura entity and its detail rows are written through the
' Entity Framework context, while most of the other tables are written with SQL text on the shared
' ADODB connection Conn. The invoice id that SaveChanges assigns is the key for all later steps:
' the sale rows, the storico rows, the DDTs it covers, the agent and customer ledger (partitario)
' rows, the accounting registrations and the stock unloading. Payments on the DDTs it absorbs are
' parked under the negative of IdentificativoPc and then moved onto the first instalment written.
' User prompts and GoTo labels can skip the ledger, accounting and stock steps.
Imports System.Data.OleDb
Imports System.Runtime.ExceptionServices
Imports FatturaElettronica
Imports FatturaElettronica.Common
Imports FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi
Imports System.Security.Cryptography.X509Certificates
Imports System.Web
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Security.Cryptography
Imports System.Data.Entity
Imports System.Diagnostics.Eventing.Reader
Imports System.Data.Entity.Migrations
Imports Welvovik.Welvovik0
Imports It.FattureInCloud.Sdk.Api
Imports System.Net.Http
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Runtime.InteropServices.Marshal
Imports FatturaElettronica.FatturaElettronicaHeader
Imports System.Runtime.CompilerServices
Imports Twilio.Base
Imports FastMember
Imports FatturaElettronica.SchemaDetails

Partial Public Class frmfattura
    Inherits System.Windows.Forms.Form

    Private Function MemFattura() As Integer
        ' The context stays open for the whole method, so the EF reads and writes here share it,
        ' and it is disposed on every exit path, including the GoTo jumps to labels that sit
        ' inside the block.
        Using ctx As DBWelvovik = New DBWelvovik
            Dim v As ADODB.Recordset = New ADODB.Recordset
            Dim v1 As ADODB.Recordset = New ADODB.Recordset
            ' A non-zero id means an existing invoice is being saved again (reprint). Zero means a
            ' new invoice, and several later steps check this same value.
            Dim WFattura = mylibreria.CdblX(idfatturaDaRistampa.Text)
            If WFattura = 0 Then
                ' For a new invoice, any Fatturedati row with the same document type,
                ' tipomovimento 0, number, year and letter is removed first. This keeps a second
                ' header from existing beside the one about to be saved.
                Conn.Execute("delete from Fatturedati where tipodocumento='" & FlagProvenienza & "' and tipomovimento=0 and " &
                             " numdoc='" & Rp(Nfattura.Text) & "' and year(datadoc)=" & Year(datafattura.Text) &
                             " and lettera ='" & Rp(lettera.Text) & "'")
            End If
            Dim eliminaDDTCaricatiInPartitario As Boolean
            eliminaDDTCaricatiInPartitario = False
            ' The question is asked only outside end-of-month DDT printing, for non-DDT documents,
            ' when the DDTinpartitario parameter is on, and only if a sale line being invoiced
            ' refers to a document that already has partitario rows.
            If Not Flag_Stampa_DDT_Fine_Mese And Not FlagProvenienza = "DDT" And Parametri!DDTinpartitario Then
                Dim vendite = (From x In ctx.Partitarios Select x.iddocumento).Distinct.ToList
                If venditaDaGestires.Any(Function(x) vendite.Contains(x.Iddocumentoriferimento)) Then
                    If MsgBox("Eliminare i DDT inseriti in questo documento dal partitario?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        eliminaDDTCaricatiInPartitario = True
                    End If
                End If
            End If
            ' In end-of-month DDT printing the choice comes from
            ' Flag_Stampa_DDT_Fine_Mese_eliminaddtpartitario instead of a prompt. When
            ' Flag_Stampa_DDT_Fine_Mese_prova is set, the DDT partitario rows are always kept.
            If Flag_Stampa_DDT_Fine_Mese Then
                eliminaDDTCaricatiInPartitario = Flag_Stampa_DDT_Fine_Mese_eliminaddtpartitario
                If Flag_Stampa_DDT_Fine_Mese_prova Then
                    eliminaDDTCaricatiInPartitario = False
                End If
            End If

            Dim idnumberfatturaInserita As Integer
            ' The detail rows are loaded with the header so that the detail loop below and the
            ' save see the invoice's existing lines. When WFattura is 0 nothing matches and a new
            ' entity is created.
            Dim fattura As Fattura = (From x In ctx.Fatturas Where x.idnumber = WFattura).Include(Function(x1) x1.FatturaDetts).FirstOrDefault
            If fattura Is Nothing Then
                fattura = New Fattura
            End If

            RiempiFatturaOggetto(fattura)
            ' After RiempiFatturaOggetto has filled the entity, these navigation properties and
            ' each detail's CodiceIva are cleared. AddOrUpdate and SaveChanges then work on the
            ' invoice and its detail rows without walking into the related customer, payment,
            ' ledger, storico or VAT-code objects.
            fattura.Partitarios = Nothing
            fattura.Storicos = Nothing
            fattura.Cliente = Nothing
            fattura.Pagamento = Nothing
            For Each r In fattura.FatturaDetts
                r.CodiceIva = Nothing
            Next

            ' AddOrUpdate matches on the entity key. An existing idnumber updates the row, and
            ' idnumber 0 inserts a new one.
            ctx.Fatturas.AddOrUpdate(fattura)
            ctx.SaveChanges()


            ' The key is read only after SaveChanges, because for a new invoice the database
            ' assigns it during that call.
            idnumberfatturaInserita = fattura.idnumber

            ' Only a new invoice links its sale rows. Each detail's IdPosVendita must match a
            ' Vendita; if none matches, vend is Nothing and the assignment throws.
            If WFattura = 0 Then
                For Each rigap In fattura.FatturaDetts
                    Dim datiriga As FatturaDett = rigap
                    Dim vend = (From x In ctx.Venditas Where x.IdPos = datiriga.IdPosVendita).FirstOrDefault
                    ' The detail's own Idpos exists at this point because the first SaveChanges
                    ' has already inserted the detail rows. The sale row stores it so the sale
                    ' points back to the invoice line.
                    vend.Idfatturearticoli = datiriga.Idpos
                    ctx.FatturaDetts.AddOrUpdate(datiriga)
                Next
                ctx.SaveChanges()
            End If
            ' Storico rows already tied to this invoice id get the current customer, date and full
            ' document number, so a reprint with changed header data keeps them in step.
            Conn.Execute("update storico Set codclifor=" & CdblX(idcliente.Text) & ",Data=str_to_date('" & Rp(datafattura.Text) & "','%d/%m/%Y'),Datadoc=str_to_date('" & Rp(datafattura.Text) & "','%d/%m/%Y'),Numerodoc='" & Rp(nfattura_completo.Text) & "' where IdNumberFattura=" & idnumberfatturaInserita)
            ' This clears any payments still parked under the negative IdentificativoPc before new
            ' ones are parked there. The first instalment written later picks up only the payments
            ' from this save.
            Conn.Execute("delete from partitarioclientipag where   idpartita=" & (IdentificativoPc * -1))
            For Each rr In venditaDaGestires
                If rr.Iddocumentoriferimento <> 0 Then
                    If eliminaDDTCaricatiInPartitario Then
                        ' Before a DDT's partita is deleted, its payments are re-parked under the
                        ' negative IdentificativoPc so they survive the delete. The order of these
                        ' two statements matters.
                        Conn.Execute("update partitarioclientipag set idpartita=" & (IdentificativoPc * -1) & " where idpartita in (select idnum from partitarioclienti where iddocumento=" & rr.Iddocumentoriferimento & ")")
                        Conn.Execute("Delete  from partitarioclienti where iddocumento=" & rr.Iddocumentoriferimento)
                    End If
                    Dim riga As ADODB.Recordset
                    riga = New ADODB.Recordset
                    ' Only a DDT or BOLLETTA document with this id is stamped. Other document
                    ' types referenced by a sale line are left alone.
                    riga.Open("select * from Fatturedati where (tipodocumento='DDT' or tipodocumento='BOLLETTA') and " & _
                    " idnumber=" & rr.Iddocumentoriferimento & " limit 1", Conn, 3, 3)
                    If Not riga.BOF Then
                        Dim stringaaggiorna = ""
                        stringaaggiorna = "Update Fatturedati set "
                        stringaaggiorna = stringaaggiorna & " fatturatodatafattura = '" & DataToMySql(datafattura.Text) & "',"
                        ' The letter is appended after a slash only when present. For example,
                        ' number 15 with letter A is stored as "15 / A", and number 15 alone is
                        ' stored as "15".
                        stringaaggiorna = stringaaggiorna & " fatturatonumerofattura = '" & Rp(Nfattura.Text) & IIf(lettera.Text <> "", " / " & Rp(lettera.Text), "") & "',"
                        stringaaggiorna = stringaaggiorna & " fatturatoidfattura = " & idnumberfatturaInserita
                        stringaaggiorna = stringaaggiorna & " where "
                        stringaaggiorna = stringaaggiorna & " idnumber= " & riga!idnumber
                        Conn.Execute(stringaaggiorna)
                    End If
                    riga.Close()
                End If
            Next

            ' These recordsets are reused for several queries below, so each must be closed before
            ' it is opened again.
            Dim vpIva As ADODB.Recordset
            vpIva = New ADODB.Recordset
            'Controllo se è da memorizare in partitario, nel caso di cliente inserito
            'Inseriamo anche la parte imponibile della fattura che farà riferimento 
            'all'agente

            Dim v2 As ADODB.Recordset
            v2 = New ADODB.Recordset

            Dim v3 As ADODB.Recordset
            v3 = New ADODB.Recordset


            Dim v4 As ADODB.Recordset
            v4 = New ADODB.Recordset
            ' All ledger writing, and the accounting registrations after the saltapartitario
            ' label, run only when both FlagMemorizzaPartitario and the MemorizzaInPartitario
            ' checkbox are set.
            If FlagMemorizzaPartitario Then
                If MemorizzaInPartitario.Checked Then
                    'gestione Agenti
                    If Val(idagente.Text) > 0 Then
                        Dim totalearticoli As Decimal = 0
                        ' Earlier agent rows for this invoice are removed first: the
                        ' partitarioagenti rows by document id, and the agent's partitarioclienti
                        ' row by number, year and the 'AGENTE-' document type. Saving again
                        ' therefore replaces them rather than adding to them.
                        Conn.Execute("delete from partitarioagenti where iddocumento=" & idnumberfatturaInserita)
                        Conn.Execute("delete  from partitarioclienti where codcliente=" & CdblX(idagente.Text) & " and year(data)=" & Year(datafattura.Text) & " and numdoc='" & Rp(nfattura_completo.Text) & "' and tipodocumento='AGENTE-" & FlagProvenienza & "'")
                        Dim VmAgenti As ADODB.Recordset
                        Dim VmVendite As ADODB.Recordset

                        VmAgenti = New ADODB.Recordset
                        VmVendite = New ADODB.Recordset

                        VmAgenti.Open("select * from clienti where codice=" & Val(idagente.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        If Not VmAgenti.BOF Then
                            ' The commission is computed from the vendite rows of the current
                            ' Cassan with tipooperazione 1 and SottoCassaN 77, not from the saved
                            ' detail rows.
                            VmVendite.Open("select * from vendite Where tipooperazione=1 and cassan = " & Cassan & " And SottoCassaN = 77", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            With VmVendite
                                While Not VmVendite.EOF
                                    Dim tot As Decimal
                                    tot = CDec(.Fields("prezzo_unitario").Value)
                                    v.Open("select * from magazz where codice='" & Rp(.Fields("Codice").Value & "") & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                    Dim provv As Single
                                    provv = Nulloto0(VmVendite!Provvigione.Value)
                                    Dim Iva As Decimal
                                    Iva = CercaCodiceIva(VmVendite!Aliquota.Value)
                                    Dim Quantita As Single
                                    Quantita = Nulloto0(VmVendite!Quantità.Value)
                                    ' Quantità2, when non-zero, replaces Quantità as the quantity
                                    ' used for the commission.
                                    If Nulloto0(VmVendite!Quantità2.Value) <> 0 Then
                                        Quantita = Nulloto0(VmVendite!Quantità2.Value)
                                    End If
                                    ' When Provvigioneineuro is 0, Provvigione is a percentage of
                                    ' the net line value. Otherwise it is a fixed amount added
                                    ' once per row.
                                    If Parametri!Provvigioneineuro.Value = 0 Then
                                        If dettaglioaprezziivaesclusa.Checked Then
                                            ' With prices that exclude VAT, the net is the price
                                            ' after the four percentage discounts in sequence,
                                            ' minus ScontoValore, times the quantity, and then
                                            ' times provv/100.
                                            totalearticoli = totalearticoli + (Quantita * (tot * (1 - (VmVendite!sconto1.Value / 100)) *
                                                                                       (1 - (VmVendite!sconto2.Value / 100)) *
                                                                                       (1 - (VmVendite!sconto3.Value / 100)) *
                                                                                       (1 - (VmVendite!sconto4.Value / 100)) -
                                                                              Nulloto0(VmVendite!ScontoValore.Value)) * provv / 100)
                                        Else
                                            ' With prices that include VAT, the VAT is removed
                                            ' first. For example, price 122, rate 22, sconto1 10,
                                            ' other discounts 0 and quantity 2 at 5% give 122/1.22
                                            ' = 100, then 90 after the discount, then 180, for a
                                            ' commission of 9.
                                            totalearticoli = totalearticoli + (Quantita * (((tot) / (1 + (Iva / 100))) * (1 -
                                                                    (VmVendite!sconto1.Value / 100)) *
                                                                    (1 - (VmVendite!sconto2.Value / 100)) *
                                                                    (1 - (VmVendite!sconto3.Value / 100)) *
                                                                    (1 - (VmVendite!sconto4.Value / 100)) -
                                                                    Nulloto0(VmVendite!ScontoValore.Value)) * provv / 100)
                                        End If
                                    Else
                                        totalearticoli = totalearticoli + provv
                                    End If
                                    v.Close()
                                    .MoveNext()
                                End While
                            End With
                            VmVendite.Close()
                            Dim lddt As Long
                            Dim stringaaggiorna As String
                            ' RecordVuotoMysql supplies the key of the row that the single UPDATE
                            ' below fills. Each fragment starts with a comma, and Substring(1)
                            ' drops the first one.
                            lddt = RecordVuotoMysql("partitarioclienti", Conn, "idnum", 0)
                            stringaaggiorna = ""
                            stringaaggiorna = stringaaggiorna & ",codcliente=" & CdblX(idagente.Text)
                            stringaaggiorna = stringaaggiorna & ",iddocumento=" & idnumberfatturaInserita
                            stringaaggiorna = stringaaggiorna & ",Tipo='A'"
                            stringaaggiorna = stringaaggiorna & ",Data=str_to_date('" & Rp(datafattura.Text) & "','%d/%m/%Y')"
                            stringaaggiorna = stringaaggiorna & ",NumDoc='" & Rp(nfattura_completo.Text) & "'"
                            stringaaggiorna = stringaaggiorna & ",orario='" & adessorovescio() & "'"
                            stringaaggiorna = stringaaggiorna & ",TipoDocumento='AGENTE-" & FlagProvenienza & "'"
                            stringaaggiorna = stringaaggiorna & ",TotaleDoc=" & RValuta(CdblX(nettodapagare.Text))
                            stringaaggiorna = stringaaggiorna & ",NRata=" & 1
                            stringaaggiorna = stringaaggiorna & ",Scadenza=str_to_date('" & Rp(datafattura.Text) & "','%d/%m/%Y')"
                            ' Totale holds the commission total, while TotaleDoc holds the
                            ' invoice's net amount to be paid.
                            stringaaggiorna = stringaaggiorna & ",Totale=" & RValuta(totalearticoli)
                            stringaaggiorna = stringaaggiorna & ",Note='" & Rp(cliente_d.Text) & "'"
                            stringaaggiorna = stringaaggiorna & ",codpagamento=" & CdblX(idpagamento.Text)
                            Conn.Execute("update partitarioclienti set " & stringaaggiorna.Substring(1) & " where idnum=" & lddt)
                            Dim idpa As Long
                            idpa = RecordVuotoMysql("partitarioagenti", Conn, "id", 0)
                            stringaaggiorna = ""
                            stringaaggiorna = stringaaggiorna & ",IdAgente=" & CdblX(idagente.Text)
                            stringaaggiorna = stringaaggiorna & ",iddocumento=" & idnumberfatturaInserita
                            stringaaggiorna = stringaaggiorna & ",idcliente=" & CdblX(idcliente.Text)
                            stringaaggiorna = stringaaggiorna & ",Datadoc=str_to_date('" & Rp(datafattura.Text) & "','%d/%m/%Y')"
                            stringaaggiorna = stringaaggiorna & ",NumDoc='" & Rp(nfattura_completo.Text) & "'"
                            stringaaggiorna = stringaaggiorna & ",importofattura=" & RValuta(CdblX(nettodapagare.Text))
                            stringaaggiorna = stringaaggiorna & ",Importo=" & RValuta(totalearticoli)
                            ' importosiva is taken from the imponibile cell of the last row of
                            ' grigliaiva.
                            stringaaggiorna = stringaaggiorna & ",importosiva=" & RValuta(CdblX(grigliaiva.Rows(grigliaiva.RowCount - 1).Cells("imponibile").Value))
                            stringaaggiorna = stringaaggiorna & ",TipoDoc='" & Rp(dizione.Text) & "'"
                            stringaaggiorna = stringaaggiorna & ",pagato1=0"
                            stringaaggiorna = stringaaggiorna & ",pagato2=0"
                            stringaaggiorna = stringaaggiorna & ",pagato3=0"
                            Conn.Execute("update partitarioagenti set " & stringaaggiorna.Substring(1) & " where id=" & idpa)
                        End If
                        VmAgenti.Close()
                    End If
                    'pagameti
                    If Val(idcliente.Text) > 0 Then
                        ' On a reprint, the NonAggiornarePartitarioAllaRistampa setting leaves the
                        ' customer ledger untouched and only warns the user.
                        If CdblX(idfatturaDaRistampa.Text) > 0 And ParametriObj.NonAggiornarePartitarioAllaRistampa Then
                            MsgBox("Partitario non aggiornato per impostazioni di sistema", MsgBoxStyle.Exclamation)
                        Else
                            Dim x As Long
                            Dim stringapartitario As String
                            If Not CdblX(idfatturaDaRistampa.Text) = 0 Then
                                ' On a reprint, a row is added to accessioperazioni with the user,
                                ' the cash station and the document so that the ledger change can
                                ' be traced.
                                x = RecordVuotoMysql("accessioperazioni", Conn, "id", 0)
                                Conn.Execute("update  accessioperazioni set data=now(),utente='" & Rp(nomeutente) & " " & Cassan & "',tipooperazione='Partitario modificato da ristampa documento',destinatario='" & Rp(cliente_d.Text & " " & datafattura.Text & " " & nfattura_completo.Text) & "' where id=" & x)
                            End If


                            ' The same FROM/WHERE text is used for both the check below and the
                            ' delete that follows. It matches the invoice's own rows by id and
                            ' tipo, or rows with the same number, year, document description and
                            ' tipo.
                            stringapartitario = " from Partitarioclienti where true"
                            stringapartitario = stringapartitario & " and ("
                            stringapartitario = stringapartitario & " (iddocumento=" & idnumberfatturaInserita & " and tipo='" & Rp(tipo.Text) & "')"
                            stringapartitario = stringapartitario & " or  (numdoc='" & Rp(nfattura_completo.Text) & "' and year(data)=" & CDate(datafattura.Text).Year & " and Tipodocumento = '" & Rp(dizione.Text) & "' and tipo='" & Rp(tipo.Text) & "')"
                            stringapartitario = stringapartitario & ")"
                            v.Open("Select * " & stringapartitario, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            If Not v.BOF Then
                                ' Only the first matching partita is checked for payments before
                                ' the user is asked.
                                vpIva.Open("select * from Partitarioclientipag where idpartita=" & v!idnum.Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                If Not vpIva.BOF Then
                                    If MsgBox("Documento presente in partitario con pagamenti. Aggiornare comunque il partitario? (Codice anagrafica: " & v!codcliente.Value & " N.doc. " & v!numdoc.Value & ")", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                        vpIva.Close()
                                        v.Close()
                                        ' The recordsets are closed before the jump because the
                                        ' code after the label opens v again.
                                        GoTo saltapartitario
                                    End If
                                End If
                                vpIva.Close()
                                vpIva.Open("select * from clienti where codice=" & v!codCliente.Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                Dim doms As String
                                doms = "Attenzione, numero documento già presente in partitario, associato al cliente "
                                If Not vpIva.BOF Then
                                    doms = doms + vpIva!ragione.Value & " " & vpIva!ragione2.Value & ", sovrascrivo?"
                                End If
                                ' The overwrite prompt defaults to No. Answering No skips all
                                ' instalment writing but still reaches the accounting step.
                                If MsgBox(doms, MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                                    vpIva.Close()
                                    v.Close()
                                    GoTo saltapartitario
                                End If
                                vpIva.Close()
                                ' Once the user confirms, every matching row is deleted, including
                                ' rows of other customers with the same number, so the instalments
                                ' below replace them entirely.
                                Conn.Execute("Delete " & stringapartitario)

                            Else
                                If Not CdblX(idfatturaDaRistampa.Text) = 0 Then
                                    ' On a reprint with no matching ledger rows, a new partita is
                                    ' created only if the user confirms.
                                    If MsgBox("Documento non presente in partitario. Creare una nuova partita?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                                        v.Close()
                                        GoTo saltapartitario
                                    End If
                                End If
                            End If
                            v.Close()

                            v4.Open("select * from pagamento where codice=" & CdblX(idpagamento.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            ' The single-row query only provides an updatable recordset on
                            ' partitarioclienti, so AddNew can append rows.
                            v2.Open("select * from partitarioclienti  limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            Dim campidate As Integer
                            Dim primaRataScritta As Boolean = False
                            For campidate = 0 To grigliascadenze.RowCount - 1
                                ' Each row of the due-date grid with a non-zero amount in column 2
                                ' becomes one partita. Rows with a zero amount are skipped but
                                ' still counted in the total.
                                If CdblX(grigliascadenze(2, campidate).Value) <> 0 Then
                                    v2.AddNew()
                                    v2!codcliente.Value = idcliente.Text
                                    v2!iddocumento.Value = idnumberfatturaInserita
                                    v2!Tipo.Value = tipo.Text
                                    v2!Data.Value = datafattura.Text
                                    v2!NumDoc.Value = nfattura_completo.Text
                                    v2!orario.Value = Now.ToShortTimeString
                                    v2!TipoDocumento.Value = dizione.Text
                                    v2!TotaleDoc.Value = CdblX(nettodapagare.Text)
                                    ' The instalment label is "n/total", where the total is
                                    ' RowCount - 1 (subtraction binds before &). For example, 4
                                    ' grid rows and NRata 2 give "2/3".
                                    v2!NRata.Value = grigliascadenze("NRata", campidate).Value & "/" & grigliascadenze.RowCount - 1
                                    ' Scadenza is set only when the grid cell holds a valid date.
                                    ' Otherwise the column keeps whatever the new row defaults to.
                                    If IsDate(grigliascadenze(1, campidate).Value) Then
                                        v2!Scadenza.Value = grigliascadenze(1, campidate).Value
                                    End If
                                    v2!Totale.Value = grigliascadenze(2, campidate).Value
                                    v2!Note.Value = annotazioni.Text & IIf(riferimentonormativo.Text <> "", " " & riferimentonormativo.Text, "")
                                    v2!codpagamento.Value = CdblX(idpagamento.Text)
                                    v2!operatore.Value = operatore.Text
                                    v2.Update()
                                    v2.Close()
                                    Dim lddtt As Integer = 0
                                    ' The id of the row just inserted is found by reading the
                                    ' highest idnum. This assumes no other insert into the table
                                    ' happens in between.
                                    v2.Open("select * from partitarioclienti order by idnum desc  limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                    lddtt = v2!idnum.Value
                                    ' With cash payment terms, each instalment is recorded as paid
                                    ' at once, with its own amount and due date.
                                    If v4!contanti.Value Then
                                        v3.Open("select * from partitarioclientipag  limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                        v3.AddNew()
                                        v3!idpartita.Value = lddtt
                                        v3!Importo.Value = grigliascadenze(2, campidate).Value
                                        v3!Data.Value = grigliascadenze(1, campidate).Value
                                        v3!assegno.Value = False
                                        v3!operatore.Value = operatore.Text
                                        v3.Update()
                                        v3.Close()
                                    End If
                                    If Not primaRataScritta Then
                                        ' Only the first instalment written picks
                                        ' up the parked payments. All of them go to that one
                                        ' partita.
                                        Conn.Execute("update partitarioclientipag set idpartita=" & lddtt & " where idpartita=" & (IdentificativoPc * -1))
                                        primaRataScritta = True
                                    End If
                                End If
                            Next
                            v2.Close()
                            v4.Close()
                        End If
                    End If
saltapartitario:
                    ' On a reprint, the old accounting registrations for this invoice are removed
                    ' before new ones are made. The detail rows go first because they are found by
                    ' joining to headers with the same idfatturazione.
                    If WFattura > 0 Then
                        Conn.Execute("delete contregistrazionidett.*  from contregistrazionidett left join contregistrazioni on contregistrazioni.id=contregistrazionidett.idregistrazione where idfatturazione=" & WFattura)
                        Dim cmdReg As New ADODB.Command
                        cmdReg.ActiveConnection = Conn
                        cmdReg.CommandText = "delete from contregistrazioni where idfatturazione=?"
                        cmdReg.Execute(, New Object() {WFattura})
                    End If
                    If Not FlagProvenienza = "DDT" Then

                        If Parametri!RegistrazioneDaFatturazione Then
                            ' TD04 documents take the other branch, which uses CausaleNotaCredito
                            ' and reverses the debit and credit sides.
                            If tipodocumentofe.Text <> "TD04" Then
                                Dim f As New FrmContRegistrazione
                                f.DataRegistrazione.Text = datafattura.Text
                                f.Datadocumento.Text = datafattura.Text
                                f.NumeroDocumento.Text = nfattura_completo.Text
                                ' When the causaleemissionefattura parameter is 0, causal 20 is
                                ' used instead.
                                f.idcausale.Text = IIf(Parametri!causaleemissionefattura <> 0, Parametri!causaleemissionefattura, 20)
                                f.note.Text = annotazioni.Text & IIf(riferimentonormativo.Text <> "", " " & riferimentonormativo.Text, "")

                                ' Row 00 carries the customer sottoconto. It is debited with the
                                ' total of the lines that follow, so the registration balances.
                                f.TableLayoutPanel1.Controls("Sottoconto_00").Text = idcliente.Text
                                Dim totfatvendita As Decimal = 0
                                ' Without split payment, the debit is imponibile plus imposta
                                ' minus any discount. For example, 100 + 22 - 5 gives 117 on row
                                ' 00, with 100 and 22 credited on rows 01 and 02 and 5 debited on
                                ' row 03.
                                If Not Chk_SplitPayment.Checked Then
                                    f.TableLayoutPanel1.Controls("ImportoAvere_01").Text = CdblX(grigliaiva.Rows(grigliaiva.RowCount - 1).Cells("imponibile").Value)
                                    totfatvendita += CdblX(grigliaiva.Rows(grigliaiva.RowCount - 1).Cells("imponibile").Value)
                                    f.TableLayoutPanel1.Controls("ImportoAvere_02").Text = CdblX(grigliaiva.Rows(grigliaiva.RowCount - 1).Cells("imposta").Value)
                                    totfatvendita += CdblX(grigliaiva.Rows(grigliaiva.RowCount - 1).Cells("imposta").Value)

                                    ' Both credit rows get the VAT code of the first grigliaiva
                                    ' row, even when the invoice has several rates.
                                    f.TableLayoutPanel1.Controls("ci_01").Text = CdblX(grigliaiva.Rows(0).Cells("codiceiva").Value)
                                    f.TableLayoutPanel1.Controls("ci_02").Text = CdblX(grigliaiva.Rows(0).Cells("codiceiva").Value)
                                    If CdblX(totalesconto.Text) <> 0 Then
                                        f.TableLayoutPanel1.Controls("Codice_03").Text = "0309011"
                                        f.TableLayoutPanel1.Controls("ImportoDare_03").Text = CdblX(totalesconto.Text)
                                        totfatvendita -= CdblX(totalesconto.Text)
                                    End If
                                    f.TableLayoutPanel1.Controls("ImportoDare_00").Text = totfatvendita
                                Else
                                    ' With split payment, only nettodapagare is posted, debited to
                                    ' the customer and credited on row 01, with no separate
                                    ' imposta line.
                                    f.TableLayoutPanel1.Controls("ImportoDare_00").Text = CdblX(nettodapagare.Text)
                                    f.TableLayoutPanel1.Controls("ImportoAvere_01").Text = CdblX(nettodapagare.Text)
                                    f.TableLayoutPanel1.Controls("ci_01").Text = CdblX(grigliaiva.Rows(0).Cells("codiceiva").Value)
                                End If
                                f.idfatturazione.Text = idnumberfatturaInserita
                                ' ChiudiDopoSalva is set before either path. The registration form
                                ' then closes after saving whether it is shown to the user or
                                ' saved directly by calling its save handler.
                                f.ChiudiDopoSalva = True
                                If Parametri("ApriSchedaContabilitaDopoFattura").Value Then
                                    f.ShowDialog()
                                    f.Dispose()
                                Else
                                    f.btn_salva_Click(Nothing, Nothing)
                                    f.Dispose()
                                End If

                                ' A non-zero PagSuFatt amount creates an additional collection
                                ' registration for that amount.
                                If Not CdblX(PagSuFatt.Text) = 0 Then
                                    Dim f1 As New FrmContRegistrazione
                                    f1.DataRegistrazione.Text = datafattura.Text
                                    f1.Datadocumento.Text = datafattura.Text
                                    f1.NumeroDocumento.Text = nfattura_completo.Text
                                    ' When the CausaleIncassoClienti parameter is 0, causal 61 is
                                    ' used instead.
                                    f1.idcausale.Text = IIf(Parametri("CausaleIncassoClienti").Value = 0, 61, Parametri("CausaleIncassoClienti").Value)
                                    Dim idp As Integer = 0
                                    For i = 0 To 2
                                        ' Rows 00 to 02 are scanned for the account code the form
                                        ' has already filled in. The matching row gets the
                                        ' customer, the credit amount and a note built from the
                                        ' document's date and number.
                                        If f1.TableLayoutPanel1.Controls("Codice_" & i.ToString.PadLeft(2, "0")).Text = "0104001" Then
                                            If i = 0 Then
                                                idp = 1
                                            End If
                                            f1.TableLayoutPanel1.Controls("Sottoconto_" & i.ToString.PadLeft(2, "0")).Text = idcliente.Text
                                            f1.TableLayoutPanel1.Controls("ImportoAvere_" & i.ToString.PadLeft(2, "0")).Text = CdblX(PagSuFatt.Text)
                                            f1.TableLayoutPanel1.Controls("noter_" & i.ToString.PadLeft(2, "0")).Text = "Doc. del " & f1.Datadocumento.Text & " n. " & f1.NumeroDocumento.Text
                                        End If
                                    Next
                                    ' The balancing debit goes to row 01 when the match was row
                                    ' 00, and to row 00 otherwise. A match on row 02, for example,
                                    ' puts the debit on row 00.
                                    f1.TableLayoutPanel1.Controls("ImportoDare_" & idp.ToString.PadLeft(2, "0")).Text = CdblX(PagSuFatt.Text)
                                    f1.note.Text = modpag.Text
                                    f1.idfatturazione.Text = idnumberfatturaInserita
                                    f1.ChiudiDopoSalva = True
                                    If Parametri("ApriSchedaContabilitaDopoFattura").Value Then
                                        f1.ShowDialog()
                                        f1.Dispose()
                                    Else
                                        f1.btn_salva_Click(Nothing, Nothing)
                                        f1.Dispose()
                                    End If
                                End If
                                v.Open("select * from pagamento where codice=" & CdblX(idpagamento.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                If Not v.BOF Then
                                    ' With cash payment terms, the full nettodapagare is also
                                    ' registered as collected, using the same row layout as the
                                    ' PagSuFatt registration.
                                    If v!contanti Then
                                        Dim f1 As New FrmContRegistrazione
                                        f1.DataRegistrazione.Text = datafattura.Text
                                        f1.Datadocumento.Text = datafattura.Text
                                        f1.NumeroDocumento.Text = nfattura_completo.Text
                                        f1.idcausale.Text = IIf(Parametri("CausaleIncassoClienti").Value = 0, 61, Parametri("CausaleIncassoClienti").Value)
                                        Dim idp As Integer = 0
                                        For i = 0 To 2
                                            If f1.TableLayoutPanel1.Controls("Codice_" & i.ToString.PadLeft(2, "0")).Text = "0104001" Then
                                                If i = 0 Then
                                                    idp = 1
                                                End If
                                                f1.TableLayoutPanel1.Controls("Sottoconto_" & i.ToString.PadLeft(2, "0")).Text = idcliente.Text
                                                f1.TableLayoutPanel1.Controls("ImportoAvere_" & i.ToString.PadLeft(2, "0")).Text = CdblX(nettodapagare.Text)
                                                f1.TableLayoutPanel1.Controls("noter_" & i.ToString.PadLeft(2, "0")).Text = "Doc. del " & f1.Datadocumento.Text & " n. " & f1.NumeroDocumento.Text
                                            End If
                                        Next
                                        f1.TableLayoutPanel1.Controls("ImportoDare_" & idp.ToString.PadLeft(2, "0")).Text = CdblX(nettodapagare.Text)
                                        f1.note.Text = ""
                                        f1.idfatturazione.Text = idnumberfatturaInserita
                                        f1.ChiudiDopoSalva = True
                                        If Parametri("ApriSchedaContabilitaDopoFattura").Value Then
                                            f1.ShowDialog()
                                            f1.Dispose()
                                        Else
                                            f1.btn_salva_Click(Nothing, Nothing)
                                            f1.Dispose()
                                        End If
                                    End If
                                End If
                                v.Close()
                            Else
                                Dim f As New FrmContRegistrazione
                                f.DataRegistrazione.Text = datafattura.Text
                                f.Datadocumento.Text = datafattura.Text
                                f.NumeroDocumento.Text = nfattura_completo.Text
                                f.idcausale.Text = IIf(Nulloto0(Parametri!CausaleNotaCredito) = 0, 21, Parametri!CausaleNotaCredito)

                                f.TableLayoutPanel1.Controls("Sottoconto_00").Text = idcliente.Text
                                ' For the credit note, absolute values are used, so a negative
                                ' nettodapagare of -122 is credited to the customer as 122, with
                                ' imponibile and imposta debited.
                                f.TableLayoutPanel1.Controls("ImportoAvere_00").Text = Math.Abs(CdblX(nettodapagare.Text))
                                f.TableLayoutPanel1.Controls("ImportoDare_01").Text = Math.Abs(CdblX(CdblX(grigliaiva.Rows(grigliaiva.RowCount - 1).Cells("imponibile").Value)))
                                f.TableLayoutPanel1.Controls("ImportoDare_02").Text = Math.Abs(CdblX(grigliaiva.Rows(grigliaiva.RowCount - 1).Cells("imposta").Value))

                                f.note.Text = ""
                                f.idfatturazione.Text = idnumberfatturaInserita
                                f.ChiudiDopoSalva = True
                                If Parametri("ApriSchedaContabilitaDopoFattura").Value Then
                                    f.ShowDialog()
                                    f.Dispose()
                                Else
                                    f.btn_salva_Click(Nothing, Nothing)
                                    f.Dispose()
                                End If
                                ' A credit note with cash payment terms gets a registration with
                                ' the sides swapped: the customer row is debited and the balancing
                                ' row is credited.
                                v.Open("select * from pagamento where codice=" & CdblX(idpagamento.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                                If Not v.BOF Then
                                    If v!contanti Then
                                        Dim f1 As New FrmContRegistrazione
                                        f1.DataRegistrazione.Text = datafattura.Text
                                        f1.Datadocumento.Text = datafattura.Text
                                        f1.NumeroDocumento.Text = nfattura_completo.Text
                                        f1.idcausale.Text = IIf(Parametri("CausaleIncassoClienti").Value = 0, 61, Parametri("CausaleIncassoClienti").Value)
                                        Dim idp As Integer = 0
                                        For i = 0 To 2
                                            If f1.TableLayoutPanel1.Controls("Codice_" & i.ToString.PadLeft(2, "0")).Text = "0104001" Then
                                                If i = 0 Then
                                                    idp = 1
                                                End If
                                                f1.TableLayoutPanel1.Controls("Sottoconto_" & i.ToString.PadLeft(2, "0")).Text = idcliente.Text
                                                f1.TableLayoutPanel1.Controls("ImportoDare_" & i.ToString.PadLeft(2, "0")).Text = CdblX(nettodapagare.Text)
                                                f1.TableLayoutPanel1.Controls("noter_" & i.ToString.PadLeft(2, "0")).Text = "Doc. del " & f1.Datadocumento.Text & " n. " & f1.NumeroDocumento.Text
                                            End If
                                        Next
                                        f1.TableLayoutPanel1.Controls("ImportoAvere_" & idp.ToString.PadLeft(2, "0")).Text = CdblX(nettodapagare.Text)
                                        f1.note.Text = ""
                                        f1.idfatturazione.Text = idnumberfatturaInserita
                                        f1.ChiudiDopoSalva = True
                                        If Parametri("ApriSchedaContabilitaDopoFattura").Value Then
                                            f1.ShowDialog()
                                            f1.Dispose()
                                        Else
                                            f1.btn_salva_Click(Nothing, Nothing)
                                            f1.Dispose()
                                        End If
                                    End If
                                End If
                                v.Close()
                            End If
                        End If

                    End If
                End If
            End If
            ' Stock is unloaded when FlagScaricoMagazzino is set, or for TD04 documents. Reprints
            ' and end-of-month DDT printing skip it, so stock is not unloaded twice.
            If FlagScaricoMagazzino Or tipodocumentofe.Text = "TD04" Then
                If Not CdblX(idfatturaDaRistampa.Text) = 0 Or Flag_Stampa_DDT_Fine_Mese Then
                    GoTo nonaccodarfattura
                End If
                ' The prompt is skipped when the user is not TipoUtente 1 and character 24 of
                ' glchiaveutente is "1", or when NessunaDomandaInFatturazione is set. And binds
                ' tighter than OrElse here, and the empty Then branch means the unloading goes
                ' ahead without asking.
                If Not TipoUtente = 1 And Mid(glchiaveutente, 24, 1) = "1" OrElse Nulloto0(Parametri!NessunaDomandaInFatturazione.Value) Then
                Else
                    If MsgBox("Effettuare lo scarico di magazzino?", MsgBoxStyle.OkCancel + MsgBoxStyle.Question) <> MsgBoxResult.Ok Then
                        GoTo nonaccodarfattura
                    End If
                End If
                Dim f As New FrmArticoloScaricoUscita

                f.myform = myform
                f.numerodoc.Text = nfattura_completo.Text
                ' An invoice that names no movement causal unloads with the user's sale causal (set by New).
                If CdblX(idcausale.Text) <> 0 Then f.codmovimento.Text = idcausale.Text
                f.data.Text = datafattura.Text
                f.datadoc.Text = datafattura.Text
                f.idanagrafica.Text = idcliente.Text
                f.tipodocumento.Text = dizione.Text
                ' Passing the invoice id lets the unloading form tie its stock movements to this
                ' invoice.
                f.IdNumberFattura.Text = idnumberfatturaInserita
                f.NoScontrino = True
                ' When a calling form exists, its ScaricoDaKey is set to F9 before the unloading
                ' form's button handler is called directly, with the button as sender.
                If Not IsNothing(myform) Then myform.ScaricoDaKey = Keys.F9
                f.btn_scarico_Click(f.btn_scarico, New EventArgs)

                f.Dispose()
            End If

nonaccodarfattura:
            ' The saved invoice id is returned both after a normal finish and when the stock step
            ' is skipped through this label.
            Return idnumberfatturaInserita
        End Using
    End Function

End Class
