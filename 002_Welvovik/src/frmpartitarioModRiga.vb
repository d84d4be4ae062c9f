' Edits one row of the customer ledger table named in mytabella and manages the files attached to
' it. Setting id to a nonzero value loads that row: each column is copied into the control with
' the same name, case-insensitively, up to three container levels deep. Button2 writes the
' controls back, copies the note into the calling grid's current row, logs the change and closes.
' Attachments are documentiallegati rows keyed by idprimario and tabellacollegata; while id is 0
' they use the negated IdentificativoPc as a temporary key. RiempiGrigliaAllegati runs on Load and
' reads id.Text, so id must be set before the form is shown for the row's attachments to appear.
Imports System.IO
Imports Newtonsoft.Json
Imports System.Xml.Xsl
Imports System.Xml
Imports Welvovik.Welvovik0
Imports System.Data.Entity.Migrations

Public Class frmpartitarioModRiga
    ''' <summary>
    ''' Table name used both for the ledger row query and as the tabellacollegata tag that ties
    ''' attachment rows and copied file names to this form.
    ''' </summary>
    Private mytabella As String = "Partitarioclienti"
    ''' <summary>
    ''' Grid form the row was opened from; Button2 writes into its CurrentRow, so it must be
    ''' assigned and have a current row before saving.
    ''' </summary>
    Public Myform As Frmpartitariogriglia
    Private SalvaNonStampa As Boolean = False
    Dim NIva, i As Integer
    Dim ImpIva(10) As Decimal, IvaIva(10) As Integer '(0 To 10)
    Dim TipoMod As String
    Dim FlagProgr As Boolean
    ''' <summary>
    ''' Setting codpagamento to 1 here fires the wired TextChanged handler, so modpag is filled with
    ''' that payment's description before the form is shown.
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        data.Text = Today.ToShortDateString
        codpagamento.Text = 1
    End Sub

    ''' <summary>
    ''' On F2, lists clients whose ragione starts with the typed text, in a five-column grid of a
    ''' FrmListaGen dialog.
    ''' </summary>
    Private Sub idcliente_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            ActControl = ActiveControl
            Dim stringa, tabella As String
            stringa = "ragione"
            tabella = "clienti"
            Dim rs As New ADODB.Recordset
            rs.Open("select * from " & tabella & " where ragione like '" & rp(sender.Text) & "%' order by ragione", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim frmLista As New FrmListaGen
            frmLista.Text = "Elenco " & stringa
            Dim DataGridList As DataGridView = frmLista.Lista
            DataGridList.Rows.Clear()
            DataGridList.RowCount = 0
            DataGridList.ColumnCount = 5
            DataGridList.Columns(0).HeaderText = "Cod."
            DataGridList.Columns(1).HeaderText = "Ragione sociale"
            DataGridList.Columns(2).HeaderText = "Indirizzo"
            DataGridList.Columns(3).HeaderText = "Città"
            DataGridList.Columns(4).HeaderText = "Telefono"
            ' Riga starts at -1 so that after the loop it holds the last row index; it stays -1
            ' when the query returned nothing.
            Dim Riga As Integer = -1
            Do Until rs.EOF
                Riga += 1
                DataGridList.Rows.Add()
                DataGridList(0, Riga).Value = rs.Fields("id").Value
                DataGridList(1, Riga).Value = rs.Fields("ragione").Value
                DataGridList(2, Riga).Value = rs.Fields("indirizzo").Value
                DataGridList(3, Riga).Value = rs.Fields("Citta").Value
                DataGridList(4, Riga).Value = rs.Fields("telefono").Value
                rs.MoveNext()
            Loop
            rs.Close()
            ' The dialog opens only when at least one client matched.
            If Riga > -1 Then
                frmLista.ShowDialog()
                frmLista.Dispose()
            End If
            DataGridList = Nothing
        End If
    End Sub

    Private Sub idcliente_TextChanged(sender As Object, e As EventArgs)
        ' Val reads only the leading numeric part, so text that is not a number reads as 0 and is
        ' still queried; values above 50000 skip the query.
        If Val(sender.Text) > 50000 Then Exit Sub
        Dim rs As New ADODB.Recordset
        rs.Open("select * from clienti where codice=" & Val(sender.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        rs.Close()
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        Dim anagrafica As New FrmAnagrafica
        anagrafica.codice.Text = codcliente.Text
        anagrafica.ShowDialog()
        anagrafica.Dispose()
    End Sub

    Private Sub codpagamento_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            ModalitaPagamento(sender)
        End If
    End Sub

    Private Sub codpagamento_TextChanged(sender As Object, e As EventArgs)
        If Val(codpagamento.Text) > 1000 Then Exit Sub
        Dim rs As New ADODB.Recordset
        rs.Open("select * from Pagamento  where codice=" & CdblX(codpagamento.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        modpag.Text = ""
        If rs.BOF = False Then modpag.Text = rs!descrizione.Value
        rs.Close()

    End Sub

    ''' <summary>
    ''' On F2, lists every causalitrasporto row ordered by description in a two-column dialog; the
    ''' typed text is not used as a filter.
    ''' </summary>
    Private Sub idcausale_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            ActControl = ActiveControl
            Dim stringa, tabella As String
            stringa = "descrizione"
            tabella = "causalitrasporto"
            Dim rs As New ADODB.Recordset
            rs.Open("select * from " & tabella & "  order by " & stringa, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim frmLista As New FrmListaGen
            frmLista.Text = "Elenco " & stringa
            Dim DataGridList As DataGridView = frmLista.Lista
            DataGridList.Rows.Clear()
            DataGridList.RowCount = 0
            DataGridList.ColumnCount = 2
            DataGridList.Columns(0).HeaderText = "Cod."
            DataGridList.Columns(1).HeaderText = "Descrizione"

            Dim Riga As Integer = -1
            Do Until rs.EOF
                Riga += 1
                DataGridList.Rows.Add()
                DataGridList(0, Riga).Value = rs.Fields("id").Value
                DataGridList(1, Riga).Value = rs.Fields("descrizione").Value
                rs.MoveNext()
            Loop
            rs.Close()
            If Riga > -1 Then
                frmLista.ShowDialog()
                frmLista.Dispose()
            End If
            DataGridList = Nothing
        End If
    End Sub

    ''' <summary>
    ''' F2 on the payment code opens the payment-method lookup with the code box as target.
    ''' </summary>
    Private Sub codpagamento_KeyDown1(sender As Object, e As KeyEventArgs) Handles codpagamento.KeyDown
        If e.KeyCode = Keys.F2 Then
            ModalitaPagamento(sender)
        End If
    End Sub

    ''' <summary>
    ''' Shows the description of the Pagamento row whose codice matches the typed code. modpag is
    ''' cleared first, so an unknown code leaves it empty; codes above 1000 return early and leave
    ''' the previous description in place.
    ''' </summary>
    Private Sub codpagamentoc_TextChanged(sender As Object, e As EventArgs) Handles codpagamento.TextChanged
        If Val(codpagamento.Text) > 1000 Then Exit Sub
        Dim rs As New ADODB.Recordset
        rs.Open("select * from Pagamento  where codice=" & CdblX(codpagamento.Text), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        modpag.Text = ""
        If rs.BOF = False Then modpag.Text = rs!descrizione.Value
        rs.Close()
    End Sub

    ''' <summary>
    ''' Opens the client record for the current client code as a modal dialog and disposes it once
    ''' it closes.
    ''' </summary>
    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles Button3.Click
        Dim anagrafica As New FrmAnagrafica
        anagrafica.codice.Text = codcliente.Text
        anagrafica.ShowDialog()
        anagrafica.Dispose()
    End Sub

    Private Sub idcliente_KeyDown1(sender As Object, e As KeyEventArgs) Handles codcliente.KeyDown
        ' F2 opens the client lookup with an empty filter.
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender, "")
    End Sub

    Private Sub idcliente_TextChanged_1(sender As Object, e As EventArgs) Handles codcliente.TextChanged
        ' Every change of the client code is passed to IdClienteModifica together with the
        ' client-name box cliente_d.
        IdClienteModifica(sender, cliente_d)
    End Sub

    ''' <summary>
    ''' On F2, offers the document types from the JSON table when that list has entries; otherwise
    ''' it falls back to the distinct values stored in partitarioclienti.
    ''' </summary>
    Private Sub dizione_KeyDown(sender As Object, e As KeyEventArgs) Handles tipodocUMENTO.KeyDown
        If e.KeyCode = Keys.F2 Then
            Dim tabelle As New TabelleJson
            If tabelle.GetListaTipoDocumentoPartitario().Count > 0 Then
                tabelle.TabellaInGriglia(tabelle.GetListaTipoDocumentoPartitario(), sender)
            Else
                TabellaDistinct(sender, "partitarioclienti", "", True, "", "")
            End If
        End If
    End Sub

    Private Sub dizione_TextChanged(sender As Object, e As EventArgs) Handles tipodocUMENTO.TextChanged

    End Sub

    ''' <summary>
    ''' Only type "F" (case-sensitive) shows ProgFattureRicevute, filled with the next
    ''' received-invoice number. This is Numero + 1 from the first FATTURERICEVUTE row for warehouse
    ''' 0 or MagazzinoMain, ordered by lettera: Numero 41 gives 42, and no row gives 1. Any other
    ''' type hides and blanks the box.
    ''' </summary>
    Private Sub TipoAnagrafica_TextChanged(sender As Object, e As EventArgs) Handles Tipo.TextChanged
        ProgFattureRicevute.Visible = False
        ProgFattureRicevute.Text = ""
        If sender.Text = "F" Then
            ProgFattureRicevute.Visible = True
            Dim rs As New ADODB.Recordset
            rs.Open("select * from Progressivi1 where tipo='FATTURERICEVUTE' and (magazzino=0 or magazzino=" & MagazzinoMain & ") order by lettera", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ProgFattureRicevute.Text = 1
            If rs.BOF = False Then ProgFattureRicevute.Text = rs!Numero.Value + 1
            rs.Close()
        End If
    End Sub

    Private Sub frmRichiamaRistampa_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' On close, the current document type is saved in the parametriperpc row of this PC, found
        ' by its identificativopc.
        Conn.Execute("update parametriperpc set tipodocumentorichiamo='" & rp(tipodocUMENTO.Text) & "' where id=" & PrimoCampoPrimoRecord("select id from parametriperpc where identificativopc=" & IdentificativoPc, Nothing))
    End Sub

    Private Sub id_Click(sender As Object, e As EventArgs) Handles id.Click

    End Sub

    Private Sub id_TextChanged(sender As Object, e As EventArgs) Handles id.TextChanged

        ' A zero or non-numeric id clears every field through puliscicampi; any other value loads
        ' the matching ledger row.
        If Val(id.Text) <> 0 Then

            Dim controllo As System.Windows.Forms.Control
            Dim mcontrollo As System.Windows.Forms.Control
            Dim mcontrollo2 As System.Windows.Forms.Control
            Dim ccontrollo As System.Windows.Forms.Control
            Dim rs As ADODB.Recordset = New ADODB.Recordset
            Dim field As ADODB.Field
            Dim nome, nomec As String, SQL As String

            SQL = "select * from " & mytabella & " where idnum=" & CdblX(id.Text)
            rs.Open(SQL, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' When no row has this idnum, the controls keep whatever they showed before.
            If rs.BOF = False Then
                ' For each column, the top-level controls are searched by upper-cased name. A
                ' container that does not match is searched in its children, and their children in
                ' turn. A match ends only the loop it was found in, so later top-level controls
                ' are still scanned for the same column.
                For Each field In rs.Fields
                    nome = UCase(field.Name)
                    For Each controllo In Controls
                        nomec = UCase(controllo.Name)
                        If nome = nomec Then
                            ccontrollo = controllo
                            If field.Type = 1 Then
                                ' Columns with type code 1 are shown as the text 1 or 0.
                                ccontrollo.Text = IIf(NullotoVuoto(field.Value), 1, 0)
                            ElseIf field.Type = ADODB.DataTypeEnum.adBoolean Then
                                ' At the top level a boolean column drives a RadioButton, or
                                ' otherwise a control that must be a CheckBox.
                                If TypeOf ccontrollo Is RadioButton Then
                                    Dim rd As RadioButton = ccontrollo
                                    rd.Checked = field.Value
                                Else
                                    Dim chk As CheckBox = ccontrollo
                                    chk.Checked = field.Value
                                End If

                            Else
                                ' Other types are shown as text with trailing spaces trimmed.
                                ccontrollo.Text = RTrim(NullotoVuoto(field.Value))
                            End If
                            Exit For
                        ElseIf controllo.HasChildren Then
                            For Each mcontrollo In controllo.Controls
                                nomec = UCase(mcontrollo.Name)
                                If nome = nomec Then
                                    ccontrollo = mcontrollo
                                    If field.Type = 1 Then
                                        ccontrollo.Text = IIf(NullotoVuoto(field.Value), 1, 0)
                                    ElseIf field.Type = ADODB.DataTypeEnum.adBoolean Then
                                        ' At the second level a boolean column is always treated
                                        ' as a CheckBox, so a matching control there must be one.
                                        Dim chk As CheckBox = ccontrollo
                                        chk.Checked = field.Value
                                    Else
                                        ccontrollo.Text = RTrim(NullotoVuoto(field.Value))
                                    End If
                                    Exit For
                                ElseIf mcontrollo.HasChildren Then
                                    For Each mcontrollo2 In mcontrollo.Controls
                                        nomec = UCase(mcontrollo2.Name)
                                        If nome = nomec Then
                                            ccontrollo = mcontrollo2
                                            If field.Type = 1 Then
                                                ccontrollo.Text = IIf(NullotoVuoto(field.Value), 1, 0)
                                            ElseIf field.Type = ADODB.DataTypeEnum.adBoolean Then
                                                ' At the third level the control type is checked,
                                                ' and only a CheckBox or RadioButton is set.
                                                If TypeOf ccontrollo Is CheckBox Then
                                                    Dim chk As CheckBox = ccontrollo
                                                    chk.Checked = field.Value
                                                End If
                                                If TypeOf ccontrollo Is RadioButton Then
                                                    Dim rd As RadioButton = ccontrollo
                                                    rd.Checked = field.Value
                                                End If

                                            Else
                                                ccontrollo.Text = RTrim(NullotoVuoto(field.Value))
                                            End If
                                            Exit For
                                        End If

                                    Next
                                End If

                            Next
                        End If

                    Next
                Next

            End If

        Else
            puliscicampi(Me)
        End If

    End Sub

    Private Sub frmpartitarioModRiga_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Removes attachment rows left under this PC's temporary key before the grid is filled.
        ' With IdentificativoPc 7, rows with idprimario -7 are deleted.
        Conn.Execute("delete from documentiallegati where idprimario=" & IdentificativoPc * -1)
        RiempiGrigliaAllegati()
    End Sub

    ''' <summary>
    ''' Lists the invoices linked to this entry with their lines in a read-only dialog. Each invoice
    ''' gets a YellowGreen heading row with type, date and number, followed by its Fatturearticoli
    ''' lines in idpos order, all on one shared row counter.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim myrec, mymovimenti As New ADODB.Recordset
        Dim frmLista As New FrmElenco
        With frmLista.griglia
            .Rows.Clear()
            .ColumnCount = 0

            .Columns.Add("idpos", "idpos")
            .Columns.Add("codice", "codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("um", "UM")
            .Columns.Add("Quantità", "Quantità")
            .Columns.Add("prezzo_unitario", "Prezzo U.")

            .Columns.Add("sconto1", "Sconto 1")
            .Columns.Add("sconto2", "Sconto 2")

            .Columns.Add("Prezzo tot.", "Prezzo tot.")
            .Columns.Add("aliquota", "Iva")
            .Columns("idpos").Visible = False
        End With
        frmLista.griglia.ReadOnly = True
        frmLista.griglia.SelectionMode = DataGridViewSelectionMode.CellSelect
        frmLista.griglia.Columns("Prezzo tot.").ReadOnly = True
        Dim Riga As Integer = -1
        Dim SQL As String
        SQL = ""

        SQL = "select * from Fatturedati where 1=1"
        SQL = SQL & " and fatturedati.idnumber=" & CdblX(iddocumento.Text)
        ' AND binds tighter than OR, so this selects invoices whose idnumber equals iddocumento or
        ' whose idPartitarioPerCorpoDocumento equals the ledger id.
        SQL = SQL & " or idPartitarioPerCorpoDocumento=" & CdblX(id.Text)
        SQL = SQL & " order by idnumber"
        myrec.Open(SQL, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Riga = -1
        Do Until myrec.EOF
            Riga = Riga + 1
            frmLista.griglia.Rows.Add()
            frmLista.griglia("descrizione", Riga).Value = myrec.Fields("dizione").Value & " " & myrec.Fields("datadoc").Value & " n. " & myrec.Fields("numdoc").Value
            frmLista.griglia.Rows(Riga).DefaultCellStyle.BackColor = Color.YellowGreen

            SQL = ""
            SQL = "select fatturearticoli.* from (Fatturearticoli inner join fatturedati "
            SQL = SQL & " on fatturearticoli.numrecdati=fatturedati.idnumber) "
            SQL = SQL & " where fatturedati.idnumber=" & myrec.Fields("idnumber").Value

            SQL = SQL & " order by fatturearticoli.idpos"
            ' The same recordset is reopened for each invoice; it is closed at the end of every
            ' pass so the next Open can succeed.
            mymovimenti.Open(SQL, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            ' After the loop IdFattura holds the idnumber of the last invoice listed.
            frmLista.IdFattura = myrec.Fields("idnumber").Value

            With mymovimenti
                Do Until .EOF
                    Riga = Riga + 1
                    frmLista.griglia.Rows.Add()
                    frmLista.griglia("idpos", Riga).Value = .Fields("idpos").Value
                    frmLista.griglia("codice", Riga).Value = .Fields("codice").Value
                    frmLista.griglia("descrizione", Riga).Value = .Fields("Descrizione").Value
                    frmLista.griglia("um", Riga).Value = .Fields("UM").Value
                    frmLista.griglia("Quantità", Riga).Value = .Fields("Quantità").Value
                    frmLista.griglia("prezzo_unitario", Riga).Value = Format(.Fields("prezzo_unitario").Value, SFormato)

                    frmLista.griglia("sconto1", Riga).Value = zerotoVuoto(.Fields("Sconto1").Value)
                    frmLista.griglia("sconto2", Riga).Value = zerotoVuoto(.Fields("Sconto2").Value)

                    ' The total is unit price times quantity, with no discount applied: 3 units at
                    ' 10.00 show 30.00 even with a discount set.
                    frmLista.griglia("Prezzo tot.", Riga).Value = Format(.Fields("prezzo_unitario").Value * .Fields("Quantità").Value, SFormato)
                    frmLista.griglia("aliquota", Riga).Value = .Fields("aliquota").Value
                    .MoveNext()
                Loop
            End With
            mymovimenti.Close()
            myrec.MoveNext()
        Loop
        myrec.Close()
        frmLista.ShowDialog()


        frmLista.Dispose()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The client code is checked first, so nothing is written or logged when the client does
        ' not exist.
        If SeEsisteRecordMySql("clienti", Conn, "codice", CdblX(codcliente.Text)) = False Then
            MsgBox("Attenzione, codice cliente inesistente", MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Writes every form control back to the ledger row whose idnum equals id, matching columns
        ' to controls.
        ScriviCampiDaFormMySql(mytabella, Conn, Me, "idnum", CdblX(id.Text))
        Myform.griglia.CurrentRow.Cells("note").Value = Note.Text
        ' RecordVuotoMysql gives the id of an accessioperazioni row, which the update then fills
        ' with time, user, operation type and a summary of client, date and number.
        Dim idoperazione As Long = RecordVuotoMysql("accessioperazioni", Conn, "id", 0)
        Conn.Execute("update  accessioperazioni set data=now()" & ",utente='" & rp(nomeutente & " " & Cassan) & "'," & "tipooperazione='" & "Modifica riga partitario" & "'," & "destinatario='" & rp(cliente_d.Text & " " & data.Text & " " & numdoc.Text) & "' where id=" & idoperazione)
        Close()
    End Sub

    ''' <summary>
    ''' Opens the accounting search for the client's account, from 1 January of the accounting year
    ''' with no end date.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Dim contabilita As New frmcontricerca
        contabilita.dalladata.Text = "01/01/" & MyAnnoContabile
        contabilita.alladata.Text = ""
        contabilita.sottoconto.Text = codcliente.Text
        contabilita.ShowDialog()
        contabilita.Dispose()
    End Sub
    Private Sub Elencoaccount_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles elencoaccount.ColumnWidthChanged
        ' Saves the column widths whenever one changes; RiempiGrigliaAllegati reads them back when
        ' it rebuilds the grid.
        ScriviLarghezzaColonne(sender)
    End Sub
    Private Sub Elencoaccount_KeyDown(sender As Object, e As KeyEventArgs) Handles elencoaccount.KeyDown
        ' Delete removes the current attachment row from documentiallegati and the grid after
        ' confirmation; the empty new row is excluded. The copied file in the archive folder stays
        ' where it is.
        If e.KeyCode = Keys.Delete Then
            If Not IsNothing(elencoaccount.CurrentRow) AndAlso Not elencoaccount.CurrentRow.IsNewRow Then
                If MsgBox("Eliminare la riga corrente?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Conn.Execute("Delete from documentiallegati where id=" & CdblX(elencoaccount.CurrentRow.Cells("id").Value) & " and tabellacollegata='" & mytabella & "'")
                    elencoaccount.Rows.Remove(elencoaccount.CurrentRow)
                End If

            End If
        End If
    End Sub


    ''' <summary>
    ''' Saves the edited cell to its documentiallegati row. A row whose id cell is empty reads as id
    ''' 0, matches no record, and is added as new.
    ''' </summary>
    Private Sub Elencoaccount_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles elencoaccount.CellEndEdit
        Dim rs As New ADODB.Recordset
        Dim nuovo As Boolean = False
        rs.Open("select * from documentiallegati where id=" & CdblX(elencoaccount.CurrentRow.Cells("id").Value) & " and tabellacollegata='" & mytabella & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If rs.BOF Then
            nuovo = True
            rs.AddNew()
        End If
        Dim idprimario As Long = CdblX(id.Text)
        ' When the ledger row has no id, the attachment takes the temporary key, the negated
        ' IdentificativoPc, which Load clears on the next open.
        If idprimario = 0 Then idprimario = IdentificativoPc * -1
        rs.Fields("idprimario").Value = idprimario
        rs.Fields("tabellacollegata").Value = mytabella
        If Not IsNothing(elencoaccount.CurrentCell.Value) Then
            ' Dots in the typed value are stored as commas, except in the description text.
            rs.Fields(elencoaccount.Columns(e.ColumnIndex).Name).Value = ValoreAllegato(elencoaccount.Columns(e.ColumnIndex).Name, elencoaccount.CurrentCell.Value.ToString)
        End If
        rs.Update()
        rs.Close()
        ' A new grid row has an empty id, which reads as 0. The id of the row just added on this
        ' connection is written into the hidden cell, so later edits to the row update that
        ' record instead of adding another.
        If CdblX(elencoaccount.CurrentRow.Cells("id").Value) = 0 Then
            rs.Open("select last_insert_id() as id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            elencoaccount.CurrentRow.Cells("id").Value = rs!id.value
            rs.Close()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the attachment grid from scratch on each call, with a hidden id, an editable
    ''' description and a read-only file name column. It then adds the rows for the current id or
    ''' the temporary key in id order.
    ''' </summary>
    Sub RiempiGrigliaAllegati()
        Dim rs As New ADODB.Recordset
        With elencoaccount
            .Rows.Clear()
            .ColumnCount = 0
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            .Columns.Add("id", "id")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("documentofile", "File")
            .Columns("id").Visible = False
            .Columns("documentofile").ReadOnly = True
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            .AllowUserToDeleteRows = True
            .AllowUserToAddRows = True
            .Columns("id").ReadOnly = True
        End With
        LeggilarghezzaColonne(elencoaccount)

        Dim stringa = "select * from documentiallegati"
        ' With id 120 and IdentificativoPc 7 this matches idprimario 120 or -7, so attachments
        ' added before the row had an id are shown too.
        stringa = stringa & " where (idprimario=" & CdblX(id.Text) & " or idprimario=" & IdentificativoPc * -1 & ")"
        stringa = stringa & " and tabellacollegata='" & mytabella & "'"
        stringa = stringa & " order by  id"
        rs.Open(stringa, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        Dim Riga As Integer = -1
        With rs
            Do While Not .EOF
                Riga = Riga + 1
                elencoaccount.Rows.Add()
                elencoaccount("id", Riga).Value = .Fields("id").Value
                elencoaccount("descrizione", Riga).Value = .Fields("Descrizione").Value
                elencoaccount("documentofile", Riga).Value = .Fields("documentofile").Value
                .MoveNext()
            Loop
        End With
        rs.Close()
    End Sub
    ''' <summary>
    ''' Double-clicking the File cell opens the stored copy with its associated program when the
    ''' name is set and the file exists; otherwise it asks for a file to attach.
    ''' </summary>
    Private Sub Elencoaccount_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles elencoaccount.CellDoubleClick
        Dim mytabella1 = mytabella
        If elencoaccount.Columns(elencoaccount.CurrentCell.ColumnIndex).Name.ToUpper = "DOCUMENTOFILE" Then
            ' Rows not yet saved have id 0 and are ignored, because the id is part of the copied
            ' file's name.
            If Val(elencoaccount.CurrentRow.Cells("id").Value) = 0 Then Exit Sub
            If Not IO.Directory.Exists(PercorsoArchivio & "\docum") Then IO.Directory.CreateDirectory(PercorsoArchivio & "\docum")
            If Not IsNothing(elencoaccount.CurrentCell.Value) AndAlso elencoaccount.CurrentCell.Value.ToString <> "" Then
                Dim filedocumento As Object = PercorsoArchivio & "\docum\" & elencoaccount.CurrentCell.Value
                If System.IO.File.Exists(filedocumento) Then
                    Process.Start(PercorsoArchivio & "\docum\" & elencoaccount.CurrentCell.Value)
                End If

            Else
                If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                Dim file As String = OpenFileDialog1.FileName
                Dim nomefile As String = OpenFileDialog1.SafeFileName
                If Not IO.File.Exists(file) Then Exit Sub
                If Val(elencoaccount.CurrentRow.Cells("id").Value) = 0 Then Exit Sub
                ' The copy is named from the table name, the row id formatted by giust, and the
                ' picked file's name. An existing copy with that name is deleted first, so picking
                ' again replaces it.
                Dim nomefileCopia As String = mytabella1 & "_" & giust(Val(elencoaccount.CurrentRow.Cells("id").Value), "0", 5) & "_" & nomefile

                If My.Computer.FileSystem.FileExists(PercorsoArchivio & "\docum\" & nomefileCopia) Then My.Computer.FileSystem.DeleteFile(PercorsoArchivio & "\docum\" & nomefileCopia)
                My.Computer.FileSystem.CopyFile(file, PercorsoArchivio & "\docum\" & nomefileCopia)
                ' The new name is written to both the database row and the cell, so the next
                ' double-click opens the copy.
                Conn.Execute("update documentiallegati set documentofile='" & rp(nomefileCopia) & "' where id=" & Val(elencoaccount.CurrentRow.Cells("id").Value) & " and tabellacollegata='" & mytabella1 & "'")
                elencoaccount.CurrentCell.Value = nomefileCopia
            End If

        End If
    End Sub
    Private Sub elencoaccount_DragDrop(sender As Object, e As DragEventArgs) Handles elencoaccount.DragDrop
        Dim MyFiles() As String
        ' Assign the files to an array.

        MyFiles = e.Data.GetData(DataFormats.FileDrop)
        ' Loop through the array and add the files to the list.
        For Each file In MyFiles
            ' Every dropped file gets a new documentiallegati row with no description. Its id is
            ' read back as the row just added on this connection and used in the copy's file name.
            ' A dropped path that is not an existing file, such as a folder, is skipped.
            If Not System.IO.File.Exists(file) Then Continue For
            Dim rs As New ADODB.Recordset
            ' Opened only to append; AddNew and Update insert one row holding just the key
            ' columns, and the description stays empty.
            rs.Open("select * from documentiallegati", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim nuovo As Boolean = True
            rs.AddNew()
            Dim idprimario As Long = CdblX(id.Text)
            If idprimario = 0 Then idprimario = IdentificativoPc * -1
            rs.Fields("idprimario").Value = idprimario
            rs.Fields("tabellacollegata").Value = mytabella

            rs.Update()
            rs.Close()
            rs.Open("select last_insert_id() as id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim idallegato = rs.Fields("id").Value
            rs.Close()

            If Not IO.Directory.Exists(PercorsoArchivio & "\docum") Then IO.Directory.CreateDirectory(PercorsoArchivio & "\docum")

            Dim mytabella1 = mytabella
            Dim file1 = file
            Dim nomefile As String = System.IO.Path.GetFileName(file1)

            ' Same naming as a double-click pick, built from the id just read, so a dropped file
            ' and a picked file follow the same pattern.
            Dim nomefileCopia As String = mytabella1 & "_" & giust(idallegato, "0", 5) & "_" & nomefile
            If My.Computer.FileSystem.FileExists(PercorsoArchivio & "\docum\" & nomefileCopia) Then My.Computer.FileSystem.DeleteFile(PercorsoArchivio & "\docum\" & nomefileCopia)
            My.Computer.FileSystem.CopyFile(file1, PercorsoArchivio & "\docum\" & nomefileCopia)
            Conn.Execute("update documentiallegati set documentofile='" & rp(nomefileCopia) & "' where id=" & idallegato & " and tabellacollegata='" & mytabella1 & "'")

        Next file

        ' Reloads the grid so the new rows appear with their ids and file names.
        RiempiGrigliaAllegati()


    End Sub

    ''' <summary>
    ''' Lists the storico lines with the same date, document number and client as this entry. They
    ''' use the same columns as the invoice list; their ids go in a hidden idnum column.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim myrec, mymovimenti As New ADODB.Recordset
        Dim frmLista As New FrmElenco
        With frmLista.griglia
            .Rows.Clear()
            .ColumnCount = 0

            .Columns.Add("idnum", "idnum")
            .Columns.Add("codice", "codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("um", "UM")
            .Columns.Add("Quantità", "Quantità")
            .Columns.Add("prezzo_unitario", "Prezzo U.")

            .Columns.Add("sconto1", "Sconto 1")
            .Columns.Add("sconto2", "Sconto 2")

            .Columns.Add("Prezzo tot.", "Prezzo tot.")
            .Columns.Add("aliquota", "Iva")
            .Columns("idnum").Visible = False
        End With
        frmLista.griglia.ReadOnly = True
        frmLista.griglia.SelectionMode = DataGridViewSelectionMode.CellSelect
        frmLista.griglia.Columns("Prezzo tot.").ReadOnly = True
        Dim Riga As Integer = -1
        Dim SQL As String
        SQL = ""

        ' Aliases rename quantita, costou and aliquotaiva and set both discounts to 0, so the fill
        ' loop can read the same field names as Button1.
        SQL = "select storico.*,quantita as quantità,costou as prezzo_unitario,0 as sconto1,0 as sconto2,aliquotaiva as aliquota from storico "
        ' "where true" lets every following condition start with "and".
        SQL = SQL & " where true "
        ' The date box is parsed as day/month/year, so any other text matches no row.
        SQL = SQL & " and datadoc=str_to_date('" & rp(data.Text) & "','%d/%m/%Y')"
        SQL = SQL & " and numerodoc='" & rp(numdoc.Text) & "'"
        SQL = SQL & " and codclifor=" & CdblX(codcliente.Text)
        SQL = SQL & " order by storico.idnum"
        myrec.Open(SQL, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        frmLista.IdFattura = iddocumento.Text
        Riga = -1
        With myrec
            Do Until .EOF
                Riga = Riga + 1
                frmLista.griglia.Rows.Add()
                frmLista.griglia("idnum", Riga).Value = .Fields("idnum").Value
                frmLista.griglia("codice", Riga).Value = .Fields("codice").Value
                frmLista.griglia("descrizione", Riga).Value = .Fields("Descrizione").Value
                frmLista.griglia("um", Riga).Value = .Fields("UM").Value
                frmLista.griglia("Quantità", Riga).Value = .Fields("Quantità").Value
                frmLista.griglia("prezzo_unitario", Riga).Value = Format(.Fields("prezzo_unitario").Value, SFormato)

                frmLista.griglia("sconto1", Riga).Value = zerotoVuoto(.Fields("Sconto1").Value)
                frmLista.griglia("sconto2", Riga).Value = zerotoVuoto(.Fields("Sconto2").Value)

                frmLista.griglia("Prezzo tot.", Riga).Value = Format(.Fields("prezzo_unitario").Value * .Fields("Quantità").Value, SFormato)
                frmLista.griglia("aliquota", Riga).Value = .Fields("aliquota").Value
                .MoveNext()
            Loop
        End With
        myrec.Close()
        frmLista.ShowDialog()
        frmLista.Dispose()

    End Sub

    ''' <summary>
    ''' Renders the electronic invoice XML stored on the ledger row as HTML with the XSL stylesheet
    ''' and shows it in a browser dialog.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        Using context As DBWelvovik = New DBWelvovik()
            Dim idpartitario As Double = CdblX(id.Text)
            Dim docElettro = context.Partitarios.Where(Function(x) x.Idnum = idpartitario).FirstOrDefault()
            ' A missing row or a null XML column means there is no electronic invoice for this
            ' entry, and only a message is shown.
            If docElettro IsNot Nothing AndAlso docElettro.XML IsNot Nothing Then

                ' Define the file paths
                Dim xmlFilePath As String = docElettro.NomeFileXML
                ' The stylesheet is read from the assets folder next to the executable, so a
                ' missing file makes Load throw before anything is shown.
                Dim xslFilePath As String = My.Application.Info.DirectoryPath + "\assets\fatturaelettronica.xsl"
                ' The HTML file is named after the stored XML file name with its extension swapped
                ' for .html and placed in the temp folder.
                Dim outputHtmlFilePath As String = System.IO.Path.GetTempPath + "\" + System.IO.Path.GetFileNameWithoutExtension(xmlFilePath) + ".html"

                ' Load the XML from string
                Dim xmlDocument As New XmlDocument()
                xmlDocument.LoadXml(docElettro.XML) ' Use LoadXml for loading from a string

                ' Load the XSLT
                Dim xslTransform As New XslCompiledTransform()
                xslTransform.Load(xslFilePath)

                ' Perform the transformation to a string
                Using stringWriter As New StringWriter()

                    Using xmlWriter As New XmlTextWriter(stringWriter)
                        ' The inner Using disposes the XmlTextWriter, which flushes it before the
                        ' StringWriter's text is read.
                        xslTransform.Transform(xmlDocument, Nothing, xmlWriter)

                    End Using

                    ' Get the transformed HTML as a string
                    Dim htmlContent As String = stringWriter.ToString()

                    ' Save the HTML to a file (optional)
                    IO.File.WriteAllText(outputHtmlFilePath, htmlContent)
                    Dim frmBrowser As New FrmBrowser()
                    frmBrowser.WebBrowser1.DocumentText = htmlContent ' Set the HTML content
                    frmBrowser.ShowDialog()
                    frmBrowser.Dispose()
                End Using
            Else
                MsgBox("Documento non disponibile", MsgBoxStyle.Critical)
            End If

        End Using

    End Sub

    ''' <summary>
    ''' Opens the print dialog of the WebBrowser that raised the event once its document has
    ''' finished loading.
    ''' </summary>
    Private Sub WebBrowser_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs)
        ' Access the WebBrowser control from the sender parameter
        Dim wb As WebBrowser = CType(sender, WebBrowser)

        ' Trigger the print dialog
        wb.ShowPrintDialog()
    End Sub

    ''' <summary>
    ''' Renders the stored invoice as in Button6, then mails the HTML file to the client's address
    ''' and logs the result in EmailInviatas.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Using context As DBWelvovik = New DBWelvovik()
            Dim idpartitario As Double = CdblX(id.Text)
            Dim docElettro = context.Partitarios.Where(Function(x) x.Idnum = idpartitario).FirstOrDefault()
            If docElettro IsNot Nothing AndAlso docElettro.XML IsNot Nothing Then

                ' Define the file paths
                Dim xmlFilePath As String = docElettro.NomeFileXML
                Dim xslFilePath As String = My.Application.Info.DirectoryPath + "\assets\fatturaelettronica.xsl"
                Dim outputHtmlFilePath As String = System.IO.Path.GetTempPath + "\" + System.IO.Path.GetFileNameWithoutExtension(xmlFilePath) + ".html"

                ' Load the XML from string
                Dim xmlDocument As New XmlDocument()
                xmlDocument.LoadXml(docElettro.XML) ' Use LoadXml for loading from a string

                ' Load the XSLT
                Dim xslTransform As New XslCompiledTransform()
                xslTransform.Load(xslFilePath)

                ' Perform the transformation to a string
                Using stringWriter As New StringWriter()

                    Using xmlWriter As New XmlTextWriter(stringWriter)
                        xslTransform.Transform(xmlDocument, Nothing, xmlWriter)

                    End Using

                    ' Get the transformed HTML as a string
                    Dim htmlContent As String = stringWriter.ToString()

                    ' Save the HTML to a file (optional)
                    IO.File.WriteAllText(outputHtmlFilePath, htmlContent)
                    ' The recipient comes from the client code in the form. When no client
                    ' matches, Exit Sub leaves both Using blocks, which disposes the context and
                    ' the writer.
                    Dim cliente = context.Clientes.Where(Function(x) x.codice = Me.codcliente.Text).FirstOrDefault()
                    If cliente Is Nothing Then
                        MsgBox("Attenzione, codice cliente inesistente", MsgBoxStyle.Critical)
                        Exit Sub
                    End If
                    ' SMTP sender, password, server, port and optional images are read from the
                    ' JSON in ParametriObj.MailCredenziali.
                    Dim credenziali As MailCredenziali = JsonConvert.DeserializeObject(Of MailCredenziali)(ParametriObj.MailCredenziali)


                    Dim maildato As New MailDati()
                    With maildato
                        .Mittente = credenziali.Mittente
                        .Password = credenziali.Password
                        .SmtpClient = credenziali.SmtpClient
                        .Port = credenziali.Port
                        .ToDest = cliente.indirizzoemail
                        .From = credenziali.From
                        .Subject = "Fattura " & numdoc.Text
                        .Body = ""
                        ' Removing CR and turning LF into </br> makes each vbCrLf one HTML break:
                        ' "Name" & vbCrLf & vbCrLf & "Fattura…" becomes "Name</br></br>Fattura…".
                        .Body += (ParametriObj.RagioneSoc & vbCrLf & vbCrLf & "Fattura n. " & numdoc.Text & " del " & data.Text & "").Replace(vbCr, "").Replace(vbLf, "</br>")
                        .Body += "</br>"
                        .Body += "</br>"
                        .Body += "</br>"
                        .IsBodyHtml = True
                        .Attachments = New List(Of String)
                        .Attachments.Add(outputHtmlFilePath)
                        If credenziali.Images IsNot Nothing Then
                            For Each image In credenziali.Images
                                ' Each image is both attached and referenced by a cid equal to its
                                ' file name without extension, so C:\img\logo.png becomes
                                ' cid:logo.
                                .Body += "<img src='cid:" & Path.GetFileNameWithoutExtension(image) & "'/>"
                                .Attachments.Add(image)
                            Next
                        End If

                    End With
                    ' RetVal.Item1 is the success flag and Item2 the error text; both are logged.
                    Dim RetVal = Funzioni.InviaEmailConLibero(maildato)

                    Dim emailInv As New EmailInviata()
                    emailInv.Data = Now
                    ' The log uses the client linked to the stored ledger row, while the recipient
                    ' came from the form's client code.
                    emailInv.CodCliente = docElettro.codcliente.Value
                    emailInv.IndirizzoEmail = docElettro.Cliente.indirizzoemail
                    emailInv.Subject = maildato.Subject
                    emailInv.Esito = RetVal.Item1
                    emailInv.ErrorMessage = RetVal.Item2
                    context.EmailInviatas.AddOrUpdate(emailInv)
                    ' The log row is saved whether sending succeeded or failed, before the outcome
                    ' message is shown.
                    context.SaveChanges()
                    If RetVal.Item1 Then


                        MsgBox("Email inviasta con successo", MsgBoxStyle.Information)
                    Else
                        MsgBox("Errore nell'invio email", MsgBoxStyle.Critical)
                    End If
                End Using
            Else
                MsgBox("Documento non disponibile", MsgBoxStyle.Critical)
            End If

        End Using
    End Sub

    Private Sub elencoaccount_DragEnter(sender As Object, e As DragEventArgs) Handles elencoaccount.DragEnter
        ' Check for the custom format data.
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            ' Only file drops get the Copy effect; with any other data the effect is None, so
            ' DragDrop is not raised for it.
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
End Class
