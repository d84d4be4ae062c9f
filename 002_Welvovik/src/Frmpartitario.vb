' Builds an instalment ledger (partitario) for customers or suppliers from partitarioclienti,
' filters it by this form's controls, and shows it in a new Frmpartitariogriglia. The handler
' first builds the title and clears this PC's rows in partitarioriassuntivo. It then defines the
' grid columns, assembles one SQL query from many optional WHERE fragments, and opens it as a
' static recordset. Each distinct instalment is checked against the open, closed and overdue
' filters. An accepted instalment adds a grid row followed by its payment rows, and header and
' subtotal rows are inserted whenever the party changes. The running totals feed the subtotals, a
' final grand total and one partitarioriassuntivo row per party. When daRiassuntivo is True only
' those summary rows are written and the grid is never shown.
Partial Class Frmpartitario
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads only this form's filter controls and the shared Conn, Parametri, ParametriObj and
    ''' ParametriObjB objects. It writes both to the grid form and to the partitarioriassuntivo
    ''' table. The variable idnum counts grid rows, so every Rows.Add must be matched by exactly one
    ''' increment.
    ''' </summary>
    Public Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_Ok.Click
        Dim Importorata As Decimal
        Dim Importopagato As Decimal
        Dim rs1 As New ADODB.Recordset
        Dim Rs2 As New ADODB.Recordset

        Dim Importopagamenti As Decimal

        Dim Sql As String

        Dim CumulativoCliente As Decimal
        CumulativoCliente = 0
        Dim PagatoCliente As Decimal

        PagatoCliente = 0
        Dim rs4 As New ADODB.Recordset

        Dim Progressivo(11) As Integer

        Dim Pagati(11) As Integer
        Dim Pos As Integer
        Dim Intscadenza As Integer
        ' From here on, any runtime error not covered by a local Resume Next jumps to
        ' Errore_Handler. The grid form is then never shown and this form closes.
        On Error GoTo Errore_Handler
        Pos = 0
        Dim TipoAnagr As String
        TipoAnagr = tipoanagrafica.Text
        ' An empty type falls back to "C", and the tipo filter further down treats "C" specially
        ' by also accepting rows whose tipo is empty.
        If TipoAnagr = "" Then TipoAnagr = "C"
        Dim Rsp As ADODB.Recordset
        Dim t As String
        Dim codclix As Long
        DataPerF3 = ""

        Dim frm As New Frmpartitariogriglia
        Dim tablename As String
        ' The table name is used only in the join. The codagente and citta filters further down
        ' name clienti directly.
        tablename = "CLIENTI"
        frm.Text = ""
        ' The heading starts from the current record of Parametri (company name, address, city),
        ' adds a report line chosen by optclienti, and adds the period only when a code is
        ' entered.
        frm.Text = frm.Text & Parametri.Fields("ragionesoc").Value & vbCrLf & Parametri.Fields("indirizzo").Value & " " & Parametri.Fields("città").Value & vbCrLf
        'Giu2023
        If optclienti.Checked = True Then
            frm.Text = frm.Text & "Partitario cliente - Data stampa " & Today.ToShortDateString & vbCrLf
        Else
            frm.Text = frm.Text & "Partitario fornitori - Data stampa " & Today.ToShortDateString & vbCrLf
        End If

        If CdblX(codcli.Text) <> 0 Then

            ' With ClienteInTestataPartitario set, the party name and code go into the heading
            ' before the period.
            If Parametri.Fields("ClienteInTestataPartitario").Value Then

                frm.Text = frm.Text & Trim(DESCRIZFORNIT.Text) & " (" & Trim(codcli.Text) & ")" & vbCrLf & "dal " & dalladata.Text & " al " & alladata.Text
            Else
                frm.Text = frm.Text & "dal " & dalladata.Text & " al " & alladata.Text
            End If
        End If


        ' The wait cursor is put back to the default on every normal exit path below: cancel, no
        ' rows, summary only, and after the grid closes.
        Cursor = Cursors.WaitCursor

        ' Clears only the summary rows tagged with this PC's IdentificativoPc before new ones are
        ' inserted, so runs on other PCs keep their rows.
        Conn.Execute("Delete from partitarioriassuntivo where identificativopc=" & IdentificativoPc)
        ' Cells are addressed by these column names further down, so renaming a column means
        ' changing every matching literal.
        With frm.griglia
            frm.griglia.ReadOnly = True
            .Columns.Add("idnum", "")
            .Columns.Add("iddocumento", "")
            .Columns.Add("idpagamento", "")

            .Columns.Add("ditta", "Ditta")
            .Columns.Add("data", "Data")
            .Columns.Add("tipodocumento", "Tipo doc.")
            .Columns.Add("numdoc", "N. doc.")
            .Columns.Add("totaledoc", "Totale")
            .Columns.Add("nrata", "N.rata")
            .Columns.Add("Scadenza", "Scadenza")

            .Columns.Add("totale", "Importo")

            .Columns.Add("Pagato", "Pagato")
            .Columns.Add("resto", "Resto")
            .Columns.Add("note", "Note")
            .Columns.Add("cig", "Cig")
            .Columns.Add("tipo", "Tipo")
            .Columns.Add("cod.pag.", "Cod.pag.")
            .Columns.Add("documentofile", "Documento")
            .Columns.Add("codcliente", "codcliente")
            .Columns.Add("saldoprogressivo", "Saldo progressivo")
            .Columns.Add("ProgFattureRicevute", "ProgFattureRicevute")
            .Columns.Add("operatore", "Operatore")

            ' These key columns are kept in each row but hidden from the user.
            .Columns("idnum").Visible = False
            .Columns("idpagamento").Visible = False
            .Columns("iddocumento").Visible = False
            .Columns("codcliente").Visible = False

            ' The grid itself is set ReadOnly above, so these per-column flags add nothing while
            ' that stays True.
            .Columns("ditta").ReadOnly = True
            .Columns("Pagato").ReadOnly = True
            .Columns("resto").ReadOnly = True
            .Columns("documentofile").ReadOnly = True

            .Columns("totaledoc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("totale").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Pagato").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("resto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        End With
        Dim rsx As New ADODB.Recordset

        ' The instalment note is aliased to partitario_Note because the joined tables add other
        ' columns. The left join to partitarioclientipag returns one row per payment, so an
        ' instalment with three payments arrives three times.
        sql = "Select partitarioclienti.Note as partitario_Note,partitarioclienti.*,CLIENTI.RAGIONE,CLIENTI.RAGIONE2,CLIENTI.codice,CLIENTI.partitaiva  "
        sql = sql & " from ((partitarioclienti "
        sql = sql & " inner join " & tablename & " on partitarioclienti.codcliente=" & tablename & ".codice) "
        sql = sql & " left join partitarioclientipag on partitarioclienti.idnum=partitarioclientipag.idpartita) "
        sql = sql & " left join pagamento on partitarioclienti.codpagamento=pagamento.codice "
        ' The always-true condition lets every optional filter below be appended with a leading "
        ' and ".
        sql = sql & " where 1=1 "

        If ProtocolloFatture.Text <> "" Then
            sql = sql & " and ProtocolloFatture=" & CdblX(ProtocolloFatture.Text)
        End If

        ' The tipo filter applies when no party code is entered, or always when
        ' SeparaPartitarioSenzaCodCliente is set. A specific code with the flag off takes both
        ' types.
        If CdblX(codcli.Text) = 0 Or ParametriObjB.SeparaPartitarioSenzaCodCliente Then
            If TipoAnagr = "C" Then
                sql = sql & " and (partitarioclienti.tipo='" & Rp(TipoAnagr) & "' or partitarioclienti.tipo='')"
            Else

                sql = sql & " and partitarioclienti.tipo='" & Rp(TipoAnagr) & "'"
            End If
        End If

        ' The two note boxes combine as follows. Both checked adds no condition. Only Chkconnote
        ' checked keeps notes that are not empty. Only chksenzanote checked keeps empty notes.
        ' Both unchecked requires note='' and note<>'' at once, which returns no rows.
        If Chkconnote.Checked = False Then
            sql = sql & " and partitarioclienti.note=''"
        End If
        If chksenzanote.Checked = False Then
            sql = sql & " and partitarioclienti.note<>''"
        End If
        If CdblX(codagente.Text) <> 0 Then
            sql = sql & " and clienti.codagente=" & CdblX(codagente.Text)
        End If
        If descrizionepagamento.Text <> "" Then sql = sql & " and pagamento.descrizione like '" & Rp(descrizionepagamento.Text) & "%'"
        If Chkconnote.Checked = False Then
            sql = sql & " and partitarioclienti.note=''"
        End If
        If chksenzanote.Checked = False Then
            sql = sql & " and partitarioclienti.note<>''"
        End If
        If CdblX(codagente.Text) <> 0 Then
            sql = sql & " and clienti.codagente=" & CdblX(codagente.Text)
        End If
        If descrizionepagamento.Text <> "" Then sql = sql & " and pagamento.descrizione like '" & Rp(descrizionepagamento.Text) & "%'"

        ' opdd filters on the document date. Each bound is added only if its text is a valid date,
        ' and str_to_date reads it as day/month/year, so 05/03/2024 is taken as 5 March.
        If opdd.Checked Then
            If IsDate(alladata.Text) Then
                sql = sql & " and partitarioclienti.data <=  str_to_date('" & alladata.Text & "','%d/%m/%Y') "


            End If
            If IsDate(dalladata.Text) Then
                sql = sql & " and partitarioclienti.data >= str_to_date('" & dalladata.Text & "','%d/%m/%Y') "

            End If
        End If
        ' opds applies the same bounds to the due date (Scadenza) instead of the document date.
        If opds.Checked Then
            If IsDate(alladata.Text) Then
                sql = sql & " and Scadenza <= str_to_date('" & alladata.Text & "','%d/%m/%Y') "


            End If
            If IsDate(dalladata.Text) Then
                sql = sql & " and Scadenza >= str_to_date('" & dalladata.Text & "','%d/%m/%Y') "

            End If
        End If
        ' Keeps instalments with at least one payment dated inside the period. An open bound
        ' leaves that side unlimited, and "where true" lets each bound start with " and ".
        If chk_pagamentinetperiodo.Checked Then

            sql = sql & " and idnum in (select idpartita from partitarioclientipag where true "

            If IsDate(dalladata.Text) Then
                sql = sql & " and data >= str_to_date('" & dalladata.Text & "','%d/%m/%Y')"
            End If
            If IsDate(alladata.Text) Then
                sql = sql & " and data <= str_to_date('" & alladata.Text & "','%d/%m/%Y')"
            End If
            sql = sql & ")"
        End If
        ' opdv keeps instalments with at least one payment whose dataversamento falls in the
        ' period. The per-instalment total below then also uses dataversamento.
        If opdv.Checked Then

            sql = sql & " and idnum in (select idpartita from partitarioclientipag where true "

            If IsDate(dalladata.Text) Then
                sql = sql & " and dataversamento >= str_to_date('" & dalladata.Text & "','%d/%m/%Y')"
            End If
            If IsDate(alladata.Text) Then
                sql = sql & " and dataversamento <= str_to_date('" & alladata.Text & "','%d/%m/%Y')"
            End If
            sql = sql & ")"


        End If
        ' Keeps only instalments that have at least one payment flagged as assegno.
        If chk_conassegni.Checked Then
            sql = sql & " and idnum in (select idpartita from partitarioclientipag where assegno) "

        End If
        ' With PartiteChiuse unchecked, instalments fully paid are dropped in SQL. For example, a
        ' total of 100 with payments of 60 and 40 is excluded. IFNULL turns "no payments" into 0,
        ' so an unpaid 100 is kept.
        If PartiteChiuse.Checked = False Then
            sql = sql & " and totale <> (select IFNULL(SUM(importo), 0)  from partitarioclientipag where partitarioclientipag.idpartita=partitarioclienti.idnum) "
        End If

        If citta.Text <> "" Then sql = sql & " and clienti.citta='" & Rp(citta.Text) & "'"
        If Val(cassa.Text) > 0 Then sql = sql & " and cassa=" & Val(cassa.Text)
        If idpagamento.Text <> "" Then sql = sql & " and codpagamento=" & Val(idpagamento.Text)
        ' Giu 2023 controllo anche DA RAGIONEI 
        If Val(codcli.Text) > 0 Then
            sql = sql & " and codcliente=" & Val(codcli.Text)
        End If
        ' The lower name bound compares as a string against RAGIONE.
        If dallaintestazione.Text <> "" Then sql = sql & " and RAGIONE>='" & Rp(dallaintestazione.Text) & "'"

        ' Appending ZZZ to the upper bound keeps names that start with the typed text. With ABC
        ' typed, the bound becomes ABCZZZ, so "ABC SRL" is kept because the space sorts before Z.
        If allaintestazione.Text <> "" Then sql = sql & " and RAGIONE<='" & Rp(allaintestazione.Text) & "ZZZ'"
        If SenzaBollette.Checked = True Then
            sql = sql & " and upper(TipoDocumento)<>'BOLLETTA'"
        End If

        '05/05/2022 filtro sull'importo totale
        If CdblX(Importofiltro.Text) <> 0 Then
            ' Matches the instalment total exactly. Commas are replaced by dots so the number
            ' reads as SQL, for example 12,5 becomes 12.5.
            sql = sql & " and partitarioclienti.totale=" & CdblX(Importofiltro.Text).ToString.Replace(",", ".")
        End If

        ' Each space-separated word becomes an OR'ed LIKE, and "(false" lets every word start with
        ' " or". For example, "FATT NC" becomes (false or like '%FATT%' or like '%NC%'). Two
        ' spaces in a row give an empty word and like '%%', which matches any type.
        If TipoDocumento.Text <> "" Then
            sql = sql & " and (false "
            For Each t2 As String In TipoDocumento.Text.Split(" "c)
                sql = sql & " or TipoDocumento like '%" & Rp(t2) & "%'"
            Next
            sql = sql & ") "
        End If

        If Trim(numdoc.Text) <> "" Then sql = sql & " and partitarioclienti.numdoc='" & Rp(numdoc.Text) & "'"
        ' Keeps only documents that have at least one article line with the given VAT rate
        ' (aliquota), matched through fatturedati.
        If codiceiva.Text <> "" Then sql = sql & " and iddocumento in (Select idnumber from Fatturearticoli inner join fatturedati " & _
                                       " on fatturearticoli.numrecdati=fatturedati.idnumber  where aliquota =" & CdblX(codiceiva.Text) & ")"
        ' A note search matches either the instalment's own note or the note of any of its
        ' payments.
        If note.Text <> "" Then
            sql = sql & " and (partitarioclienti.note like '%" & Rp(note.Text) & "%'"
            sql = sql & " or partitarioclienti.idnum in (select idpartita from partitarioclientipag where note like '%" & Rp(note.Text) & "%')"
            sql = sql & ")"
        End If
        ' This filters the joined payment row, so only instalments with a payment on that exact
        ' day are kept.
        If IsDate(Dataincassofiltro.Text) Then
            sql = sql & " and partitarioclientipag.data=str_to_date('" & Dataincassofiltro.Text & "','%d/%m/%Y')"
        End If
        If CdblX(codiceescludi.Text) <> 0 Then
            sql = sql & " and codcliente<>" & CdblX(codiceescludi.Text)
        End If
        ' The data option orders by document date. The scadenza and Ragione options group by
        ' ragione and codcliente, which the header and subtotal logic in the loop relies on. Any
        ' other choice sorts by due date.
        sql = sql & " order by "
        If data.Checked = True Then
            sql = sql & "partitarioclienti.data,partitarioclienti.numdoc"
        Else
            If scadenza.Checked = True Then
                sql = sql & "ragione,codcliente,scadenza,partitarioclienti.data,partitarioclienti.numdoc"
            Else
                If Ragione.Checked Then
                    sql = sql & "ragione,codcliente,partitarioclienti.data,partitarioclienti.idnum,scadenza,partitarioclienti.numdoc"
                Else
                    sql = sql & "scadenza,partitarioclienti.totale,partitarioclienti.numdoc"
                End If
            End If
        End If

        ' A static cursor makes RecordCount available. That count includes the duplicate rows made
        ' by the payment join.
        rsx.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' Above 3000 joined rows the user can cancel before any grid rows or summary rows are
        ' written.
        If rsx.RecordCount > 3000 Then
            Dim az As String
            az = rsx.RecordCount & " righe da elaborare. Continuare?"
            If MsgBox(az, MsgBoxStyle.OkCancel + MsgBoxStyle.Question) = MsgBoxResult.Cancel Then
                Cursor = Cursors.Default
                Exit Sub
            End If
        End If
        ' -1 means no grid row has been written yet. This counter is separate from the idnum field
        ' of the recordset.
        Dim idnum As Integer
        With rsx
            idnum = -1
            If Not .BOF Then
                ' Moving to the last row and back sizes the progress bar, and the +1 keeps the
                ' bar's value below its maximum.
                .MoveLast()
                ProgressBar1.Maximum = .RecordCount + 1
                ProgressBar1.Value = 0
                .MoveFirst()
            End If
            Dim IntUltimoidnum As Integer
            IntUltimoidnum = 0

            While Not .EOF
                ProgressBar1.Value = ProgressBar1.Value + 1

                ' A row with the same idnum as the previous one is a duplicate from the payment
                ' join and is ignored. This only works while the ORDER BY keeps an instalment's
                ' duplicate rows next to each other.
                If IntUltimoidnum = .Fields("idnum").Value Then

                Else
                    ' The key is stored before the filters below, so duplicates of a skipped
                    ' instalment are skipped too.
                    IntUltimoidnum = .Fields("idnum").Value
                    Dim Importo As Decimal
                    Importo = 0

                    ' Importo is the paid amount used for the open/closed tests. With opdp it
                    ' counts only payments dated in the period, with opdv only those versed in the
                    ' period, and otherwise every payment; chk_conassegni limits it to assegno
                    ' payments in each case.
                    If opdp.Checked Then
                        Sql = "select sum(importo) as timporto from partitarioclientipag where idpartita=" & .Fields("idnum").Value
                        If chk_conassegni.Checked Then
                            Sql = Sql & " and   assegno"
                        End If
                        Sql = Sql & " and data >= str_to_date('" & OldDate(dalladata.Text) & "','%d/%m/%Y') And data <= str_to_date('" & NewDate(alladata.Text) & "','%d/%m/%Y')"
                        ' Rs1 and rs1 are the same variable in Visual Basic. It is opened and
                        ' closed on each pass so it can be reused.
                        Rs1.Open(Sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                        Importo = Nulloto0(Rs1.Fields("timporto").Value)
                        Rs1.Close()
                    Else
                        If opdv.Checked Then
                            Sql = "select sum(importo) as timporto from partitarioclientipag where idpartita=" & .Fields("idnum").Value
                            If chk_conassegni.Checked Then
                                Sql = Sql & " and   assegno"
                            End If
                            Sql = Sql & " and dataversamento >= str_to_date('" & OldDate(dalladata.Text) & "','%d/%m/%Y') And dataversamento <= str_to_date('" & NewDate(alladata.Text) & "','%d/%m/%Y')"
                            Rs1.Open(Sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            Importo = Nulloto0(Rs1.Fields("timporto").Value)
                            Rs1.Close()
                        Else

                            Sql = "select sum(importo) as timporto from partitarioclientipag where true"
                            Sql = Sql & " and  idpartita=" & .Fields("idnum").Value
                            If chk_conassegni.Checked Then
                                Sql = Sql & " and   assegno"
                            End If

                            Rs1.Open(Sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                            Importo = Nulloto0(Rs1.Fields("timporto").Value)
                            Rs1.Close()
                        End If

                    End If

                    ' An instalment is open when its total minus Importo is not zero. For example,
                    ' a total of 100 with 100 paid is closed and is dropped when PartiteChiuse is
                    ' unchecked, and a total of 100 with 40 paid is open and is dropped when
                    ' PartiteAperte is unchecked.
                    If Not PartiteAperte.Checked Then
                        If Nulloto0(.Fields("totale").Value) - Importo <> 0 Then GoTo Salta
                    End If
                    If Not PartiteChiuse.Checked Then
                        If Nulloto0(.Fields("totale").Value) - Importo = 0 Then GoTo Salta
                    End If

                    ' With PartiteScadute checked, an instalment is kept only if it has a valid
                    ' due date on or before today and a nonzero residual.
                    If PartiteScadute.Checked Then
                        If Not (IsDate(.Fields("Scadenza").Value) AndAlso ((.Fields("Scadenza").Value) <= Today) And (Nulloto0(.Fields("totale").Value) - Importo <> 0)) Then GoTo Salta
                    End If
                    Dim pag As String
                    ' The party label is name, second name and code. Grouping compares this text,
                    ' so two codes with identical labels still count as separate parties.
                    pag = Trim(NullotoVuoto(.Fields("ragione").Value)) & " " & Trim(NullotoVuoto(.Fields("ragione2").Value)) & " (" & .Fields("codcliente").Value & ")"

                    ' When no code is entered and the list is sorted by party, the first accepted
                    ' instalment opens a grey header row and sets t and codclix.
                    If Val(codcli.Text) = 0 And idnum = -1 Then
                        If Ragione.Checked Then
                            idnum = idnum + 1
                            If daRiassuntivo = False Then
                                frm.griglia.Rows.Add()
                                frm.griglia(1, idnum).Value = pag
                                frm.griglia.Rows(idnum).DefaultCellStyle.BackColor = Color.LightGray
                            End If
                            t = pag
                            codclix = .Fields("codcliente").Value

                        End If
                    End If
                    If Val(codcli.Text) = 0 Then
                        If Ragione.Checked Then
                            ' A label change closes the previous party. The code writes its
                            ' subtotal row, saves one partitarioriassuntivo row with codclix,
                            ' resets the totals, then adds a blank row and a header for the new
                            ' party. For example, instalments of 100 and 50 with 30 paid give a
                            ' subtotal of 150, paid 30, rest 120.
                            If t <> pag Then
                                idnum = idnum + 1
                                If daRiassuntivo = False Then
                                    frm.griglia.Rows.Add()
                                    frm.griglia("ditta", idnum).Value = t
                                    frm.griglia("totale", idnum).Value = Format(Importorata, SFormato)
                                    frm.griglia("Pagato", idnum).Value = Format(Importopagato, SFormato)
                                    frm.griglia("resto", idnum).Value = Format(Importorata - Importopagato, SFormato)
                                End If
                                'GIU2023
                                Conn.Execute("Insert into partitarioriassuntivo (codcliente,totale,pagato,resto,identificativopc) values (" & codclix & "," & RValuta(Importorata) & "," & RValuta(Importopagato) & "," & RValuta(Importorata - Importopagato) & "," & IdentificativoPc & ")")

                                If daRiassuntivo = False Then
                                    ' Optionally puts the party's accounting balance in the note
                                    ' cell. This is the sum of dare minus avere for sottoconto
                                    ' codclix in year MyAnnoContabile.
                                    If Parametri.Fields("conteggiosaldocontabileinpartitario").Value Then
                                        'giu2023
                                        frm.griglia("note", idnum).Value = Format(Nulloto0(PrimoCampoPrimoRecord("select sum(importodare)-sum(importoavere) as t from contregistrazionidett inner join contregistrazioni on contregistrazioni.id=contregistrazionidett.idregistrazione where sottoconto=" & codclix & " and year(dataregistrazione)=" & MyAnnoContabile, Nothing)), SFormato)

                                    End If
                                    frm.griglia.Rows(idnum).DefaultCellStyle.BackColor = Color.AntiqueWhite
                                End If
                                ' Resetting the per-party totals is what lets the next subtotal
                                ' and saldo progressivo start from zero.
                                Importorata = 0
                                Importopagato = 0
                                Importopagamenti = 0
                                idnum = idnum + 1
                                If daRiassuntivo = False Then
                                    frm.griglia.Rows.Add()
                                    frm.griglia.Rows(idnum).DefaultCellStyle.BackColor = Color.White
                                End If
                                idnum = idnum + 1

                                If daRiassuntivo = False Then
                                    frm.griglia.Rows.Add()
                                    frm.griglia(1, idnum).Value = pag
                                    frm.griglia.Rows(idnum).DefaultCellStyle.BackColor = Color.LightGray
                                End If

                            End If
                        End If
                    End If
                    If idnum > -1 Then
                        ' With the due-date sort, a change of codcliente from the last dated row
                        ' writes a grey subtotal row and a blank row. Pos is 0 after a row with no
                        ' Scadenza, so the next dated row always starts a new subtotal.
                        If scadenza.Checked Then
                            If Not .EOF Then
                                If Not IsDBNull(.Fields("Scadenza").Value) Then
                                    If Pos <> .Fields("codcliente").Value Then
                                        idnum = idnum + 1

                                        If daRiassuntivo = False Then
                                            frm.griglia.Rows.Add()
                                            frm.griglia("totale", idnum).Value = Format(Importorata, SFormato)
                                            frm.griglia("Pagato", idnum).Value = Format(Importopagato, SFormato)
                                            frm.griglia("resto", idnum).Value = Format(Importorata - Importopagato, SFormato)
                                            frm.griglia.Rows(idnum).DefaultCellStyle.BackColor = Color.Gray
                                            frm.griglia.Rows(idnum).DefaultCellStyle.ForeColor = Color.White
                                        End If
                                        Importorata = 0
                                        Importopagato = 0
                                        idnum = idnum + 1
                                        If daRiassuntivo = False Then
                                            frm.griglia.Rows.Add()
                                            frm.griglia.Rows(idnum).DefaultCellStyle.BackColor = Color.White
                                        End If

                                    End If
                                End If
                            End If
                        End If
                    End If
                    ' Errors while setting Pos are ignored, which leaves Pos at 0.
                    On Error Resume Next
                    Pos = 0
                    If Not IsDBNull(.Fields("Scadenza").Value) Then Pos = .Fields("codcliente").Value
                    On Error GoTo Errore_Handler
                    ' Adds the instalment's own row. t and codclix track the current party for the
                    ' next subtotal and summary insert.
                    idnum = idnum + 1
                    t = pag
                    codclix = .Fields("codice").Value
                    If daRiassuntivo = False Then
                        frm.griglia.Rows.Add()


                        frm.griglia("idnum", idnum).Value = .Fields("idnum").Value
                        frm.griglia("ditta", idnum).Value = "(" & NullotoVuoto(.Fields("codice").Value) & ") " & NullotoVuoto(.Fields("ragione").Value) & " " & NullotoVuoto(.Fields("ragione2").Value) & " " & .Fields("partitaiva").Value
                        ' A date that fails to format just leaves the cell empty instead of ending
                        ' the run.
                        On Error Resume Next
                        If IsDate(.Fields("Data").Value) Then
                            frm.griglia("data", idnum).Value = Format(.Fields("Data").Value, "d")
                        End If
                        On Error GoTo Errore_Handler
                        frm.griglia("iddocumento", idnum).Value = NullotoVuoto(.Fields("iddocumento").Value)
                        frm.griglia("tipodocumento", idnum).Value = NullotoVuoto(.Fields("TipoDocumento").Value)
                        frm.griglia("numdoc", idnum).Value = NullotoVuoto(.Fields("NumDoc").Value)

                        frm.griglia("totaledoc", idnum).Value = Format(.Fields("TotaleDoc").Value, SFormato)

                        frm.griglia("nrata", idnum).Value = NullotoVuoto(.Fields("NRata").Value)
                        On Error Resume Next
                        If IsDate(.Fields("Scadenza").Value) Then
                            frm.griglia("Scadenza", idnum).Value = Format(.Fields("Scadenza").Value, "d")
                        End If
                        On Error GoTo Errore_Handler

                        frm.griglia("totale", idnum).Value = Format(Nulloto0(.Fields("Totale").Value), SFormato)

                        ' ToString turns database nulls into empty text, so a missing note or
                        ' Note1 leaves only a space.
                        frm.griglia("note", idnum).Value = Trim(.Fields("partitario_Note").Value.ToString) & " " & Trim(.Fields("Note1").Value.ToString)
                        frm.griglia("cig", idnum).Value = Trim(.Fields("cig").Value.ToString)
                        frm.griglia("tipo", idnum).Value = Trim(.Fields("tipo").Value.ToString)
                        frm.griglia("documentofile", idnum).Value = .Fields("documentofile").Value
                        frm.griglia("cod.pag.", idnum).Value = .Fields("codpagamento").Value
                        frm.griglia("codcliente", idnum).Value = .Fields("codcliente").Value
                        frm.griglia("ProgFattureRicevute", idnum).Value = .Fields("PROTOCOLLOFATTURE").Value
                        frm.griglia("operatore", idnum).Value = .Fields("Operatore").Value

                        frm.griglia.Rows(idnum).DefaultCellStyle.BackColor = Color.White
                        ' With EvidenziaPartiteScadute set, rows due today or earlier are shown in
                        ' italics, whether or not they are paid.
                        If ParametriObjB.EvidenziaPartiteScadute Then
                            If IsDate(.Fields("Scadenza").Value) AndAlso CDate(.Fields("Scadenza").Value) <= Today Then

                                frm.griglia.Rows(idnum).DefaultCellStyle.Font = New Font("Segoe UI", 8, FontStyle.Italic)


                            End If
                        End If

                    End If
                    Dim idnum1 As Integer
                    ' idnum1 remembers the instalment's row so that rest and progressive balance
                    ' can be written after its payment rows have been added.
                    idnum1 = idnum
                    ' This query lists the payments shown under the instalment. The date range
                    ' applies here only with opdp and without the due-date sort, so TotalePag can
                    ' differ from Importo used in the filters above.
                    Sql = "select * from partitarioclientipag where idpartita=" & .Fields("idnum").Value

                    If Not scadenza.Checked Then
                        If opdp.Checked Then

                            If IsDate(dalladata.Text) Then
                                Sql = Sql & " and data>=str_to_date('" & dalladata.Text & "','%d/%m/%Y')"
                            End If
                            If IsDate(alladata.Text) Then
                                Sql = Sql & " and data<=str_to_date('" & alladata.Text & "','%d/%m/%Y')"
                            End If


                        End If
                    End If

                    ' chkescludiassegni drops payments whose datascadenza is still in the future
                    ' and keeps undated ones.
                    If chkescludiassegni.Checked Then
                        Sql = Sql & " and (datascadenza is null or dataSCADENZA<=CURDATE())"
                    End If

                    If chk_conassegni.Checked Then
                        Sql = Sql & " and   assegno"
                    End If

                    '05/05/2022 filtro sull'importo incassato
                    If CdblX(Importofiltro.Text) <> 0 Then
                        ' When an amount filter is entered, only payments of exactly that amount
                        ' are listed under the instalment.
                        Sql = Sql & " and importo=" & CdblX(Importofiltro.Text).ToString.Replace(",", ".")
                    End If
                    If IsDate(Dataincassofiltro.Text) Then
                        Sql = Sql & " and data=str_to_date('" & Dataincassofiltro.Text & "','%d/%m/%Y')"
                    End If

                    Sql = Sql & " order by data"
                    ' Rs2 is reused on every pass and is closed after the loop, before it is
                    ' opened again.
                    Rs2.Open(Sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    Dim TotalePag As Decimal
                    TotalePag = 0
                    ' Every fetched payment adds to TotalePag. A grid row per payment is added
                    ' only when Connote is checked.
                    While Not Rs2.EOF
                        If Connote.Checked Then
                            idnum = idnum + 1
                            If daRiassuntivo = False Then
                                frm.griglia.Rows.Add()
                                ' The hidden keys and the payment date are filled only when the
                                ' payment has a valid date.
                                If IsDate(Rs2.Fields("Data").Value) Then
                                    frm.griglia("idnum", idnum).Value = .Fields("idnum").Value
                                    frm.griglia("idpagamento", idnum).Value = Rs2.Fields("id").Value
                                    ' Giu2023 serviva
                                    frm.griglia("codcliente", idnum).Value = .Fields("codcliente").Value

                                    ' Payment rows reuse the numdoc and Scadenza columns to show
                                    ' the payment type and the payment date.
                                    frm.griglia("numdoc", idnum).Value = Rs2.Fields("tipopagamento").Value
                                    frm.griglia("Scadenza", idnum).Value = Format(Rs2.Fields("Data").Value, "d")


                                End If
                                frm.griglia("Pagato", idnum).Value = Format(Rs2.Fields("Importo").Value, SFormato)
                                ' The amount converts to Boolean, so any nonzero payment gets a
                                ' light yellow cell and a zero payment does not.
                                If Rs2.Fields("Importo").Value Then
                                    frm.griglia.Rows(idnum).Cells.Item("pagato").Style.BackColor = Color.LightYellow
                                End If
                                frm.griglia("note", idnum).Value = NullotoVuoto(Rs2.Fields("note").Value)
                                frm.griglia("documentofile", idnum).Value = Rs2.Fields("documentofile").Value.ToString
                                frm.griglia("operatore", idnum).Value = Rs2.Fields("operatore").Value.ToString

                            End If
                        End If
                        TotalePag = TotalePag + (Rs2.Fields("Importo").Value)

                        If daRiassuntivo = False Then
                            ' When Connote is unchecked, idnum still points at the instalment row,
                            ' so that row turns light yellow once it has at least one payment.
                            frm.griglia.Rows(idnum).DefaultCellStyle.BackColor = Color.LightYellow

                            ' Payments flagged as assegno get a different tan shade on the paid
                            ' cell.
                            If Nulloto0(Rs2.Fields("assegno").Value) Then

                                frm.griglia.Rows(idnum).Cells.Item("pagato").Style.BackColor = Color.FromArgb(255, 237, 234, 177)
                            End If
                        End If
                        Rs2.MoveNext()
                    End While
                    Rs2.Close()

                    If daRiassuntivo = False Then
                        ' The rest is total minus TotalePag. For example, a total of 100 with
                        ' listed payments of 30 and 20 gives 50.
                        frm.griglia("resto", idnum1).Value = Format(Nulloto0(.Fields("Totale").Value) - TotalePag, SFormato)
                    End If

                    If TotalePag = 0 Then
                    End If

                    ' Importorata and Importopagato are per-party totals, reset at each party
                    ' change. CumulativoCliente and PagatoCliente cover every accepted instalment.
                    Importorata = Importorata + Nulloto0(.Fields("Totale").Value)
                    CumulativoCliente = CumulativoCliente + Nulloto0(.Fields("Totale").Value)
                    Importopagato = Importopagato + TotalePag
                    PagatoCliente = PagatoCliente + TotalePag
                    If daRiassuntivo = False Then
                        ' The progressive balance runs within the party. For example, 100 with 30
                        ' paid and then 50 unpaid show 70 and then 120.
                        frm.griglia("saldoprogressivo", idnum1).Value = Format(Importorata - Importopagato, SFormato)
                    End If
                End If

' Skipped instalments jump here, so only the cursor advances and no totals change.
Salta:
                .MoveNext()
            End While
            ' After the loop, the last party gets its subtotal and summary row in the same way as
            ' a party change inside the loop.
            If idnum > -1 Then
                idnum = idnum + 1
                If daRiassuntivo = False Then
                    frm.griglia.Rows.Add()
                    frm.griglia("ditta", idnum).Value = t
                    frm.griglia("totale", idnum).Value = Format(Importorata, SFormato)
                    frm.griglia("Pagato", idnum).Value = Format(Importopagato, SFormato)
                    frm.griglia("resto", idnum).Value = Format(Importorata - Importopagato, SFormato)
                End If
                'giu2023
                Conn.Execute("Insert into partitarioriassuntivo (codcliente,totale,pagato,resto,identificativopc) values (" & codclix & "," & RValuta(Importorata) & "," & RValuta(Importopagato) & "," & RValuta(Importorata - Importopagato) & "," & IdentificativoPc & ")")

                If daRiassuntivo = False Then

                    If ParametriObj.conteggiosaldocontabileinpartitario Then

                        '  giu2023
                        frm.griglia("note", idnum).Value = Format(Nulloto0(PrimoCampoPrimoRecord("select sum(importodare)-sum(importoavere) as t from contregistrazionidett inner join contregistrazioni on contregistrazioni.id=contregistrazionidett.idregistrazione where sottoconto=" & codclix & " and year(dataregistrazione)=" & MyAnnoContabile, Nothing)), SFormato)

                    End If

                    frm.griglia.Rows(idnum).DefaultCellStyle.BackColor = Color.AntiqueWhite

                End If
                ' Spacer rows in white, light grey and white smoke come before the grand total.
                If daRiassuntivo = False Then
                    idnum = idnum + 1
                    frm.griglia.Rows.Add()
                    frm.griglia.Rows(idnum).DefaultCellStyle.BackColor = Color.White
                    idnum = idnum + 1
                    frm.griglia.Rows.Add()
                    frm.griglia.Rows(idnum).DefaultCellStyle.BackColor = Color.LightGray

                    idnum = idnum + 1
                    frm.griglia.Rows.Add()
                    frm.griglia.Rows(idnum).DefaultCellStyle.BackColor = Color.WhiteSmoke


                    idnum = idnum + 1
                    frm.griglia.Rows.Add()
                    ' The grand total sums all accepted instalments across parties. For example,
                    ' parties at 150/30 and 200/200 give 350 total, 230 paid and 120 rest.
                    frm.griglia("totale", idnum).Value = Format(CumulativoCliente, SFormato)
                    frm.griglia("Pagato", idnum).Value = Format(PagatoCliente, SFormato)
                    frm.griglia("resto", idnum).Value = Format(CumulativoCliente - PagatoCliente, SFormato)

                    frm.griglia.Rows(idnum).DefaultCellStyle.BackColor = Color.WhiteSmoke


                End If

            End If
            rsx.Close()
        End With
        ProgressBar1.Value = 0
        ' If no instalment passed the filters, the grid form is not shown and no summary rows were
        ' written.
        If idnum = -1 Then
            Cursor = Cursors.Default

            Exit Sub
        End If


        Cursor = Cursors.Default
        ' In summary mode the work ends with the partitarioriassuntivo inserts, and the grid form
        ' is never displayed.
        If daRiassuntivo = True Then Exit Sub
        ' The grid form receives a reference back to this form before it is shown modally. It is
        ' disposed once the user closes it.
        frm.MyForm = Me
        frm.ShowDialog()
        frm.Dispose()
        Exit Sub
Errore_Handler:
        ' The error text is shown and then this form closes. Summary rows already inserted stay in
        ' partitarioriassuntivo.
        MsgBox(Err.Description)

        Close()
    End Sub


End Class
