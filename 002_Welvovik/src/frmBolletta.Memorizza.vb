' Saves the invoice or sales document being edited on the form, then updates everything that hangs
' off it: its header and lines, the customer and agent ledgers, the accounting entries and the
' stock. memfattura runs these steps in a fixed order, because each later step needs the header id
' returned by the header write. The steps use the shared ADODB connection Conn for raw SQL and an
' Entity Framework context for the sales lines. Partial failures are not rolled back, since no
' transaction wraps the steps. TestoSql doubles quotes and backslashes in every text value
' concatenated into the SQL.
Imports Welvovik.Welvovik0
Imports System.Data.Entity
Imports System.Security.Cryptography.X509Certificates
Imports Elreren.MatrixCode
Imports System.Text.Json
Imports Elreren
Imports Renci.SshNet
Imports FatturaElettronica
Imports It.FattureInCloud.Sdk
Imports FatturaElettronica.Common.Address
Imports FatturaElettronica.Common
Imports FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiGenerali.DatiFattureCollegate
Imports FatturaElettronica.Ordinaria
Imports FatturaElettronica.Ordinaria.FatturaElettronicaBody
Imports FatturaElettronica.Ordinaria.FatturaElettronicaBody.DatiBeniServizi
Imports System.Xml.Serialization
Imports System.Net.Http
Imports RestSharp
Imports System.Net.Http.Headers
Imports System.ServiceModel
Imports System.Security
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Pkcs
Imports ADODB
Imports System.Guid
Imports Twilio.Clients
Imports System.Windows.Forms.LinkLabel
Imports System.Web
Imports System.Net.Mail
Imports Welvovik.Welvovik0.Fornitore

Partial Public Class frmBolletta
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs top to bottom: write the header, rewrite the source documents and lines, rebuild the
    ''' ledgers, create the accounting entries, then offer stock unloading. A reprinted document is
    ''' recognised by a nonzero idfatturaDaRistampa. A refusal in the customer-ledger dialogs jumps
    ''' to the label fine, which skips only the rest of the ledger work.
    ''' </summary>
    Private Sub memfattura()

        ' Entity Framework context, used here to read ledger document ids and to update the
        ' Idfatturearticoli link on sales lines, saved once after the line loop.
        Dim dd As New DBWelvovik

        Dim rsx As New ADODB.Recordset
        Dim rs As New ADODB.Recordset
        Dim rsf As New ADODB.Recordset
        Dim rsc As New ADODB.Recordset


        ' Confirms that the customer code on the form exists; if the query returns no row the
        ' method exits before anything is written.
        rsx.Open("select * from clienti where codice=" & Val(idcliente.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If rsx.BOF Then
            Exit Sub
        End If
        rsx.Close()

        Dim IDfatt As Double

        '*********************************************    
        '  CERCA EVENTUALE EDIZIONE DA SOSTITUIRE  
        '*********************************************

        IDfatt = CdblX(idfatturaDaRistampa.Text)
        '*************************
        ' RIMUOVI RECORD PRECEDENTE
        '*************************


        If IDfatt = 0 Then
            ' For a new document, any header already stored with the same provenance type,
            ' movement 0, number, year and letter is removed first, so saving the same number
            ' again replaces the header instead of duplicating it.
            Conn.Execute("delete from Fatturedati where tipodocumento='" & FlagProvenienza & "' and  tipomovimento=0 and  numdoc='" & TestoSql(Nfattura.Text) & "' and year(datadoc)=" & Year(datafattura.Text) & " and lettera ='" & TestoSql(Me.lettera.Text) & "'")
        End If
        '
        If IDfatt > 0 Then
            ' For a reprint, the accounting entries tied to this invoice are removed so the prima
            ' nota step below can create them again. Details go first, because they are matched
            ' through the join on their header's idfatturazione, which would be gone if the
            ' headers were deleted first.
            Conn.Execute("delete contregistrazionidett.*  from contregistrazionidett left join contregistrazioni on contregistrazioni.id=contregistrazionidett.idregistrazione where idfatturazione=" & IDfatt)
            ComandoParametri("delete from contregistrazioni where idfatturazione=?", IDfatt).Execute()
        End If

        Dim EliminaPartita As Boolean = False
        ' Only for non-DDT documents when the DDTinpartitario parameter is on. The user is asked
        ' only if at least one line refers to a document that already has ledger entries.
        If FlagProvenienza <> "DDT" And Parametri("DDTinpartitario").Value Then

            Dim gg = (From i In dd.Partitarios Select i.iddocumento).Distinct.ToList
            If venditaDaGestires.Any(Function(x) gg.Contains(x.Iddocumentoriferimento)) = True Then
                If MsgBox("Eliminare i DDT inseriti in questo documento dal partitario?", vbQuestion + vbYesNo) = vbYes Then
                    EliminaPartita = True
                End If
            End If

        End If


        ' rsf and rs are opened and closed around the header write without being read. The header
        ' id is taken from the return value of ScriviCampiDaFormMySql, called with the reprint id
        ' (0 for a new document), and every later update uses it.
        rsf.Open("select * from Fatturedati where idnumber=" & CdblX(idfatturaDaRistampa.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        rs.Open("Fatturearticoli  limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Dim idtestata As Long = ScriviCampiDaFormMySql("Fatturedati", Conn, Me, "idnumber", CdblX(idfatturaDaRistampa.Text))
        rsf.Close()
        rs.Close()
        Dim SQL As String

        SQL = ""
        ' Each clause ends with a comma and the final comma is cut off before the WHERE, so
        ' optional clauses can be added or skipped freely.
        SQL = SQL & " Update Fatturedati set "
        SQL = SQL & " codcliente=" & Val(idcliente.Text) & ","
        SQL = SQL & " luogo1=''" & ","
        SQL = SQL & " NumDoc='" & TestoSql(Nfattura.Text) & "',"
        SQL = SQL & " DataDoc='" & DataToMySql(datafattura.Text) & "',"
        SQL = SQL & " tipomovimento= 0,"
        SQL = SQL & " CodAgente=" & Val(idagente.Text) & ","


        'code cau
        SQL = SQL & " Causaletrasporto='" & TestoSql(idcausale.Text) & "',"
        ' The following TrasportoACura clause turns the three option buttons into a code:
        ' CInt(True) is -1 in VB, so Abs(-1*weight) gives 1 for mittente, 2 for destinatario, 3
        ' for vettore and 0 when none is checked.
        SQL = SQL & " idpagamento=" & Val(idpagamento.Text) & ","

        'trasportoacura
        SQL = SQL & " TrasportoACura=" & Math.Abs(CInt(opt_mittente.Checked) * 1) + Math.Abs(CInt(opt_destinatario.Checked) * 2) + Math.Abs(CInt(opt_vettore.Checked) * 3) & ","
        SQL = SQL & " vettore1='" & TestoSql(dativettore.Text) & "',"
        SQL = SQL & " TipoDocumento='" & TestoSql(tipodocumento.Text) & "',"
        ' Concatenating a Boolean yields the text True or False, which MySQL reads as the literals
        ' TRUE and FALSE.
        SQL = SQL & " dettaglioaprezziivaesclusa=" & dettaglioaprezziivaesclusa.Checked & ","

        ' The last grid row is never written to a VAT slot. Row i fills slot i+1, and the decimal
        ' comma is turned into a point for SQL. Example: two rate rows plus the last row give
        ' RowCount 3, so i runs 0 to 1 and fills slots 1 and 2.
        For i = 0 To grigliaiva.RowCount - 2
            SQL = SQL & " imponibile" & i + 1 & " =" & CdblX(grigliaiva("imponibile", i).Value).ToString.Replace(",", ".") & ","
            SQL = SQL & " iva" & i + 1 & " =" & CdblX(grigliaiva("imposta", i).Value).ToString.Replace(",", ".") & ","
            SQL = SQL & " aliquota" & i + 1 & " =" & CdblX(grigliaiva("aliquota", i).Value).ToString.Replace(",", ".") & ","
        Next

        ' Zeroes the unused slots up to slot 4, so values left from an earlier save with more
        ' rates are cleared. With RowCount 3, i runs 2 to 3 and zeroes slots 3 and 4. With four or
        ' more rate rows the loop does not run.
        For i = grigliaiva.RowCount - 1 To 3
            SQL = SQL & " imponibile" & i + 1 & " = 0,"
            SQL = SQL & " iva" & i + 1 & " = 0,"
            SQL = SQL & " aliquota" & i + 1 & " = 0,"
        Next
        SQL = SQL & " operatore= '" & TestoSql(Operatore.Text) & "',"
        ' rendimento is written only when a parent form is attached; its percent sign is stripped
        ' before conversion.
        If Not IsNothing(myform) Then
            SQL = SQL & " rendimento= " & RValuta(CdblX(myform.rendimento.Text.Replace("%", ""))) & ","
        End If

        ' colore records which promotion option is selected; if none is checked the column keeps
        ' its existing value.
        If rb_promozione0.Checked Then
            SQL = SQL & " colore= " & 0 & ","
        End If
        If rb_promozione1.Checked Then
            SQL = SQL & " colore= " & 1 & ","
        End If
        If rb_promozione2.Checked Then
            SQL = SQL & " colore= " & 2 & ","
        End If

        ' Removes the trailing comma left by the last clause.
        SQL = SQL.Substring(0, Len(SQL) - 1)
        SQL = SQL & " where idnumber=" & idtestata

        Conn.Execute(SQL)


        ' Moves the history rows already linked to this header onto the current customer, date
        ' (parsed as day/month/year) and full document number.
        Conn.Execute("update storico set codclifor=" & CdblX(idcliente.Text) & ",Data=str_to_date('" & TestoSql(datafattura.Text) & "','%d/%m/%Y'),Datadoc=str_to_date('" & TestoSql(datafattura.Text) & "','%d/%m/%Y'),Numerodoc='" & TestoSql(nfattura_completo.Text) & "' where IdNumberFattura=" & idtestata)


        ' Each sales line being invoiced is handled in two independent parts: marking its source
        ' document, and copying the line into the invoice rows for new documents.
        For Each v1 In venditaDaGestires

            ' A line with a nonzero source document id marks that document as invoiced, storing
            ' the invoice date, number plus letter and header id. The clauses start with a comma,
            ' which Substring(1) drops.
            If Nulloto0(v1.Iddocumentoriferimento) Then
                If EliminaPartita Then
                    Conn.Execute("Delete  from partitarioclienti where iddocumento=" & Nulloto0(v1.Iddocumentoriferimento))
                End If

                SQL = ""

                SQL = SQL & ",fatturatodatafattura=" & str_to_date(datafattura.Text)
                SQL = SQL & ",fatturatonumerofattura='" & TestoSql(Nfattura.Text & lettera.Text) & "'"
                SQL = SQL & ",fatturatoidfattura=" & idtestata

                Conn.Execute("update fatturedati set " & SQL.Substring(1) & " where idnumber=" & Nulloto0(v1.Iddocumentoriferimento))
            End If

            ' Only new documents get line copies, so a reprint keeps its existing invoice rows.
            ' RecordVuotoMysql supplies the id of a new invoice row, the sales row is copied into
            ' it, and the sales entity is pointed at it. numrecdati then ties the new row to the
            ' header.
            If IDfatt = 0 Then
                Dim IdRecordArticolo = RecordVuotoMysql("FattureArticoli", Conn, "idpos", 0)
                CopiaRecordMySql("vendite", "fatturearticoli", Conn, "idpos", v1.IdPos, IdRecordArticolo, "idpos", Nothing)
                dd.Venditas.Where(Function(x) x.IdPos = v1.IdPos).FirstOrDefault.Idfatturearticoli = IdRecordArticolo
                Conn.Execute("update fatturearticoli set numrecdati=" & idtestata & " where idpos=" & IdRecordArticolo)
            End If
        Next
        ' Persists the Idfatturearticoli links set on the tracked sales entities inside the loop.
        dd.SaveChanges()

        '' AGGIORNAMENTO PARTITARIO ******************************************************

        Dim rsPartitarioClienti As New ADODB.Recordset ' partitario clienti
        Dim rsPartitarioClientiPag As New ADODB.Recordset ' partitario clienti
        Dim rsPartitarioAgenti As New ADODB.Recordset
        Dim rspag As New ADODB.Recordset
        ' The ledgers are rebuilt only when both the global flag and the form's checkbox are set.
        If FlagMemorizzaPartitario = True Then
            If memorizzainpartitario.Checked Then

                ' agenti *************************************
                If Val(idagente.Text) > 0 Then
                    ' Commission total for the agent, accumulated over the sales rows read below.
                    Dim totaleprovv As Decimal = 0

                    ' Clears the agent's earlier entries for this document, both in the agent
                    ' ledger and in the customer ledger, where agent rows carry the agent code and
                    ' the type AGENTE- plus provenance. Re-saving therefore does not stack
                    ' commissions.
                    Conn.Execute("delete from partitarioagenti where iddocumento=" & idtestata)
                    Conn.Execute("delete  from partitarioclienti where codcliente=" & CdblX(idagente.Text) & " and year(data)=" & Year(datafattura.Text) & " and numdoc='" & Rp(nfattura_completo.Text) & "' and tipodocumento='AGENTE-" & FlagProvenienza & "'")


                    Dim rsA As New ADODB.Recordset
                    Dim rsAVENDITE As New ADODB.Recordset
                    rsA.Open("select * from clienti where codice=" & Val(idagente.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    ' Agent entries are written only if the agent code exists in the clienti
                    ' table.
                    If rsA.BOF = False Then

                        ' The commission is computed from the sales rows with operation type 1 in
                        ' the current register and sub-register 77, not from the invoice grid.
                        rsAVENDITE.Open("select * from vendite Where tipooperazione=1 and cassan = " & Cassan & " And SottoCassaN = 77", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)


                        With rsAVENDITE
                            Do While rsAVENDITE.EOF = False

                                ' The second quantity replaces the first whenever it is nonzero.
                                Dim qta As Single = Nulloto0(.Fields("Quantità").Value)

                                If Nulloto0(.Fields("Quantità2").Value) <> 0 Then qta = Nulloto0(.Fields("Quantità2").Value)
                                Dim pr As Decimal = .Fields("prezzo_unitario").Value
                                ' determina provv
                                rsx.Open("select * from magazz where codice='" & TestoSql(.Fields("Codice").Value & "") & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                Dim prov As Single = Nulloto0(rsAVENDITE.Fields("Provvigione").Value)
                                ' The value returned by CercaCodiceIva is used below as a VAT
                                ' percentage, to turn a VAT-inclusive price into a net one.
                                Dim pr_iva As Decimal = CercaCodiceIva(rsAVENDITE.Fields("Aliquota").Value)
                                ' In percentage mode each row adds qty × (net price after four
                                ' cascading discounts − value discount) × rate / 100. Example:
                                ' price 100, sconto1 10, others 0, qty 2, rate 5 gives 100×0.9=90,
                                ' 2×90=180, 180×5/100=9. When prices include VAT, a price of 122
                                ' at 22% is first reduced to 100. In euro mode each row adds its
                                ' commission amount once, whatever the quantity.
                                If ParametriObj.provvigioneineuro = False Then

                                    If dettaglioaprezziivaesclusa.Checked Then
                                        totaleprovv = totaleprovv + (qta * (pr * (1 - .Fields("sconto1").Value / 100) * (1 - .Fields("sconto2").Value / 100) * (1 - .Fields("sconto3").Value / 100) * (1 - .Fields("sconto4").Value / 100) - Nulloto0(.Fields("ScontoValore").Value))) * prov / 100
                                    Else
                                        totaleprovv = totaleprovv + (qta * (((pr / (1 + (pr_iva / 100))) * (1 - .Fields("sconto1").Value / 100) * (1 - .Fields("sconto2").Value / 100) * (1 - .Fields("sconto3").Value / 100) * (1 - .Fields("sconto4").Value / 100) - Nulloto0(.Fields("ScontoValore").Value))) * prov / 100)
                                    End If
                                Else
                                    totaleprovv = totaleprovv + prov
                                End If

                                rsx.Close()
                                .MoveNext()

                            Loop
                        End With
                        rsAVENDITE.Close()

                        ' The one-row query only provides a recordset to AddNew on. The agent
                        ' entry has type A, a single instalment due on the invoice date, the
                        ' commission as Totale and the net amount due as TotaleDoc.
                        rsPartitarioClienti.Open("select * from partitarioclienti limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)


                        rsPartitarioClienti.AddNew()

                        rsPartitarioClienti.Fields("codcliente").Value = idagente.Text
                        rsPartitarioClienti.Fields("iddocumento").Value = idtestata
                        rsPartitarioClienti.Fields("Tipo").Value = "A"
                        rsPartitarioClienti.Fields("Data").Value = datafattura.Text
                        rsPartitarioClienti.Fields("NumDoc").Value = nfattura_completo.Text
                        rsPartitarioClienti.Fields("orario").Value = Now.ToShortTimeString
                        rsPartitarioClienti.Fields("TipoDocumento").Value = "AGENTE-" & FlagProvenienza
                        rsPartitarioClienti.Fields("TotaleDoc").Value = CdblX(nettodapagare.Text)
                        rsPartitarioClienti.Fields("NRata").Value = 1
                        rsPartitarioClienti.Fields("Scadenza").Value = datafattura.Text
                        rsPartitarioClienti.Fields("Totale").Value = totaleprovv
                        rsPartitarioClienti.Fields("Note").Value = cliente_d.Text
                        rsPartitarioClienti.Update()
                        rsPartitarioClienti.Close()

                        ' RecordVuotoMysql supplies a new empty agent-ledger row id, which the
                        ' UPDATE then fills. The taxable amount comes from the imponibile of the
                        ' grid's last row, and all three paid flags start at zero.
                        Dim idr As Long = RecordVuotoMysql("partitarioagenti", Conn, "id", 0)

                        SQL = ""
                        SQL = SQL & ",IdAgente=" & CdblX(idagente.Text)
                        SQL = SQL & ",iddocumento=" & idtestata
                        SQL = SQL & ",idcliente=" & CdblX(idcliente.Text)
                        SQL = SQL & ",Datadoc=str_to_date('" & TestoSql(datafattura.Text) & "','%d/%m/%Y')"
                        SQL = SQL & ",NumDoc='" & TestoSql(nfattura_completo.Text) & "'"
                        SQL = SQL & ",importofattura=" & RValuta(CdblX(nettodapagare.Text))
                        SQL = SQL & ",Importo=" & RValuta(totaleprovv)
                        SQL = SQL & ",importosiva=" & RValuta(CdblX(grigliaiva.Rows(grigliaiva.RowCount - 1).Cells("imponibile").Value))
                        SQL = SQL & ",TipoDoc='" & Rp(dizione.Text) & "'"
                        SQL = SQL & ",pagato1=0"
                        SQL = SQL & ",pagato2=0"
                        SQL = SQL & ",pagato3=0"

                        Conn.Execute("update partitarioagenti set " & SQL.Substring(1) & " where id=" & idr)


                    End If
                    rsA.Close()
                End If

                ' clienti *************************************
                If Val(idcliente.Text) > 0 Then

                    ' An existing entry matches either by header id and type, or by full number,
                    ' year, provenance and type. The second test also catches entries whose stored
                    ' header id differs from the current one.
                    Dim condizionePartita As String = " from Partitarioclienti where true"
                    condizionePartita = condizionePartita & " and ("
                    condizionePartita = condizionePartita & " (iddocumento=" & idtestata & "  and tipo='" & TestoSql(tipo.Text) & "')"

                    condizionePartita = condizionePartita & " or  (numdoc='" & TestoSql(nfattura_completo.Text) & "' and year(data)=" & CDate(datafattura.Text).Year & " and Tipodocumento = '" & FlagProvenienza & "' and tipo='" & TestoSql(tipo.Text) & "')"
                    condizionePartita = condizionePartita & ")"

                    rsx.Open("Select * " & condizionePartita, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                    If rsx.BOF = False Then

                        ' Only the first matching entry is checked for payments. If it has any,
                        ' the ledger is left untouched and control jumps to fine, so the
                        ' accounting and stock steps still run.
                        rsPartitarioClientiPag.Open("select * from Partitarioclientipag where idpartita=" & rsx.Fields("idnum").Value, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)


                        If rsPartitarioClientiPag.BOF = False Then
                            MsgBox("Documento presente in partitario con pagamenti. Il partitario non verrà aggiornato.", vbExclamation)
                            rsPartitarioClientiPag.Close()
                            rsx.Close()
                            GoTo fine
                        Else

                            rsPartitarioClientiPag.Close()
                            ' The payments recordset is reused to read the name of the customer on
                            ' the existing entry for the warning. No is the default button.
                            rsPartitarioClientiPag.Open("select * from clienti where codice=" & rsx.Fields("codCliente").Value, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                            Dim txt As String = "Attenzione, numero documento già presente in partitario, associato al cliente "
                            txt = txt + rsPartitarioClientiPag.Fields("ragione").Value & " " & rsPartitarioClientiPag.Fields("ragione2").Value & " " & Format(rsx.Fields("data").Value, "d") & " n. " & rsx.Fields("numdoc").Value & ", sovrascrivo?"

                            If MsgBox(txt, vbQuestion + vbYesNo + vbDefaultButton2) = vbNo Then
                                rsPartitarioClientiPag.Close()
                                rsx.Close()
                                GoTo fine
                            Else

                                rsPartitarioClientiPag.Close()

                                ' On confirmation every matching entry is deleted and the entries
                                ' are recreated below from the instalment grid.
                                Conn.Execute("Delete " & condizionePartita)
                            End If
                        End If
                    Else
                        ' When a reprint has no ledger entry, the user decides whether a new one
                        ' is created; for new documents it is created without asking.
                        If CdblX(idfatturaDaRistampa.Text) <> 0 Then
                            If MsgBox("Documento non presente in partitario. Creare una nuova partita?", vbQuestion + vbYesNo + vbDefaultButton2) = vbNo Then
                                rsx.Close()
                                GoTo fine
                            End If
                        End If
                    End If

                    rsx.Close()

                    rspag.Open("select * from pagamento where codice=" & CdblX(idpagamento.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                    rsPartitarioClienti.Open("select * from partitarioclienti limit 1 ", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)


                    ' One ledger row per instalment-grid row: column 1 holds the due date and
                    ' column 2 the amount. NRata is the grid row index, so the first instalment is
                    ' numbered 0.
                    For r = 0 To grigliascadenze.RowCount - 1
                        rsPartitarioClienti.AddNew()

                        rsPartitarioClienti.Fields("codcliente").Value = idcliente.Text
                        rsPartitarioClienti.Fields("iddocumento").Value = idtestata
                        rsPartitarioClienti.Fields("Tipo").Value = tipo.Text
                        rsPartitarioClienti.Fields("Data").Value = datafattura.Text
                        rsPartitarioClienti.Fields("NumDoc").Value = nfattura_completo.Text

                        rsPartitarioClienti.Fields("orario").Value = Now.ToShortTimeString
                        rsPartitarioClienti.Fields("TipoDocumento").Value = FlagProvenienza
                        rsPartitarioClienti.Fields("operatore").Value = Operatore.Text
                        rsPartitarioClienti.Fields("TotaleDoc").Value = CdblX(nettodapagare.Text)
                        rsPartitarioClienti.Fields("NRata").Value = r

                        ' The due date is set only when the cell holds a valid date; otherwise
                        ' Scadenza stays empty.
                        If IsDate(grigliascadenze(1, r).Value) Then rsPartitarioClienti.Fields("Scadenza").Value = grigliascadenze(1, r).Value

                        rsPartitarioClienti.Fields("Totale").Value = grigliascadenze(2, r).Value
                        rsPartitarioClienti.Fields("note").Value = annotazioni.Text
                        rsPartitarioClienti.Fields("operatore").Value = Operatore.Text
                        rsPartitarioClienti.Update()

                        rsPartitarioClienti.Close()


                        Dim idPartita As Integer = 0
                        ' The row just added is found by reopening the table ordered by descending
                        ' idnum and taking the highest id.
                        rsPartitarioClienti.Open("select * from partitarioclienti order by idnum desc  limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                        idPartita = rsPartitarioClienti.Fields("idnum").Value


                        ' With cash payment terms, every instalment is recorded as already paid,
                        ' with the amount and date from its grid row.
                        If rspag.Fields("contanti").Value Then


                            rsPartitarioClientiPag.Open("select * from partitarioclientipag limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                            rsPartitarioClientiPag.AddNew()
                            rsPartitarioClientiPag.Fields("idpartita").Value = idPartita

                            rsPartitarioClientiPag.Fields("Importo").Value = grigliascadenze(2, r).Value
                            rsPartitarioClientiPag.Fields("Data").Value = grigliascadenze(1, r).Value
                            rsPartitarioClientiPag.Fields("assegno").Value = False
                            rsPartitarioClientiPag.Fields("operatore").Value = Operatore.Text
                            rsPartitarioClientiPag.Update()
                            rsPartitarioClientiPag.Close()
                        Else
                            ' Inside the instalment loop, so the deposit is written only with the
                            ' first instalment row.
                            If r = 0 AndAlso CdblX(acconto.Text) <> 0 Then

                                rsPartitarioClientiPag.Open("select * from partitarioclientipag limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                                rsPartitarioClientiPag.AddNew()
                                rsPartitarioClientiPag.Fields("idpartita").Value = idPartita

                                rsPartitarioClientiPag.Fields("Importo").Value = CdblX(acconto.Text)
                                rsPartitarioClientiPag.Fields("Data").Value = datafattura.Text
                                rsPartitarioClientiPag.Fields("assegno").Value = False
                                rsPartitarioClientiPag.Fields("operatore").Value = Operatore.Text
                                rsPartitarioClientiPag.Update()
                                rsPartitarioClientiPag.Close()
                            End If

                        End If


                    Next
                    rsPartitarioClienti.Close()
                    rspag.Close()

                End If
            End If

        End If


' Reached normally or through GoTo from the customer-ledger checks; everything from here on runs
' in both cases.
fine:
        '----------------------------------------------------------------------------------
        '------------------ PRIMA NOTA ----------------------------------------------------
        If ParametriObjB.RegistrazioneDaBollettazione Then

            Dim regis As New FrmContRegistrazione
            regis.DataRegistrazione.Text = datafattura.Text
            regis.Datadocumento.Text = datafattura.Text
            regis.NumeroDocumento.Text = nfattura_completo.Text
            regis.idcausale.Text = 1

            regis.TableLayoutPanel1.Controls("codice_00").Text = "0104001"
            regis.TableLayoutPanel1.Controls("Sottoconto_00").Text = idcliente.Text
            regis.TableLayoutPanel1.Controls("ImportoDare_00").Text = CdblX(totalefattura.Text)
            regis.TableLayoutPanel1.Controls("codice_01").Text = "0101001"
            regis.TableLayoutPanel1.Controls("ImportoAvere_01").Text = CdblX(totalefattura.Text)

            regis.note.Text = ""
            regis.idfatturazione.Text = idtestata
            regis.btn_salva_Click(Nothing, Nothing)
            regis.Dispose()

            ' With cash payment terms a second entry records the collection of the net amount due:
            ' the customer sub-account in credit and the same amount in debit on row 01.
            rsx.Open("Select * from pagamento where codice=" & CdblX(idpagamento.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If rsx.BOF = False Then

                If rsx.Fields("contanti").Value Then
                    Dim fm As New FrmContRegistrazione
                    fm.DataRegistrazione.Text = datafattura.Text
                    fm.Datadocumento.Text = datafattura.Text
                    fm.NumeroDocumento.Text = nfattura_completo.Text
                    ' Uses the CausaleIncassoClienti parameter, falling back to causale 61 when
                    ' the parameter is 0.
                    fm.idcausale.Text = IIf(Parametri("CausaleIncassoClienti").Value = 0, 61, Parametri("CausaleIncassoClienti").Value)

                    fm.TableLayoutPanel1.Controls("Sottoconto_00").Text = idcliente.Text
                    fm.TableLayoutPanel1.Controls("ImportoAvere_00").Text = CdblX(nettodapagare.Text)
                    fm.TableLayoutPanel1.Controls("ImportoDare_01").Text = CdblX(nettodapagare.Text)
                    fm.note.Text = ""
                    fm.idfatturazione.Text = idtestata
                    fm.btn_salva_Click(Nothing, Nothing)
                    fm.Dispose()

                End If

            End If
            rsx.Close()
        End If


        If FlagScaricoMagazzino Then
            ' Stock is unloaded only for new documents, and not during the end-of-month DDT run.
            If CdblX(idfatturaDaRistampa.Text) = 0 And Flag_Stampa_DDT_Fine_Mese = False Then
                ' OrElse stops at the first true test, so the question is asked only when neither
                ' the user-key rule nor the NessunaDomandaInFatturazione parameter skips it.
                If (TipoUtente <> 1 And Mid(glchiaveutente, 24, 1) = "1") OrElse CBool(Parametri("NessunaDomandaInFatturazione").Value) OrElse MsgBox("Effettuare lo scarico di magazzino?", vbQuestion + vbOKCancel) = vbOK Then
                    Dim sc As New FrmArticoloScaricoUscita
                    sc.myform = Me.myform

                    sc.numerodoc.Text = nfattura_completo.Text
                    sc.datadoc.Text = datafattura.Text
                    sc.data.Text = datafattura.Text
                    sc.codmovimento.Text = idcausale.Text
                    sc.idanagrafica.Text = idcliente.Text
                    sc.tipodocumento.Text = dizione.Text
                    sc.IdNumberFattura.Text = idtestata

                    sc.NoScontrino = Noscontrinodopobolletta.Checked

                    ' Sets F9 as the trigger key on the parent form before the unload is started
                    ' by calling the button handler directly on the hidden form.
                    If Not IsNothing(myform) Then myform.ScaricoDaKey = Keys.F9
                    sc.btn_scarico_Click(sc.btn_scarico, New EventArgs)
                    sc.Dispose()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns an empty string for Nothing. Otherwise it doubles each backslash and then each
    ''' single quote, so O'Hara\A becomes O''Hara\\A inside a quoted MySQL literal.
    ''' </summary>
    Private Function TestoSql(valore As String) As String
        If valore Is Nothing Then Return ""
        Return valore.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
