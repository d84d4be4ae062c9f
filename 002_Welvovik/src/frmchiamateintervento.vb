' Edits one service-intervention record in table chiamateinterventi, together with its article
' lines in chiamateinterventidett, the client's appliances and a link to an earlier call. Setting
' id loads the header by copying each column into the control with the same name, then ticks the
' linked appliances and rebuilds the line grid. Lines are keyed by the record id, or by the
' negative id_temp while the record has no id yet. Saving writes the header and moves any lines
' stored under id_temp onto the returned id. The combo box and the appliance list each have a
' parallel List of database ids, and the two must be kept in step index by index.
Imports ADODB
Imports System.ComponentModel
Public Class frmchiamateintervento
    ''' <summary>
    ''' Header table name; the detail table name is built by appending "dett" to it.
    ''' </summary>
    Dim mytabella As String = "chiamateinterventi"
    Private Sub idcliente_KeyDown(sender As Object, e As KeyEventArgs) Handles idcliente.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaAnagrafica(sender, "")
        End If
    End Sub

    Private Sub idcliente_TextChanged(sender As Object, e As EventArgs) Handles idcliente.TextChanged
        ' Codes above 50000 return at once, so the client description and the appliance list keep
        ' their previous contents.
        If Val(sender.Text) > 50000 Then Exit Sub
        Dim rs As New ADODB.Recordset

        Dim rs1 As New ADODB.Recordset
        IdClienteModifica(sender, cliente_d)
        apparecchi.Items.Clear()

        ' Refills the checked list with the client's appliances, each shown as type, brand and
        ' model joined by spaces. The id of each appliance goes into apparecchi_ids at the same
        ' index, so index f in one list matches index f in the other.
        rs1.Open("select * from apparecchi where idcliente=" & CdblX(idcliente.Text), Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        apparecchi_ids.Clear()

        While Not rs1.EOF
            apparecchi.Items.Add(rs1("tipoapparecchio").Value & " " & rs1("Marca").Value & " " & rs1("modello").Value)
            apparecchi_ids.Add(rs1("id").Value)
            rs1.MoveNext()
        End While
        rs1.Close()
    End Sub
    ''' <summary>
    ''' Parallel to apparecchi.Items. It is read by id_TextChanged to tick the appliances linked to
    ''' the call.
    ''' </summary>
    Dim apparecchi_ids As New List(Of Long)

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim a As New FrmAnagrafica
        ' Opens the client record for the code currently typed in idcliente.
        a.codice.Text = idcliente.Text
        a.ShowDialog()
        a.Dispose()
    End Sub

    ''' <summary>
    ''' Only F2 on the technician box opens the list of all technicians, ordered by id. ActControl
    ''' is set to the pressed box before the dialog is shown.
    ''' </summary>
    Private Sub idfornitore_KeyDown(sender As Object, e As KeyEventArgs) Handles idtecnico.KeyDown

        If e.KeyCode = Keys.F2 Then
            Dim f As New FrmListaGen
            ActControl = sender
            Dim rs = New ADODB.Recordset
            Dim paramex = "id"
            Dim tabellax = "tecnici"

            rs.Open("select * from " + tabellax + " order by " + paramex, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

            f.Text = "Elenco voci"
            f.Lista.ColumnCount = 2
            f.Lista.RowCount = 0
            f.Lista.Columns(0).HeaderText = "Codice"
            f.Lista.Columns(1).HeaderText = "Nominativo"
            f.Lista.Columns(0).Width = 100
            ' The name column is given the full grid width, so it fills the remaining space after
            ' the 100-pixel code column.
            f.Lista.Columns(1).Width = f.Lista.Width
            f.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            f.Lista.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            Dim indice As Int16 = -1
            Do While Not rs.EOF
                indice += 1
                f.Lista.Rows.Add()
                f.Lista.Item(0, indice).Value = rs.Fields("id").Value
                f.Lista.Item(1, indice).Value = rs.Fields("Nominativo").Value
                rs.MoveNext()
            Loop
            rs.Close()
            ' With no technicians the dialog is never shown, only disposed.
            If indice > -1 Then
                f.Lista.RowCount = indice + 1
                f.ShowDialog()
            End If
            f.Dispose()
        End If

    End Sub

    Private Sub TestoG1_TextChanged(sender As Object, e As EventArgs) Handles idtecnico.TextChanged
        Dim rs As New ADODB.Recordset

        ' Cleared first, so an id that matches no technician leaves the name empty.
        tecnico_d.Text = ""
        rs.Open("select * from tecnici where id=" & CdblX(idtecnico.Text), Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        If Not rs.BOF Then
            tecnico_d.Text = rs.Fields("nominativo").Value
        End If
        rs.Close()
    End Sub

    Private Sub TestoG2_TextChanged(sender As Object, e As EventArgs) Handles tecnico_d.TextChanged

    End Sub


    Private Sub Salvabutt_Click(sender As Object, e As EventArgs) Handles Salvabutt.Click
        Dim rs As New ADODB.Recordset
        Dim appo As String = ""
        ' The call date must parse as a date; otherwise focus returns to it and nothing is
        ' written.
        If Not IsDate(data.Text) Then
            data.Focus()
            Exit Sub
        End If

        Dim flagnew = False

        ' The returned id identifies the saved row and is used as the key in every update below,
        ' for new and existing records alike.
        Dim mynewid = ScriviCampiDaFormMySql(mytabella, Conn, Me, "id", CdblX(id.Text))

        ' Resetting to 0 first means that with no type selected the column ends at 0 rather than
        ' keeping an old value. The selected index maps into idtipointerventoitem, which was
        ' filled in the same order as the combo items.
        Conn.Execute("update " & mytabella & " set idtipointervento=0 where id=" & mynewid)
        If idtipointervento.SelectedIndex > -1 Then
            Conn.Execute("update " & mytabella & " set idtipointervento=" & idtipointerventoitem.Item(idtipointervento.SelectedIndex) & " where id=" & mynewid)


        End If
        ' Lines added before the first save were stored under the negative id_temp. This moves
        ' them onto the real id so they stay attached to the record.
        Conn.Execute("update " & mytabella & "dett set idchiamateinterventi=" & mynewid & " where idchiamateinterventi=" & CdblX(id_temp.Text))


        Me.Close()
        Exit Sub

    End Sub

    Private Sub marca_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, mytabella, "", True, "", "")
        End If

    End Sub

    Private Sub marca_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub modello_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, mytabella, "", True, "", "")
        End If
    End Sub

    Private Sub modello_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub tipoapparecchio_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, mytabella, "", True, "", "")
        End If
    End Sub

    Private Sub tipoapparecchio_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub btnEliminaCliente_Click(sender As Object, e As EventArgs) Handles btnEliminaCliente.Click
        Dim rs As New ADODB.Recordset
        ' The delete runs only on Yes, since No is the default button. The form closes either way.
        If MsgBox("Sei sicuro di voler eliminare questa scheda?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "Attenzione") = MsgBoxResult.Yes Then
            Conn.Execute("delete  from " & mytabella & "  where id=" & CdblX(id.Text))
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' A non-zero id loads the record. Each column is matched case-insensitively against control
    ''' names at up to three nesting levels, and a matching control receives the value. Zero or an
    ''' empty id clears the form instead.
    ''' </summary>
    Private Sub id_TextChanged(sender As Object, e As EventArgs) Handles id.TextChanged
        Dim rs As New ADODB.Recordset
        Dim mycampo As ADODB.Field
        Dim ucampo As String
        Dim ukey As String
        Dim sqltext As String
        If Val(id.Text) <> 0 Then
            sqltext = "select * from " & mytabella & " where id=" & CdblX(id.Text)
            rs.Open(sqltext, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If Not rs.BOF Then
                For Each mycampo In rs.Fields
                    ucampo = UCase(mycampo.Name)
                    For Each myobj As Control In Me.Controls
                        ukey = UCase(myobj.Name)
                        If ucampo = ukey Then
                            Dim obj As Control = myobj
                            ' Columns of Type 1 are shown as the text 1 or 0, depending on whether
                            ' the value converts to True. Boolean columns set Checked. Everything
                            ' else becomes right-trimmed text, with Null turned into an empty
                            ' value.
                            If mycampo.Type = 1 Then
                                obj.Text = IIf(NullotoVuoto(mycampo.Value), 1, 0)
                            ElseIf mycampo.Type = DataTypeEnum.adBoolean Then
                                If TypeOf obj Is RadioButton Then
                                    CType(obj, RadioButton).Checked = mycampo.Value
                                Else
                                    CType(obj, CheckBox).Checked = mycampo.Value
                                End If
                            Else
                                obj.Text = RTrim(NullotoVuoto(mycampo.Value))
                            End If

                            ' This leaves only the scan of top-level controls. The Exit For
                            ' statements at the deeper levels leave only their own loop, so a
                            ' column can still fill a matching control at another level.
                            Exit For
                        End If
                        If myobj.HasChildren Then
                            For Each MyObject1 As Control In myobj.Controls
                                ukey = UCase(MyObject1.Name)
                                If ucampo = ukey Then
                                    Dim obj As Control = MyObject1
                                    If mycampo.Type = 1 Then
                                        obj.Text = IIf(NullotoVuoto(mycampo.Value), 1, 0)
                                    ElseIf mycampo.Type = DataTypeEnum.adBoolean Then
                                        CType(obj, CheckBox).Checked = mycampo.Value
                                    Else
                                        obj.Text = RTrim(NullotoVuoto(mycampo.Value))
                                    End If
                                    Exit For
                                End If
                                If MyObject1.HasChildren Then
                                    For Each MyObject2 As Control In MyObject1.Controls
                                        ukey = UCase(MyObject2.Name)
                                        If ucampo = ukey Then
                                            Dim obj As Control = MyObject2
                                            If mycampo.Type = 1 Then
                                                obj.Text = IIf(NullotoVuoto(mycampo.Value), 1, 0)
                                            ElseIf mycampo.Type = DataTypeEnum.adBoolean Then
                                                If TypeOf obj Is CheckBox Then
                                                    CType(obj, CheckBox).Checked = mycampo.Value
                                                End If
                                                If TypeOf obj Is RadioButton Then
                                                    CType(obj, RadioButton).Checked = mycampo.Value
                                                End If
                                            Else
                                                obj.Text = RTrim(NullotoVuoto(mycampo.Value))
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
            ' Selects the combo entry whose id equals the record's idtipointervento. When no
            ' record was found, the BOF test skips the match and the selection is left unchanged.
            For tipoindex = 0 To idtipointerventoitem.Count - 1
                If Not rs.BOF AndAlso idtipointerventoitem.Item(tipoindex) = rs("idtipoINTERVENTO").Value Then
                    idtipointervento.SelectedIndex = tipoindex
                    Exit For
                End If

            Next
            rs.Close()

            ' By this point the field loop has set idcliente, and its TextChanged handler has
            ' refilled the appliance list. Each appliance linked to this call is ticked at the
            ' index where its id sits in apparecchi_ids.
            rs.Open("select * from chiamateapparecchi where idchiamata=" & CdblX(id.Text), Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            Do While Not rs.EOF
                For f As Integer = 0 To apparecchi.Items.Count - 1
                    If apparecchi_ids(f) = rs.Fields("idapparecchio").Value Then
                        apparecchi.SetItemChecked(f, True)

                    End If


                Next
                rs.MoveNext()
            Loop
            rs.Close()
            RiempiGriglia()

        Else
            puliscicampi(Me)
        End If
    End Sub

    Private Sub BtnChiudi_Click(sender As Object, e As EventArgs) Handles BtnChiudi.Click
        Me.Close()
    End Sub

    Private Sub frmchiamate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Field initialisers run before this body, so idtipointerventoitem already exists when it is
    ''' filled here.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        data.Text = Today.ToShortDateString
        Dim rs As New ADODB.Recordset
        ' Intervention types are loaded ordered by description. Each combo item and the id at the
        ' same index in idtipointerventoitem stay paired.
        rs.Open("select * from tipointerventi order by descrizione", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        idtipointervento.Items.Clear()
        Dim i As Int32 = -1
        idtipointerventoitem.Clear()
        Do While Not rs.EOF
            i += 1
            idtipointervento.Items.Add(rs.Fields("Descrizione").Value)
            idtipointerventoitem.Add(rs.Fields("id").Value)
            rs.MoveNext()
        Loop
        rs.Close()
        Randomize()

        ' Gives an unsaved record a negative key for its lines, ranging from -9999 to 0. For
        ' example, Rnd = 0.12345 gives Int(1234.5) = 1234, stored as -1234.
        id_temp.Text = Int(Rnd() * 10000) * -1
    End Sub
    Dim idtipointerventoitem As New List(Of Long)
    Private Sub Button1_Click(sender As Object, e As EventArgs)


    End Sub


    ''' <summary>
    ''' Any key in the linked-call box opens the list, not only F2. The list shows calls of the
    ''' current client that have an appointment date, oldest call date first.
    ''' </summary>
    Private Sub dataappuntamento_KeyDown(sender As Object, e As KeyEventArgs) Handles idchiamata.KeyDown
        Dim rs1 As New ADODB.Recordset

        Dim f As New FrmElenco
        f.Flag = "FRMCHIAMATE_ID"
        f.MYFORM = Me
        With f.griglia
            .ColumnCount = 0
            .Columns.Add("id", "id")
            .Columns.Add("Datachiamata", "Data chiamata")
            .Columns.Add("Dataappuntamento", "Data appuntamento")
            .Columns.Add("Orainizio", "Ora inizio")
            .Columns.Add("Orafine", "Ora fine")
            .Columns.Add("Cliente", "cliente")
            .Columns.Add("Motivo", "Motivo")


            .Columns("id").Visible = False

            Dim sqltext = ""
            ' Aliasing chiamate.id as chiamate_id keeps the call's own id apart from any id column
            ' brought in by the join with clienti.
            sqltext = "select *,chiamate.id as chiamate_id  from chiamate left join clienti on clienti.codice=chiamate.idcliente where dataappuntamento is not null"
            sqltext += " and idcliente=" & CdblX(idcliente.Text)
            sqltext += " order by datachiamata"


            rs1.Open(sqltext, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            Dim indice As Int32 = -1
            Do While Not rs1.EOF
                indice += 1
                .Rows.Add()
                .Item("id", indice).Value = rs1.Fields("chiamate_id").Value
                .Item("Datachiamata", indice).Value = FormatoData(rs1.Fields("datachiamata").Value)
                .Item("Dataappuntamento", indice).Value = FormatoData(rs1.Fields("dataappuntamento").Value)
                .Item("Orainizio", indice).Value = rs1.Fields("orainizio").Value
                .Item("Orafine", indice).Value = rs1.Fields("orafine").Value

                ' With the left join a call may have no client. ToString turns the resulting
                ' DBNull into an empty string.
                .Item("Cliente", indice).Value = rs1.Fields("ragione").Value.ToString
                .Item("Motivo", indice).Value = rs1.Fields("motivo").Value.ToString
                rs1.MoveNext()
            Loop
            rs1.Close()
            f.ShowDialog()
            f.Dispose()
        End With


    End Sub
    Private Sub dataappuntamento_LostFocus(sender As Object, e As EventArgs) Handles idchiamata.LostFocus


    End Sub

    Private Sub idtipointervento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles idtipointervento.SelectedIndexChanged

    End Sub

    Private Sub noteintervento_DoubleClick(sender As Object, e As EventArgs) Handles noteintervento.DoubleClick

    End Sub

    Private Sub noteintervento_TextChanged(sender As Object, e As EventArgs) Handles noteintervento.TextChanged

    End Sub
    Private Sub idarticolo_KeyDown(sender As Object, e As KeyEventArgs) Handles codice.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaArticoli(sender)
        End If
    End Sub
    Private Sub idarticolo_TextChanged(sender As Object, e As EventArgs) Handles codice.TextChanged
        Dim rs As New ADODB.Recordset

        articolo.Text = ""
        ' The code is looked up in magazz. When it is found, the description, the article id and
        ' the list price (prezzo1) fill the line editor. When it is not found, only the
        ' description is cleared, and idarticolo and prezzou keep their old values.
        rs.Open("select * from magazz where codice='" & Rp(codice.Text) & "'", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            articolo.Text = rs.Fields("descrizione").Value
            idarticolo.Text = rs.Fields("id").Value
            prezzou.Text = rs.Fields("prezzo1").Value
        End If
        rs.Close()

    End Sub


    ''' <summary>
    ''' Saves the line editor into chiamateinterventidett. It updates the row named by idriga, or
    ''' appends a new row when idriga matches none. Nothing happens until a valid article has filled
    ''' idarticolo.
    ''' </summary>
    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btn_ok.Click
        Dim rs1 As New ADODB.Recordset
        Dim rs As New ADODB.Recordset

        ' Lines belong to the real id once the record is saved, and to the temporary negative id
        ' before that. RiempiGriglia picks its key the same way.
        Dim idriferimento As Long = CdblX(id_temp.Text)
        If CdblX(id.Text) <> 0 Then
            idriferimento = CdblX(id.Text)
        End If

        If CdblX(idarticolo.Text) <> 0 Then


            rs.Open("select * from magazz where id=" & CdblX(idarticolo.Text), Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

            rs1.Open("select * from chiamateinterventidett where id=" & CdblX(idriga.Text), Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rs1.BOF Then
                rs1.AddNew()
            End If
            rs1.Fields("idchiamateinterventi").Value = idriferimento

            rs1.Fields("idarticolo").Value = idarticolo.Text
            rs1.Fields("codice").Value = codice.Text
            ' The unit of measure and the VAT code come from the article master. Quantity, price
            ' and discounts come from the editor boxes.
            rs1.Fields("um").Value = (rs.Fields("um1").Value)
            rs1.Fields("descrizione").Value = rs.Fields("descrizione").Value
            rs1.Fields("quantità").Value = CdblX(quantità.Text)
            rs1.Fields("prezzo_unitario").Value = CdblX(prezzou.Text)
            rs1.Fields("sconto1").Value = CdblX(sconto1.Text)
            rs1.Fields("sconto2").Value = CdblX(Sconto2.Text)
            rs1.Fields("aliquota").Value = (rs.Fields("codiceiva").Value)

            rs1.Update()
            rs1.Close()
            rs.Close()
            RiempiGriglia()
            ' Setting -1 first guarantees that the following "" is a change, even when idriga was
            ' already empty. The "" then reaches the zero branch of idriga_TextChanged and clears
            ' the editor.
            idriga.Text = "-1"
            idriga.Text = ""
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds the grid columns and rows from the detail lines of this record, or of id_temp while
    ''' unsaved. Zero quantities, prices, discounts, totals and VAT codes are left as blank cells.
    ''' </summary>
    Sub RiempiGriglia()
        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim rs2 As New ADODB.Recordset
        Dim idriferimento As Long = CdblX(id_temp.Text)
        If CdblX(id.Text) <> 0 Then
            idriferimento = CdblX(id.Text)
        End If


        rs.Open("select * from chiamateinterventidett where idchiamateinterventi=" & idriferimento & " order by id", Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        With griglia
            .Rows.Clear()
            .ForeColor = Color.Black
            .Columns.Clear()
            .Columns.Add("id", "id")
            .Columns.Add("codice", "Codice")
            .Columns.Add("Descrizione", "Descrizione")

            .Columns.Add("UM", "UM")
            .Columns.Add("Quantità", "Quantita")
            .Columns.Add("prezzo_unitario", "Prezzo U.")
            .Columns.Add("Sconto1", "Sconti")
            .Columns.Add("Prezzot", "Prezzo tot.")

            .Columns.Add("Aliquota", "Codice iva")

            .Columns("id").Visible = False
            .Columns("Quantità").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("prezzo_unitario").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Prezzot").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("Sconto1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Aliquota").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.True


            ' Called only after all the columns have been added, so it runs against the full
            ' column set.
            LeggilarghezzaColonne(griglia)

            Dim indice As Int32 = -1

            Dim RigheValore As Single = 0

            While Not rs.EOF
                indice += 1
                .Rows.Add()

                .Item("id", indice).Value = rs("id").Value
                .Item("codice", indice).Value = rs.Fields("codice").Value
                .Item("Descrizione", indice).Value = rs.Fields("Descrizione").Value

                .Item("UM", indice).Value = rs.Fields("um").Value
                If rs.Fields("Quantità").Value <> 0 Then
                    .Item("Quantità", indice).Value = rs.Fields("Quantità").Value
                End If

                If rs.Fields("prezzo_unitario").Value <> 0 Then
                    .Item("prezzo_unitario", indice).Value = Format(rs.Fields("prezzo_unitario").Value, SFormatoL)

                End If
                If Nulloto0(rs.Fields("sconto1").Value) <> 0 Then
                    ' Both discounts are shown in one cell as "s1+s2", and only when the first
                    ' discount is non-zero.
                    .Item("Sconto1", indice).Value = rs.Fields("sconto1").Value & "+" & rs.Fields("sconto2").Value

                End If

                ' Applies the two discounts one after the other, then rounds with Arrot to NDecL.
                ' For example, 2 × 50 with discounts 10 and 5 gives 100 × 0.9 × 0.95 = 85.5.
                RigheValore = Arrot(Nulloto0(rs.Fields("Quantità").Value) * Nulloto0(rs.Fields("prezzo_unitario").Value) * (1 - (Nulloto0(rs.Fields("sconto1").Value) / 100)) * (1 - (Nulloto0(rs.Fields("sconto2").Value) / 100)), NDecL, 0)

                If RigheValore <> 0 Then
                    .Item("Prezzot", indice).Value = Format(RigheValore, SFormatoL)
                End If
                If Nulloto0(rs.Fields("aliquota").Value) <> 0 Then
                    .Item("Aliquota", indice).Value = rs.Fields("aliquota").Value
                End If
                rs.MoveNext()

            End While
        End With
        rs.Close()

    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick


    End Sub

    ''' <summary>
    ''' Loading the row id into idriga starts idriga_TextChanged, which fills the line editor for
    ''' that row.
    ''' </summary>
    Private Sub griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        If Not IsNothing(griglia.CurrentRow) Then
            idriga.Text = griglia.CurrentRow.Cells("id").Value
        End If


    End Sub


    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        'CODICE PER LE LARGHEZZE COLONNE
        ScriviLarghezzaColonne(sender)
    End Sub

    ''' <summary>
    ''' Zero or empty clears the editor. Clearing codice also clears the description, through the
    ''' codice lookup.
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
            rs.Open("select * from " & mytabella & "dett where id=" & CdblX(idriga.Text), Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

            If Not rs.BOF Then
                ' Setting codice starts the article lookup, which fills prezzou with the list
                ' price. The stored description and price are assigned after it, so the line's own
                ' values win.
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

    Private Sub dataappuntamento_TextChanged(sender As Object, e As EventArgs) Handles idchiamata.TextChanged
        Dim rs As New ADODB.Recordset

        ' Shows the call date of the linked call. An unknown id leaves the previous date in place.
        rs.Open("select * from chiamate where id=" & CdblX(idchiamata.Text), Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)

        If Not rs.BOF Then
            datachiamata.Text = rs("datachiamata").Value

        End If
        rs.Close()

    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        ' Opens the linked call in its own form, and only when a call id is set.
        If CdblX(idchiamata.Text) = 0 Then Exit Sub
        Dim f As New frmchiamate
        f.id.Text = CdblX(idchiamata.Text)
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Works only on a line loaded into the editor by double-clicking the grid.
        If CdblX(idriga.Text) = 0 Then Exit Sub
        If MsgBox("Eliminare la riga corrente?", vbYesNo + vbQuestion) = vbYes Then
            Conn.Execute("DELETE FROM " & mytabella & "dett WHERE ID=" & CdblX(idriga.Text))
            ' This removes the grid row loaded into idriga instead of refilling the grid.
            RimuoviRigaGriglia(griglia, griglia.Columns("id").Index, idriga.Text)
            ' Clearing idriga also empties the editor boxes.
            idriga.Text = ""
        End If

    End Sub
End Class
