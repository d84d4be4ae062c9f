' Filter form behind a ledger summary and a VAT register list, both read from the database through
' ADO recordsets. The text boxes and check boxes declared here hold the code, date, agent,
' document-type, name-range and notes filters, and each report turns them into SQL. Button2 totals
' open ledger items per account and subtracts the payments recorded against them, listing only
' accounts with a nonzero balance. Button4 lists the VAT register rows for the same period,
' account and type, or opens them in an editable table. Changing the code or agent fields
' refreshes their description labels and the client/supplier/agent option buttons.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports ADODB
Imports System.ComponentModel
Imports System.Data.Odbc

Imports Welvovik.Welvovik0
Imports System.Runtime

Partial Public Class Frmpartitario
    Inherits System.Windows.Forms.Form

    Friend WithEvents DESCRIZFORNIT As Welvovik.TestoG
    Friend WithEvents dalladata As Welvovik.TestoG
    Friend WithEvents codcli As Welvovik.TestoG
    Friend WithEvents citta As Welvovik.TestoG
    Friend WithEvents note As Welvovik.TestoG
    Friend WithEvents alladata As Welvovik.TestoG
    Friend WithEvents TipoDocumento As Welvovik.TestoG
    Friend WithEvents data As System.Windows.Forms.RadioButton
    Friend WithEvents Importo As System.Windows.Forms.RadioButton
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents optclienti As System.Windows.Forms.RadioButton
    Friend WithEvents optfornitori As System.Windows.Forms.RadioButton
    Friend WithEvents OptAgenti As System.Windows.Forms.RadioButton
    Friend WithEvents dallaintestazione As Welvovik.TestoG
    Friend WithEvents allaintestazione As Welvovik.TestoG
    Friend WithEvents modpag As Label
    Friend WithEvents idpagamento As Welvovik.TestoG
    Friend WithEvents agente_desc As System.Windows.Forms.Label
    Friend WithEvents codagente As Welvovik.TestoG
    ''' <summary>
    ''' When checked, the summary keeps only ledger items with at least one payment whose date falls
    ''' inside the date range.
    ''' </summary>
    Friend WithEvents chk_pagamentinetperiodo As CheckBox
    Friend WithEvents chk_registroivaedit As CheckBox
    ''' <summary>
    ''' When unchecked, items with notes are excluded. When chksenzanote is unchecked, items without
    ''' notes are excluded. With both unchecked, no item passes the two conditions.
    ''' </summary>
    Friend WithEvents Chkconnote As System.Windows.Forms.CheckBox
    Friend WithEvents chksenzanote As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Account type letter matched against partitarioclienti.tipo and registroiva.tipo. The summary
    ''' treats an empty value as "C".
    ''' </summary>
    Friend WithEvents tipoanagrafica As Welvovik.TestoG
    ''' <summary>
    ''' opdv, opdp, opds and opdd choose which dates the range applies to. They cover the payment's
    ''' dataversamento, the summed payments' date, the item's Scadenza and the item's own date, and
    ''' more than one can be checked at once.
    ''' </summary>
    Friend WithEvents opdv As CheckBox
    Friend WithEvents opdp As CheckBox
    Friend WithEvents opds As CheckBox
    Friend WithEvents opdd As CheckBox
    Friend WithEvents UsaColoriInNoteUguali As Windows.Forms.CheckBox
    Friend WithEvents SenzaBollette As Windows.Forms.CheckBox
    Friend WithEvents CheckSenzaBolletteToolStripMenuItem As Windows.Forms.ToolStripMenuItem

    Private Sub btn_chiudi_Click(sender As System.Object, e As System.EventArgs) Handles btn_chiudi.Click
        Close()
    End Sub

    Private Sub codcli_KeyDown(sender As Object, e As KeyEventArgs) Handles codcli.KeyDown
        ' F2 opens the account lookup on this field.
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender, "")
    End Sub

    Private Sub codcli_TextChanged(sender As System.Object, e As System.EventArgs) Handles codcli.TextChanged
        Dim DC As New DBWelvovik
        ' Refreshes the description label first. The lookup below then selects the option button
        ' matching the account's stored type.
        IdClienteModifica(sender, DESCRIZFORNIT)
        Dim idcliente As Integer = CInt(CdblX(codcli.Text))
        Dim anagrafica = DC.Clientes.Where(Function(x) x.codice = idcliente).FirstOrDefault()
        If Not anagrafica Is Nothing Then
            ' "F" selects suppliers and "A" selects agents. Any other type, including an empty
            ' one, falls back to clients. When no account matches the code, the option buttons are
            ' left as they were.
            Select Case anagrafica.tipo
                Case "F"
                    optfornitori.Checked = True
                Case "A"
                    OptAgenti.Checked = True
                Case Else
                    optclienti.Checked = True
            End Select
        End If
    End Sub

    Private Sub Frmpartitario_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The form closes before any default is read unless TipoUtente is 1 or the ninth character
        ' of glchiaveutente is not "0".
        If TipoUtente <> 1 And Mid(glchiaveutente, 9, 1) = "0" Then Close() : Exit Sub
        ' Stored defaults come back as text, so only the exact string "True" checks the box. The
        ' colour option is keyed by IdentificativoPc, while the other default is read with 0.
        UsaColoriInNoteUguali.Checked = LeggiValoredefault("UsaColoriInNoteUguali", IdentificativoPc) = "True"
        CheckSenzaBolletteToolStripMenuItem.Checked = LeggiValoredefault("CheckSenzaBollette", 0) = "True"
        ' The SenzaBollette box starts with the same state as the menu item.
        SenzaBollette.Checked = CheckSenzaBolletteToolStripMenuItem.Checked
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim X As New frmPartitarioDati
        X.ShowDialog()
        X.Dispose()
    End Sub


    Private Sub TipoDocumento_KeyDown(sender As Object, e As KeyEventArgs) Handles TipoDocumento.KeyDown
        If e.KeyCode = Keys.F2 Then
            Dim Tabella As New TabelleJson
            ' A non-empty list from TabelleJson is preferred. Otherwise the lookup falls back to
            ' the distinct values already present in partitarioclienti.
            If Tabella.GetListaTipoDocumentoPartitario.Count > 0 Then
                Tabella.TabellaInGriglia(Tabella.GetListaTipoDocumentoPartitario, sender)
            Else
                TabellaDistinct(sender, "partitarioclienti", "", True, "", "")
            End If
        End If
    End Sub

    Private Sub TipoDocumento_TextChanged(sender As System.Object, e As System.EventArgs)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim X As New FrmAnagrafica
        ' Opens the account form preset with the code typed here.
        X.codice.Text = codcli.Text
        X.ShowDialog()
        X.Dispose()
    End Sub

    ''' <summary>
    ''' Builds one grid row per account with an open balance: total of its ledger items minus total
    ''' of its payments. A final row carries the grand total of those balances.
    ''' </summary>
    Private Sub Riassuntivoautonomononutilizzato() Handles Button2.Click
        Dim rsrr As New Recordset
        Dim rscliente As New Recordset
        Dim rspagate As New Recordset
        Dim SQL As String
        Dim immesso As Decimal
        Dim incassato As Decimal
        Dim ImportoCliente As Decimal = 0
        Dim incassatoCliente As Decimal = 0

        Dim rsTemp1 As New Recordset

        ' incassatoi, scadii, rscliente, rsTemp1, ImportoCliente and incassatoCliente are not read
        ' by this procedure.
        Dim incassatoi(11) As Integer
        Dim scadii(11) As Integer

        Dim TipodiAnagrafica = tipoanagrafica.Text
        If TipodiAnagrafica = "" Then TipodiAnagrafica = "C"
        Dim Elenco As New FrmElenco

        Dim NomeTabellaAnagrafica = "CLIENTI"
        ' Title names the selected account. With no account code it is replaced by a generic
        ' client or supplier title.
        Elenco.Text = "Partitario: " & Trim(DESCRIZFORNIT.Text) & " (" & Trim(codcli.Text) & ")  dal " & dalladata.Text & " al " & alladata.Text
        Elenco.Flag = "155"
        If CdblX(codcli.Text) = 0 Then
            If optclienti.Checked = True Then
                Elenco.Text = "Partitario clienti dal " & dalladata.Text & " al " & alladata.Text
            Else
                Elenco.Text = "Partitario fornitori  dal " & dalladata.Text & " al " & alladata.Text
            End If
        End If
        Cursor = Cursors.WaitCursor

        With Elenco.griglia
            Elenco.griglia.ReadOnly = True
            .Columns.Add("codice", "Codice")
            .Columns.Add("ditta", "Ditta")
            ' The Indirizzo column reuses the "Ditta" header text.
            .Columns.Add("Indirizzo", "Ditta")
            .Columns.Add("Citta", "Città")
            .Columns.Add("Totale", "Importo")
            .Columns.Add("Pagato", "Pagato")
            .Columns.Add("Resto", "Resto")
            .Columns.Add("Note", "Note")
            .Columns("Totale").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Pagato").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Resto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        '*conto le partite del cliente ancora da pagare *

        SQL = "Select  CLIENTI.RAGIONE,CLIENTI.RAGIONE2,CLIENTI.codice,indirizzo,citta,sum(partitarioclienti.totale) as t from partitarioclienti"
        SQL = SQL & " left join clienti on partitarioclienti.codcliente=clienti.codice "
        SQL = SQL & " where 1=1 "
        If TipodiAnagrafica = "C" Then
            ' Client type also matches items whose tipo is empty. Other types must match exactly.
            SQL = SQL & " and (" & "partitarioclienti.tipo" & "='" & Rp(TipodiAnagrafica) & "' or partitarioclienti.tipo='')"
        Else
            SQL = SQL & " and" & " partitarioclienti.tipo" & "='" & Rp(TipodiAnagrafica) & "'"
        End If

        If opdd.Checked Then
            ' Each bound is added only when the field parses as a date, so either end of the range
            ' may be left open. str_to_date reads the text as day/month/year.
            If IsDate(dalladata.Text) Then SQL = SQL & " and partitarioclienti.data >= str_to_date('" & dalladata.Text & "','%d/%m/%Y')"
            If IsDate(alladata.Text) Then SQL = SQL & " and partitarioclienti.data <= str_to_date('" & alladata.Text & "','%d/%m/%Y')"
        End If
        If opds.Checked Then
            If IsDate(dalladata.Text) Then SQL = SQL & " and Scadenza >= str_to_date('" & dalladata.Text & "','%d/%m/%Y') "
            If IsDate(alladata.Text) Then SQL = SQL & " and Scadenza <= str_to_date('" & alladata.Text & "','%d/%m/%Y') "
        End If
        If chk_pagamentinetperiodo.Checked Then
            ' Restricts to items that have a payment row dated within the range. The range is
            ' tested on the payment's own date, not the item's.
            SQL = SQL & " and idnum in (select idpartita from partitarioclientipag where true "
            If IsDate(dalladata.Text) Then SQL = SQL & " and data >= str_to_date('" & dalladata.Text & "','%d/%m/%Y')"
            If IsDate(alladata.Text) Then SQL = SQL & " and data <= str_to_date('" & alladata.Text & "','%d/%m/%Y')"
            SQL = SQL & ")"
        End If
        If opdv.Checked Then
            ' Same restriction as above, but tested on the payment's dataversamento.
            SQL = SQL & " and idnum in (select idpartita from partitarioclientipag where true "
            If IsDate(dalladata.Text) Then SQL = SQL & " and dataversamento >= str_to_date('" & dalladata.Text & "','%d/%m/%Y')"
            If IsDate(alladata.Text) Then SQL = SQL & " and dataversamento <= str_to_date('" & alladata.Text & "','%d/%m/%Y')"
            SQL = SQL & ")"
        End If

        If Val(codcli.Text) > 0 Then SQL = SQL & " and codcliente=" & Val(codcli.Text)
        If Chkconnote.Checked = False Then
            SQL = SQL & " and partitarioclienti.note=''"
        End If
        If chksenzanote.Checked = False Then
            SQL = SQL & " and partitarioclienti.note<>''"
        End If

        If CdblX(codagente.Text) <> 0 Then SQL = SQL & " and clienti.codagente=" & CdblX(codagente.Text)
        If TipoDocumento.Text <> "" Then SQL = SQL & " and TipoDocumento='" & Rp(TipoDocumento.Text) & "'"
        If dallaintestazione.Text <> "" Then SQL = SQL & " and RAGIONE>='" & Rp(dallaintestazione.Text) & "'"
        ' "ZZZ" is appended so names starting with the upper bound still pass. For example, an
        ' upper bound of ROSSI becomes <= 'ROSSIZZZ', which keeps "ROSSI MARIO" because a space
        ' sorts before Z.
        If allaintestazione.Text <> "" Then SQL = SQL & " and RAGIONE<='" & Rp(allaintestazione.Text) & "ZZZ'"
        ' Grouping by account yields one row per account, with t as the sum of its item totals
        ' after all the filters above.
        SQL = SQL & " group by clienti.codice,ragione,ragione2,indirizzo,citta"
        SQL = SQL + " order by ragione"

        rsrr.Open(SQL, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        With rsrr
            Dim i = -1
            If Not .BOF Then
                ' The recordset is moved to the end and back before RecordCount is read. The bar
                ' maximum is one above the count because it advances once per account.
                .MoveLast()
                ProgressBar1.Maximum = .RecordCount + 1
                ProgressBar1.Value = 0
                .MoveFirst()
            End If
            Dim TotaleScoperto As Decimal = 0
            Do While .EOF = False
                ProgressBar1.Value = ProgressBar1.Value + 1
                immesso = Nulloto0(rsrr.Fields("t").Value)
                ' Payments are summed over every item of this account, whatever item filters the
                ' outer query applied. Only opdp narrows them, by payment date.
                SQL = "select sum(importo) as p from partitarioclientipag where true"
                SQL = SQL & " and idpartita in "
                SQL = SQL & " (select idnum from partitarioclienti where true "
                SQL = SQL & " and  codcliente=" & Nulloto0(rsrr.Fields("codice").Value)
                SQL = SQL & " )"
                If opdp.Checked Then
                    If IsDate(dalladata.Text) Then SQL = SQL & " and partitarioclientipag.data >= str_to_date('" & dalladata.Text & "','%d/%m/%Y')"
                    If IsDate(alladata.Text) Then SQL = SQL & " and partitarioclientipag.data <= str_to_date('" & alladata.Text & "','%d/%m/%Y')"
                End If
                rspagate.Open(SQL, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                incassato = Nulloto0(rspagate.Fields("p").Value)
                ' Accounts that balance exactly are skipped. For example, items 500 and payments
                ' 500 give no row, while items 500 and payments 200 add a row with Resto 300 and
                ' raise TotaleScoperto by 300.
                If immesso - incassato = 0 Then
                    rspagate.Close()
                Else
                    rspagate.Close()
                    Dim RAGIONESOC = .Fields("ragione").Value & " " & .Fields("ragione2").Value
                    ' i tracks the index of the last added row. It starts at -1 so the first added
                    ' row is 0.
                    i = i + 1
                    Elenco.griglia.Rows.Add()
                    Elenco.griglia("codice", i).Value = .Fields("codice").Value
                    Elenco.griglia("ditta", i).Value = NullotoVuoto(.Fields("ragione").Value) & " " & NullotoVuoto(.Fields("ragione2").Value) & " (" & NullotoVuoto(.Fields("codice").Value) & ")"
                    Elenco.griglia("Indirizzo", i).Value = .Fields("indirizzo").Value
                    Elenco.griglia("Citta", i).Value = .Fields("citta").Value
                    ' Amounts are formatted with SFormato and padded to 12 characters by giust.
                    Elenco.griglia("Totale", i).Value = giust(Format(immesso, SFormato), " ", 12)
                    Elenco.griglia("Pagato", i).Value = giust(Format(incassato, SFormato), " ", 12)
                    Elenco.griglia("Resto", i).Value = giust(Format(immesso - incassato, SFormato), " ", 12)
                    TotaleScoperto = TotaleScoperto + (immesso - incassato)
                End If
                .MoveNext()
            Loop
            .Close()
            ' The closing row holds only the grand total, in the Resto column, even when no
            ' account qualified.
            i = i + 1
            Elenco.griglia.Rows.Add()
            Elenco.griglia("Resto", i).Value = Format(TotaleScoperto, SFormato)
            ProgressBar1.Value = 0
        End With
        Cursor = Cursors.Default

        Elenco.ShowDialog()
        Elenco.Dispose()
    End Sub

    Private Sub idpagamento_KeyDown(sender As Object, e As KeyEventArgs) Handles idpagamento.KeyDown
        If e.KeyCode = Keys.F2 Then ModalitaPagamento(sender)
    End Sub

    Private Sub idpagamento_TextChanged(sender As System.Object, e As System.EventArgs) Handles idpagamento.TextChanged
        ' Codes above 1000 skip the lookup and leave the previous description in place.
        If Val(idpagamento.Text) > 1000 Then Exit Sub
        Dim rs As New Recordset
        rs.Open("select * from Pagamento  where codice=" & CdblX(idpagamento.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' The label is cleared first so that an unknown code shows blank rather than the previous
        ' description.
        modpag.Text = ""
        If rs.BOF = False Then modpag.Text = rs.Fields("descrizione").Value
        rs.Close()
    End Sub

    Private Sub codagente_TextChanged(sender As System.Object, e As System.EventArgs) Handles codagente.TextChanged
        IdClienteModifica(sender, agente_desc)
    End Sub


    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim e1 = New FrmElenco
        Dim rs As New Recordset
        Dim Frm As frmEditTabella
        ' With the edit box checked, registroiva is opened in the table editor. The editor
        ' receives a condition fragment beginning with " and" plus the same ordering used by the
        ' list below.
        If chk_registroivaedit.Checked = True Then
            Frm = New frmEditTabella
            Frm.mytabella = "registroiva"
            Dim SQL1 As String = ""
            If IsDate(dalladata.Text) Then SQL1 = SQL1 & _
                " and data>=str_to_date('" & dalladata.Text & "','%d/%m/%Y') "
            If IsDate(alladata.Text) Then SQL1 = SQL1 & _
                " and data<=str_to_date('" & alladata.Text & "','%d/%m/%Y') "
            If CdblX(codcli.Text) <> 0 Then SQL1 = SQL1 & _
                " and codclifor=" & CdblX(codcli.Text)
            ' The type condition is always added, even when the type field is empty.
            SQL1 = SQL1 & " and tipo='" & Rp(tipoanagrafica.Text) & "'"
            Frm.myWhere = SQL1
            ' Casting NUMERO to unsigned sorts document numbers numerically, so 10 follows 9
            ' instead of 1. Rows with equal numbers are then ordered by LETTERA.
            Frm.MyOrder = " order by data,cast(NUMERO as unsigned),LETTERA"
            Frm.ShowDialog()
            Frm.Dispose()
        Else
            e1.Text = "Elenco Registrazioni IVA - Registro " & _
                IIf(optclienti.Checked, "vendite", IIf(optfornitori.Checked, "acquisti", "agenti")) & "'"

            Dim SQL As String

            With e1.griglia
                .Rows.Clear()
                .RowCount = 0
                .Columns.Add("id", "id")
                .Columns.Add("Fornitore", "Fornitore")
                .Columns.Add("Data doc.", "Data doc.")
                .Columns.Add("Numero doc.", "Numero doc.")
                .Columns.Add("Aliquota", "Aliquota")
                .Columns.Add("Imponibile", "Imponibile")
                .Columns.Add("Imposta", "Imposta")
                .Columns.Add("Totale", "Totale")
                .Columns.Add("Note", "Note")
                ' Called after all columns are added, before the id column is hidden and
                ' alignments set.
                LeggilarghezzaColonne(e1.griglia)
                .Columns("id").Visible = False
                .Columns("Imponibile").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("Imposta").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("Totale").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                SQL = "select registroiva.*,clienti.ragione from registroiva left join clienti on clienti.codice=registroiva.codclifor where true "
                If IsDate(dalladata.Text) Then SQL = SQL & _
                    " and data>=str_to_date('" & dalladata.Text & "','%d/%m/%Y') "
                If IsDate(alladata.Text) Then SQL = SQL & _
                    " and data<=str_to_date('" & alladata.Text & "','%d/%m/%Y') "
                If CdblX(codcli.Text) <> 0 Then SQL = SQL & _
                    " and codclifor=" & CdblX(codcli.Text)
                SQL = SQL & " and registroiva.tipo='" & Rp(tipoanagrafica.Text) & "'"
                SQL = SQL & " order by data,cast(NUMERO as unsigned),LETTERA"
                rs.Open(SQL, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Dim Riga As Integer = -1
                Dim precedente As String = ""
                Dim DataInizio As Date
                Dim NumeroInizio As String = ""
                Dim ImponibileTotale As Decimal = 0
                Dim ImpostaTotale As Decimal = 0
                Do While Not rs.EOF
                    Riga = Riga + 1
                    .Rows.Add()
                    .Item("id", Riga).Value = rs.Fields("id").Value
                    ' A document with several VAT rates spans consecutive rows. Supplier, date and
                    ' number are written only when one of them differs from the previous row, so
                    ' later lines of the same document show just rate and amounts.
                    If Not (rs.Fields("ragione").Value.ToString() = precedente _
                        And rs.Fields("data").Value = DataInizio _
                        And rs.Fields("Numero").Value = NumeroInizio) Then
                        .Item("Fornitore", Riga).Value = NullotoVuoto(rs.Fields("ragione").Value)
                        .Item("Data doc.", Riga).Value = NullotoVuoto(rs.Fields("data").Value)
                        .Item("Numero doc.", Riga).Value = rs.Fields("Numero").Value & "/" & rs.Fields("lettera").Value
                    End If
                    precedente = rs.Fields("ragione").Value.ToString()
                    ' The current row's values become the comparison keys for the next row.
                    DataInizio = rs.Fields("data").Value
                    NumeroInizio = rs.Fields("Numero").Value
                    .Item("Aliquota", Riga).Value = NullotoVuoto(rs.Fields("CIva").Value)
                    .Item("Imponibile", Riga).Value = Format(Nulloto0(rs.Fields("Imponibile").Value), SFormato)
                    .Item("Imposta", Riga).Value = Format(Nulloto0(rs.Fields("Imposta").Value), SFormato)
                    ' Row total is taxable amount plus tax. For example, 100 and 22 give 122, and
                    ' a null field counts as 0.
                    .Item("Totale", Riga).Value = Format(Nulloto0(rs.Fields("Imponibile").Value) + Nulloto0(rs.Fields("Imposta").Value), SFormato)
                    .Item("Note", Riga).Value = NullotoVuoto(rs.Fields("Note").Value)
                    ImponibileTotale = ImponibileTotale + Nulloto0(rs.Fields("Imponibile").Value)
                    ImpostaTotale = ImpostaTotale + Nulloto0(rs.Fields("Imposta").Value)
                    rs.MoveNext()
                Loop
                ' Advancing by two while adding two rows leaves one blank separator row. For
                ' example, three records leave Riga at 2, so totals go on row 4 and row 3 stays
                ' empty.
                Riga = Riga + 2
                .Rows.Add()
                .Rows.Add()
                .Item("Fornitore", Riga).Value = "Totali"
                .Item("Imponibile", Riga).Value = Format(ImponibileTotale, SFormato)
                .Item("Imposta", Riga).Value = Format(ImpostaTotale, SFormato)
                ' The grand total is the sum of the two running totals accumulated in the loop.
                .Item("Totale", Riga).Value = Format((ImponibileTotale + ImpostaTotale), SFormato)
                e1.ShowDialog()
                e1.Dispose()
            End With
            rs.Close()
        End If
    End Sub


End Class
