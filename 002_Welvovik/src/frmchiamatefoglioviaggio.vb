' Edits one travel sheet from the fogliviaggio table, together with its article lines in
' fogliviaggiodett, through the shared ADODB connection Conn. To load a sheet, its key is written
' into the id box. Every column is then copied into the control of the same name and the lines
' grid is rebuilt; a zero key clears the form instead. Lines are typed into the codice, quantità,
' price and discount boxes and stored by btn_ok, while idriga holds the key of the line being
' edited. Until the header is first saved, lines are stored under the negative random number in
' id_temp, and saving the header moves them to the real key.
Option Explicit On

Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing

Imports ADODB


Imports Microsoft.ML
Imports Microsoft.ML.Data

Public Class frmchiamatefoglioviaggio

    ''' <summary>
    ''' Header table name. Detail queries append dett to it, so lines are read from and written to
    ''' fogliviaggiodett and point back to their sheet through idfogliviaggio.
    ''' </summary>
    Dim mytabella As String = "fogliviaggio"

    Public Sub New()


        InitializeComponent()

        ' Prefills today's date; Salvabutt refuses to save until this box holds a valid date.
        data.Text = Today.ToShortDateString

        ' Seeds the generator and gives an unsaved sheet a negative key for its lines. For
        ' example, Rnd 0.4237 gives Int(4237.0) = 4237, stored as -4237. Lines saved before the
        ' header carry this value, and Salvabutt later rewrites it to the real id.
        Randomize()
        id_temp.Text = Int(Rnd() * 10000) * -1

    End Sub

    Dim apparecchi_ids As New List(Of Long)

    Private Sub idcliente_KeyDown(sender As Object, e As KeyEventArgs) Handles idcliente.KeyDown
        ' F2 opens the customer lookup for this box.
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender, "")
    End Sub

    Private Sub idcliente_TextChanged(sender As Object, e As EventArgs) Handles idcliente.TextChanged
        ' Codes above 50000 skip the lookup and leave cliente_d as it was; otherwise
        ' IdClienteModifica resolves the typed code into cliente_d.
        If Val(sender.Text) > 50000 Then Exit Sub

        Dim rs As New Recordset
        Dim rs2 As New Recordset

        IdClienteModifica(sender, cliente_d)

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Opens the customer master on the current code as a modal dialog and disposes it once
        ' closed.
        Dim f As New FrmAnagrafica
        f.codice.Text = idcliente.Text
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' F2 on the vehicle box lists every automezzi row, ordered by id, in FrmListaGen, after
    ''' recording in ActControl which box asked.
    ''' </summary>
    Private Sub idfornitore_KeyDown(sender As Object, e As KeyEventArgs) Handles idautomezzo.KeyDown

        If e.KeyCode = Keys.F2 Then

            Dim l As New FrmListaGen
            ActControl = sender

            Dim rs As New ADODB.Recordset
            Dim campo As String = "id"
            Dim tabella As String = "automezzi"

            rs.Open("select * from " & tabella & " order by " & campo, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            l.Text = "Elenco voci"
            l.Lista.ColumnCount = 2
            l.Lista.RowCount = 0
            l.Lista.Columns(0).HeaderText = "Codice"
            l.Lista.Columns(1).HeaderText = "Descrizione"
            l.Lista.Columns(0).Width = 100
            l.Lista.Columns(1).Width = l.Lista.Width
            l.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            l.Lista.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' riga starts at -1 so that after the loop it is the last row index. For example,
            ' three vehicles leave riga at 2, so RowCount becomes 3 and the dialog opens; with no
            ' vehicles the dialog is never shown.
            Dim riga As Short = -1
            Do While Not rs.EOF
                riga = riga + 1
                l.Lista.Rows.Add()
                l.Lista.Item(0, riga).Value = rs.Fields("id").Value
                l.Lista.Item(1, riga).Value = rs.Fields("Descrizione").Value
                rs.MoveNext()
            Loop
            rs.Close()

            If riga > -1 Then
                l.Lista.RowCount = riga + 1
                l.ShowDialog()
            End If
            l.Dispose()

        End If

    End Sub

    Private Sub TestoG1_TextChanged(sender As Object, e As EventArgs) Handles idautomezzo.TextChanged
        Dim rs As New ADODB.Recordset

        ' Cleared first so that an id with no matching vehicle leaves the description empty rather
        ' than stale.
        automezzo_d.Text = ""
        rs.Open("select * from automezzi where id=" & CdblX(idautomezzo.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then automezzo_d.Text = rs.Fields("descrizione").Value
        rs.Close()
    End Sub

    Private Sub TestoG2_TextChanged(sender As Object, e As EventArgs) Handles automezzo_d.TextChanged

    End Sub

    ''' <summary>
    ''' Saves the header, moves any lines stored under the temporary key onto it, then closes the
    ''' form.
    ''' </summary>
    Private Sub Salvabutt_Click(sender As Object, e As EventArgs) Handles Salvabutt.Click
        Dim rs As New ADODB.Recordset
        Dim myid As Integer
        Dim query As String = ""
        Dim nuovo As Boolean

        If Not IsDate(data.Text) Then
            data.Focus()
            Exit Sub
        End If

        nuovo = False
        ' An existing row with this id is updated in place; otherwise AddNew starts a new row, and
        ' nuovo tells ScriviCampiDaForm which case it is filling.
        query = "select * from " & mytabella & " where id=" & CdblX(id.Text)
        rs.Open(query, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If rs.BOF Then
            nuovo = True
            rs.AddNew()
        End If

        With rs
            ScriviCampiDaForm(rs, Me, nuovo)
            .Update()
            .Close()

            ' When the id box is still 0 the sheet was just inserted, and its key is read back as
            ' the largest id in the table.
            myid = CInt(CdblX(id.Text))
            If myid = 0 Then
                rs.Open("select id from " & mytabella & " order by id desc LIMIT 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                myid = rs.Fields("id").Value
                rs.Close()
            End If

            ' Moves every line stored under id_temp onto the saved key. For example, lines with
            ' idfogliviaggio = -4237 become 58 when the new header gets id 58. For a sheet that
            ' already had an id, this only touches lines still under the temporary key.
            Conn.Execute("update " & mytabella & "dett set idfogliviaggio=" & myid & " where idfogliviaggio=" & CdblX(id_temp.Text))
        End With

        Close()

    End Sub

    ''' <summary>
    ''' F2 opens a list of distinct values from the header table for the box that raised the event.
    ''' </summary>
    Private Sub marca_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then TabellaDistinct(sender, mytabella, "", True, "", "")
    End Sub

    Private Sub marca_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub modello_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then TabellaDistinct(sender, mytabella, "", True, "", "")
    End Sub

    Private Sub modello_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub tipoapparecchio_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then TabellaDistinct(sender, mytabella, "", True, "", "")
    End Sub

    Private Sub tipoapparecchio_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnEliminaCliente_Click(sender As Object, e As EventArgs) Handles btnEliminaCliente.Click
        Dim rs As New ADODB.Recordset

        ' The question defaults to No; only Yes runs the delete, and the form closes either way.
        If MsgBox("Sei sicuro di voler eliminare questa scheda?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, "Attenzione") = MsgBoxResult.Yes Then
            Conn.Execute("delete  from " & mytabella & "  where id=" & CdblX(id.Text))
        End If

        Close()
    End Sub

    ''' <summary>
    ''' Loads the sheet whose key is in id into the form, or clears the form when the key is zero.
    ''' </summary>
    Private Sub id_TextChanged(sender As Object, e As EventArgs) Handles id.TextChanged
        Dim ctl As Control, ctl2 As Control, ctl3 As Control, ctlx As Control
        Dim rs As New ADODB.Recordset
        Dim campo As ADODB.Field
        Dim nomecampo As String, nomecontrollo As String, query As String

        If Val(id.Text) <> 0 Then

            query = "select * from " & mytabella & " where id=" & CdblX(id.Text)
            rs.Open(query, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            If Not rs.BOF Then

                ' Each field is matched case-insensitively by name against the form's controls,
                ' their children and their grandchildren. Exit For stops the scan only at the
                ' level where the match was found, so a match inside a container still lets later
                ' top-level controls be checked.
                For Each campo In rs.Fields
                    nomecampo = UCase(campo.Name)

                    For Each ctl In Me.Controls
                        nomecontrollo = UCase(ctl.Name)

                        If nomecampo = nomecontrollo Then
                            ctlx = ctl
                            ' Fields of Type 1 are shown as 1 or 0 depending on their value,
                            ' boolean fields set Checked, and all others are shown as
                            ' right-trimmed text with nulls turned into empty strings by
                            ' NullotoVuoto.
                            If campo.Type = 1 Then
                                ctlx.Text = IIf(NullotoVuoto(campo.Value), 1, 0)
                            ElseIf campo.Type = DataTypeEnum.adBoolean Then
                                If TypeOf ctlx Is RadioButton Then
                                    CType(ctlx, RadioButton).Checked = campo.Value
                                Else
                                    CType(ctlx, CheckBox).Checked = campo.Value
                                End If
                            Else
                                ctlx.Text = RTrim(NullotoVuoto(campo.Value))
                            End If
                            Exit For
                        End If

                        If ctl.HasChildren Then
                            For Each ctl2 In ctl.Controls
                                nomecontrollo = UCase(ctl2.Name)

                                If nomecampo = nomecontrollo Then
                                    ctlx = ctl2
                                    If campo.Type = 1 Then
                                        ctlx.Text = IIf(NullotoVuoto(campo.Value), 1, 0)
                                    ElseIf campo.Type = DataTypeEnum.adBoolean Then
                                        CType(ctlx, CheckBox).Checked = campo.Value
                                    Else
                                        ctlx.Text = RTrim(NullotoVuoto(campo.Value))
                                    End If
                                    Exit For
                                End If

                                If ctl2.HasChildren Then
                                    For Each ctl3 In ctl2.Controls
                                        nomecontrollo = UCase(ctl3.Name)

                                        If nomecampo = nomecontrollo Then
                                            ctlx = ctl3
                                            If campo.Type = 1 Then
                                                ctlx.Text = IIf(NullotoVuoto(campo.Value), 1, 0)
                                            ElseIf campo.Type = DataTypeEnum.adBoolean Then
                                                If TypeOf ctlx Is CheckBox Then
                                                    CType(ctlx, CheckBox).Checked = campo.Value
                                                End If
                                                If TypeOf ctlx Is RadioButton Then
                                                    CType(ctlx, RadioButton).Checked = campo.Value
                                                End If
                                            Else
                                                ctlx.Text = RTrim(NullotoVuoto(campo.Value))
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

            rs.Close()

            ' The grid is rebuilt only after the header fields are in place, using this id as the
            ' line key.
            RiempiGriglia()

        Else

            ' A zero or blank key clears every field through puliscicampi and does not touch the
            ' grid.
            puliscicampi(Me)

        End If

    End Sub

    Private Sub BtnChiudi_Click(sender As Object, e As EventArgs) Handles BtnChiudi.Click
        Close()
    End Sub

    Private Sub frmchiamate_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Builds a list of this customer's calls that have an appointment date, ordered by call date,
    ''' and shows it in FrmElenco with this form passed as MYFORM.
    ''' </summary>
    Private Sub dataappuntamento_KeyDown(sender As Object, e As KeyEventArgs)

        Dim rs As New ADODB.Recordset
        Dim l As New FrmElenco

        l.Flag = "FRMCHIAMATE_ID"
        l.MYFORM = Me
        With l.griglia
            .ColumnCount = 0
            .Columns.Add("id", "id") '0
            .Columns.Add("Datachiamata", "Data chiamata")
            .Columns.Add("Dataappuntamento", "Data appuntamento")
            .Columns.Add("Orainizio", "Ora inizio")
            .Columns.Add("Orafine", "Ora fine")
            .Columns.Add("Cliente", "cliente")
            .Columns.Add("Motivo", "Motivo")

            .Columns("id").Visible = False

            Dim query As String = ""

            ' The call id is aliased to chiamate_id so the hidden column gets the call's own key,
            ' whatever columns the joined clienti table brings.
            query = "select *,chiamate.id as chiamate_id  from chiamate left join clienti on clienti.codice=chiamate.idcliente " &
                    "where dataappuntamento is not null"

            query += " and idcliente=" & CdblX(idcliente.Text)
            query += " order by datachiamata"

            rs.Open(query, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            Dim riga As Integer = -1
            Do While Not rs.EOF

                .Rows.Add()

                riga = riga + 1
                .Item("id", riga).Value = rs.Fields("chiamate_id").Value
                .Item("Datachiamata", riga).Value = FormatoData(rs.Fields("datachiamata").Value)
                .Item("Dataappuntamento", riga).Value = FormatoData(rs.Fields("dataappuntamento").Value)
                .Item("Orainizio", riga).Value = rs.Fields("orainizio").Value
                .Item("Orafine", riga).Value = rs.Fields("orafine").Value
                .Item("Cliente", riga).Value = rs.Fields("ragione").Value.ToString
                .Item("Motivo", riga).Value = rs.Fields("motivo").Value.ToString

                rs.MoveNext()
            Loop

            rs.Close()

            l.ShowDialog()

            l.Dispose()

        End With


    End Sub

    Private Sub dataappuntamento_LostFocus(sender As Object, e As EventArgs)

    End Sub

    Private Sub idtipointervento_SelectedIndexChanged(sender As Object, e As EventArgs)

    End Sub

    Dim idtipointerventoitem As New List(Of Long)

    Private Sub noteintervento_DoubleClick(sender As Object, e As EventArgs) Handles note.DoubleClick

    End Sub

    Private Sub noteintervento_TextChanged(sender As Object, e As EventArgs) Handles note.TextChanged

    End Sub

    Private Sub idarticolo_KeyDown(sender As Object, e As KeyEventArgs) Handles codice.KeyDown

        If e.KeyCode = Keys.F2 Then
            ' F2 opens the article lookup for the codice box.
            TabellaArticoli(sender)
        End If

    End Sub

    Private Sub idarticolo_TextChanged(sender As Object, e As EventArgs) Handles codice.TextChanged

        Dim rs As New ADODB.Recordset

        ' Cleared first, so a code with no match in magazz leaves the description empty; a match
        ' also fills the article id and its prezzo1 price.
        articolo.Text = ""
        rs.Open("select * from magazz where codice='" & Rp(codice.Text) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            articolo.Text = rs.Fields("descrizione").Value
            idarticolo.Text = rs.Fields("id").Value
            prezzou.Text = rs.Fields("prezzo1").Value
        End If
        rs.Close()

    End Sub

    ''' <summary>
    ''' Adds or overwrites one line of the current sheet from the edit boxes.
    ''' </summary>
    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click
        Dim rs As New ADODB.Recordset
        Dim Rsart As New ADODB.Recordset
        ' Lines go under the real sheet key when id is non-zero, otherwise under the temporary
        ' key, the same rule RiempiGriglia uses to read them back.
        Dim myid As Long = CdblX(id_temp.Text)

        If CdblX(id.Text) <> 0 Then
            myid = CdblX(id.Text)
        End If

        ' Nothing is saved unless an article has been resolved into idarticolo.
        If CdblX(idarticolo.Text) <> 0 Then

            Rsart.Open("select * from magazz where id=" & CdblX(idarticolo.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

            rs.Open("select * from " + mytabella & "dett where id=" & CdblX(idriga.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' When idriga matches an existing line, that line is overwritten; a blank or unknown
            ' idriga starts a new line.
            If rs.BOF Then
                rs.AddNew()
            End If

            rs.Fields("idfogliviaggio").Value = myid
            rs.Fields("idarticolo").Value = idarticolo.Text
            rs.Fields("codice").Value = codice.Text
            ' Unit, description and VAT code are taken from the article record, not from the form.
            rs.Fields("um").Value = Rsart.Fields("um1").Value
            rs.Fields("descrizione").Value = Rsart.Fields("descrizione").Value
            rs.Fields("quantità").Value = CdblX(quantità.Text)
            rs.Fields("prezzo_unitario").Value = CdblX(prezzou.Text)
            rs.Fields("sconto1").Value = CdblX(sconto1.Text)
            rs.Fields("sconto2").Value = CdblX(Sconto2.Text)

            rs.Fields("aliquota").Value = Rsart.Fields("codiceiva").Value

            rs.Update()
            rs.Close()

            ' The grid is refilled from the database so it shows the row just written.
            RiempiGriglia()

            ' Assigning "" when the box is already empty raises no TextChanged, so the brief -1
            ' forces a change and the later zero value runs the clearing branch of
            ' idriga_TextChanged.
            idriga.Text = "-1"
            idriga.Text = ""

        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the lines grid from fogliviaggiodett for the current sheet key, computing each
    ''' line's discounted total.
    ''' </summary>
    Public Sub RiempiGriglia()

        Dim rs As New ADODB.Recordset, rsart As New ADODB.Recordset, rs2 As New ADODB.Recordset

        Dim myid As Long = CdblX(id_temp.Text)

        If CdblX(id.Text) <> 0 Then
            myid = CdblX(id.Text)
        End If

        rs.Open("select * from " + mytabella & "dett where " + mytabella & "dett" & ".idfogliviaggio=" & myid & " order by id", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        With griglia
            ' Columns are removed and re-added on every call, so LeggilarghezzaColonne must run
            ' after they exist to restore the widths saved by griglia_ColumnWidthChanged.
            .Rows.Clear()
            .ForeColor = Color.Black
            .Columns.Clear()
            .Columns.Add("id", "id") '0
            .Columns.Add("codice", "Codice") '0
            .Columns.Add("Descrizione", "Descrizione") '1
            .Columns.Add("UM", "UM") '2
            .Columns.Add("Quantità", "Quantita") '3
            .Columns.Add("prezzo_unitario", "Prezzo U.") '4
            .Columns.Add("Sconto1", "Sconti") '5
            .Columns.Add("Prezzot", "Prezzo tot.") '6
            .Columns.Add("Aliquota", "Codice iva") '7

            .Columns("id").Visible = False

            .Columns("Quantità").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("prezzo_unitario").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Prezzot").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Sconto1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Aliquota").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            LeggilarghezzaColonne(griglia)

            Dim RIGA As Integer = -1
            Dim Tot As Single = 0

            Do While Not rs.EOF
                RIGA += 1
                .Rows.Add()
                .Item("id", RIGA).Value = rs.Fields("id").Value
                .Item("codice", RIGA).Value = rs.Fields("codice").Value
                .Item("Descrizione", RIGA).Value = rs.Fields("Descrizione").Value
                .Item("UM", RIGA).Value = rs.Fields("um").Value

                ' Zero quantity and price cells are left blank instead of showing 0.
                If rs.Fields("Quantità").Value <> 0 Then .Item("Quantità", RIGA).Value = rs.Fields("Quantità").Value
                If rs.Fields("prezzo_unitario").Value <> 0 Then .Item("prezzo_unitario", RIGA).Value = Format(rs.Fields("prezzo_unitario").Value, SFormatoL)

                ' Both discounts show in one cell, such as 10+5, but only when the first discount
                ' is non-zero.
                If Nulloto0(rs.Fields("sconto1").Value) <> 0 Then .Item("Sconto1", RIGA).Value = rs.Fields("sconto1").Value & "+" & rs.Fields("sconto2").Value

                ' Applies the two discounts in sequence, with nulls read as 0. For example,
                ' quantity 2, price 10 and discounts 10 and 5 give 2 × 10 × 0.9 × 0.95 = 17.1,
                ' which is rounded by Arrot to NDecL decimals.
                Tot = Arrot(Nulloto0(rs.Fields("Quantità").Value) * Nulloto0(rs.Fields("prezzo_unitario").Value) * (1 - Nulloto0(rs.Fields("sconto1").Value) / 100) * (1 - Nulloto0(rs.Fields("sconto2").Value) / 100), NDecL)

                If Tot <> 0 Then .Item("Prezzot", RIGA).Value = Format(Tot, SFormatoL)

                If Nulloto0(rs.Fields("aliquota").Value) <> 0 Then .Item("Aliquota", RIGA).Value = rs.Fields("aliquota").Value

                rs.MoveNext()

            Loop

        End With
        rs.Close()

    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    ''' <summary>
    ''' Puts the hidden id of the clicked line into idriga, whose TextChanged handler then loads
    ''' that line into the edit boxes.
    ''' </summary>
    Private Sub griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        If Not IsNothing(griglia.CurrentRow) Then
            idriga.Text = griglia.CurrentRow.Cells("id").Value
        End If
    End Sub

    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ' Saves the new widths whenever the user resizes a column, so the next RiempiGriglia
        ' restores them.
        ScriviLarghezzaColonne(sender)
    End Sub

    ''' <summary>
    ''' A zero or blank line key clears the edit boxes for a new line; any other key loads that line
    ''' from fogliviaggiodett.
    ''' </summary>
    Private Sub idriga_TextChanged(sender As Object, e As EventArgs) Handles idriga.TextChanged
        If CdblX(idriga.Text) = 0 Then

            codice.Text = ""
            idarticolo.Text = ""
            quantità.Text = ""
            prezzou.Text = ""
            sconto1.Text = ""
            Sconto2.Text = ""

        Else

            Dim rs As New ADODB.Recordset

            rs.Open("select * from " + mytabella & "dett where id=" & CdblX(idriga.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rs.BOF Then
                codice.Text = rs.Fields("codice").Value
                articolo.Text = rs.Fields("descrizione").Value
                codice.Text = rs.Fields("codice").Value
                quantità.Text = rs.Fields("quantità").Value
                prezzou.Text = rs.Fields("prezzo_unitario").Value
                sconto1.Text = Nulloto0(rs.Fields("sconto1").Value)
                Sconto2.Text = Nulloto0(rs.Fields("sconto2").Value)
            End If
            rs.Close()
        End If
    End Sub

    Private Sub Iddipendente_TextChanged(sender As Object, e As EventArgs) Handles Iddipendente.TextChanged
        ' Same as the customer box: codes above 50000 are ignored, and otherwise IdClienteModifica
        ' resolves the code into dipendente.
        If Val(sender.Text) > 50000 Then Exit Sub

        Dim rs As New Recordset
        Dim rs2 As New Recordset

        IdClienteModifica(sender, dipendente)

    End Sub

    Private Sub idriga_Click(sender As Object, e As EventArgs) Handles idriga.Click

    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click

        ' Nothing happens unless a line has been loaded into idriga.
        If CdblX(idriga.Text) = 0 Then Exit Sub

        If MsgBox("Eliminare la riga corrente?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            Conn.Execute("DELETE FROM " & mytabella & "dett WHERE ID=" & CdblX(idriga.Text))
            ' The grid row loaded into idriga is removed directly instead of refilling the whole
            ' grid from the database.
            RimuoviRigaGriglia(griglia, griglia.Columns("id").Index, idriga.Text)
            ' Clearing idriga also empties the edit boxes through idriga_TextChanged.
            idriga.Text = ""

        End If
    End Sub
End Class
