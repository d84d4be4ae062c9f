' Lets the user pick warehouse articles with quantities and appends them as lines of an existing
' order. Load reads the order's current lines into mylistaArticoliInOrdine and fills
' grigliaOrdine. Shown sets flagMostrato and runs the first search; after that, every filter
' control re-runs RiempiGrigliavendite. Quantities typed in griglia or set by selezionatutti go
' into mylistaquantità, which outlives each reload of the grid. Button1 writes every non-zero
' entry into the table named by Mytabella, refreshes the order grid and empties the list. The
' caller must set Mytabella, IDordine and tipo before the form loads.
Imports ADODB
Public Class frmOrdineSelezionaArticoli
    ''' <summary>
    ''' Name of the order-line table written by Button1, which gets a new idpos for this table from
    ''' RecordVuotoMysql and then updates that row.
    ''' </summary>
    Public Mytabella As String = ""

    ''' <summary>
    ''' Order whose lines are read in Load and RiempiGrigliaOrdine, and which is stamped on every
    ''' line Button1 inserts.
    ''' </summary>
    Public IDordine As Int64
    ''' <summary>
    ''' Values 1 and 4 show cost and price new lines at cost; any other value shows and uses
    ''' prezzo1. Values 2 and 3 also untick the supplier filter at load.
    ''' </summary>
    Public tipo As Integer

    ''' <summary>
    ''' Pairs an article id with a quantity. Because it is a Structure, a list element read by index
    ''' is a copy, so the code writes the changed copy back with list(i) = qr.
    ''' </summary>
    Public Structure idarticoloquantita
        Public idarticolo As Int64
        Public quantita As Single
    End Structure
    ''' <summary>
    ''' Stays False until Shown. Filter events raised during Load, such as unticking
    ''' chk_articolidelfornitore, therefore exit RiempiGrigliavendite without querying.
    ''' </summary>
    Private flagMostrato As Boolean = False

    ''' <summary>
    ''' Pending quantities keyed by article id. An entry with quantity 0 is kept after
    ''' selezionatutti is unticked, and it is ignored both by Button1 and by the chkquantitaindicata
    ''' filter.
    ''' </summary>
    Dim mylistaquantità As New List(Of idarticoloquantita)
    ''' <summary>
    ''' Lines already in the order, filled only in Load and used only for the duplicate warning in
    ''' griglia_CellEndEdit.
    ''' </summary>
    Dim mylistaArticoliInOrdine As New List(Of idarticoloquantita)

    Private Sub codfornitore_KeyDown(sender As Object, e As KeyEventArgs) Handles codfornitore.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaAnagrafica(sender, "F")
    End Sub
    ''' <summary>
    ''' Builds the article query from every filter control, loads at most 1000 rows ordered by
    ''' description, rebuilds griglia's columns, and puts back any quantity held in mylistaquantità
    ''' for each shown article.
    ''' </summary>
    Sub RiempiGrigliavendite()
        If Not flagMostrato Then Exit Sub


        Dim abe As New Recordset
        Dim abe2 As New Recordset

        Dim sqld As String = ""
        sqld = sqld & "select magazz.*,clienti.ragione,CATEGORIA.DESCRIZIONE AS CATEGORIA_DESCRIZIONE from (magazz " & " left join clienti on clienti.codice=magazz.codfornitore) " & " left join cATEGORIA on cATEGORIA.codice=magazz.CATEGORIA "
        ' Starting with "where true" lets each filter below be appended as a plain "and ..."
        ' clause.
        sqld = sqld & " where true"

        ' The "( false or ... )" wrapper lets alternatives join with OR. For supplier 15 without
        ' fast fill, the clause becomes "and ( false or codfornitore =15 or 15 in (select
        ' codclifor from storico where tipomov=2 and idarticolo=magazz.id) )". Val returns 0 for a
        ' blank or non-numeric code, so the filter is skipped in that case.
        If chk_articolidelfornitore.Checked Then
            If Val(codfornitore.Text) <> 0 Then
                sqld = sqld & " and ( false "
                sqld = sqld & " or codfornitore =" & Val(codfornitore.Text)
                ' Fast fill drops the storico subquery here and also the per-row cost lookup
                ' further down.
                If Not RiempimentoRapido.Checked Then
                    sqld = sqld & " or " & Val(codfornitore.Text) & " in (select codclifor from storico where tipomov=2 and idarticolo=magazz.id)"
                End If

                sqld = sqld & " )"
            End If
        End If

        ' A category matches its code exactly or the start of its description.
        If categoria.Text <> "" Then sqld = sqld & " and (magazz.categoria='" & Rp(categoria.Text) & "' or categoria.descrizione like '" & Rp(categoria.Text) & "%')"
        If codice.Text <> "" Then sqld = sqld & " and magazz.codice like '" & Rp(codice.Text) & "%'"
        If codicebarre.Text <> "" Then sqld = sqld & " and magazz.codicebarre like '" & Rp(codicebarre.Text) & "%'"
        ' The first word must begin the description. Each further word must appear anywhere in the
        ' CONCAT_WS of codice, descrizione, descrizioneb, marca and codartfornitore. For example,
        ' "vite inox" gives descrizione like 'vite%' and the joined text like '%inox%'.
        If descrizione.Text <> "" Then
            Dim stringa() As String
            stringa = Split(descrizione.Text, " ")
            sqld = sqld & " and magazz.descrizione like '" & Rp(stringa(0)) & "%'"
            sqld = sqld & " and (true "
            ' Consecutive spaces produce empty words, and their '%%' pattern adds no restriction.
            For k As Int32 = 1 To UBound(stringa)

                Dim substringa As String = stringa(k)
                sqld = sqld & " and CONCAT_WS(' ', magazz.codice, magazz.descrizione, descrizioneb, marca, codartfornitore"
                sqld = sqld & ")  like '%" & Rp(substringa) & "%'"

            Next k
            sqld = sqld & " ) "

        End If

        ' Only articles with a non-zero minimum stock whose stock has fallen to or below that
        ' minimum.
        If chk_sottoscorta.Checked Then
            sqld = sqld & " and scortaminima<>0 and  esistenza1<= scortaminima "
        End If
        If chkgiacenzazero.Checked Then
            sqld = sqld & " and esistenza1<=0"
        End If

        ' Limits the grid to ids with a positive pending quantity. If there are none, no clause is
        ' added and the other filters alone decide.
        If chkquantitaindicata.Checked Then
            Dim lilistaid As String = ""
            For Each qr As idarticoloquantita In mylistaquantità
                If qr.quantita > 0 Then lilistaid = lilistaid & "," & qr.idarticolo
            Next
            If lilistaid <> "" Then
                sqld = sqld & " and magazz.id in ("
                ' Substring(1) drops the leading comma: ",12,40" becomes "12,40".
                sqld = sqld & lilistaid.Substring(1)
                sqld = sqld & ")"

            End If
        End If


        sqld = sqld & " order by magazz.descrizione limit 1000 "

        abe.Open(sqld, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        With griglia

            .Rows.Clear()
            .ForeColor = Color.Black
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Empty

            Dim selezionata As New DataGridViewCheckBoxColumn
            selezionata.Name = "Selezionata"
            selezionata.HeaderText = "Sel."
            ' Columns are cleared and added again on every call, so the saved widths are applied
            ' after rebuilding.
            .Columns.Clear()

            .Columns.Add("id", "id")
            .Columns.Add("QUANTITA", "Quantità da ordinare")
            .Columns.Add("codice", "Codice")
            .Columns.Add("codicebarre", "Codice a barre")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("um", "UM")
            .Columns.Add("costo", "Costo")
            .Columns.Add("prezzo1", "Prezzo U.")
            .Columns.Add("giacenza", "Giacenza")
            .Columns.Add("scortaminima", "Scorta minima")
            .Columns.Add("codiceiva", "Codice iva")
            .Columns.Add("categoria", "Categoria")
            .Columns.Add("fornitore", "Fornitore")
            .Columns("id").Visible = False

            .Columns("QUANTITA").DefaultCellStyle.BackColor = Color.LightCyan
            .Columns("QUANTITA").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("um").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("giacenza").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("prezzo1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("costo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Every column is read-only except QUANTITA, the only field the user types into.
            For cont As Integer = 0 To griglia.ColumnCount - 1
                .Columns(cont).ReadOnly = True
            Next
            .Columns("QUANTITA").ReadOnly = False


            ' For ordering types 1 and 4 the cost column stays visible; otherwise the price column
            ' does.
            If tipo = "1" Or tipo = "4" Then
                .Columns("prezzo1").Visible = False
            Else
                .Columns("costo").Visible = False

            End If

            LeggilarghezzaColonne(griglia)

            ' riga follows the index of the row just added, because rows are appended in recordset
            ' order.
            Dim riga As Int32 = -1
            Dim totdavere As Single = 0
            Do Until abe.EOF
                riga = riga + 1
                .Rows.Add()
                .Item("id", riga).Value = abe.Fields("id").Value
                .Item("codice", riga).Value = abe.Fields("codice").Value

                Dim quantitavenduta As Single = 0
                ' List.Find on a Structure list returns the default value (id 0, quantity 0) when
                ' nothing matches, so an article with no pending entry leaves QUANTITA empty.
                quantitavenduta = mylistaquantità.Find(Function(x) x.idarticolo.ToString = CStr(abe.Fields("id").Value)).quantita
                If quantitavenduta <> 0 Then .Item("QUANTITA", riga).Value = quantitavenduta

                .Item("codicebarre", riga).Value = abe.Fields("codicebarre").Value
                .Item("descrizione", riga).Value = abe.Fields("Descrizione").Value

                .Item("um", riga).Value = abe.Fields("UM1").Value
                .Item("giacenza", riga).Value = Format(abe.Fields("esistenza1").Value, "#.#")
                .Item("scortaminima", riga).Value = abe.Fields("scortaminima").Value

                ' Starts from the master cost. When fast fill is off and a supplier is set, it is
                ' replaced by that supplier's most recent storico cost with tipomov 2, one extra
                ' query per row.
                Dim co As Decimal = abe.Fields("costo").Value

                If Not RiempimentoRapido.Checked Then
                    If CdblX(codfornitore.Text) <> 0 Then
                        'prende l'ultimo costo acqusto scaricato da quel fornitore
                        abe2.Open("Select costou from storico where idarticolo=" & abe.Fields("id").Value & " and  codclifor=" & CdblX(codfornitore.Text) & " and tipomov=2 order by data desc limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                        ' An empty result keeps the master cost.
                        If Not abe2.BOF Then co = abe2.Fields("costou").Value
                        abe2.Close()
                    End If
                End If
                .Item("costo", riga).Value = Format(co, SFormatoL)

                .Item("prezzo1", riga).Value = Format(abe.Fields("prezzo1").Value, SFormatoL)
                .Item("codiceiva", riga).Value = abe.Fields("codiceiva").Value
                .Item("categoria", riga).Value = abe.Fields("categoria_descrizione").Value
                .Item("fornitore", riga).Value = abe.Fields("ragione").Value

                abe.MoveNext()

            Loop
            abe.Close()

        End With
    End Sub

    ''' <summary>
    ''' Looks up the typed code and shows the name followed by the two discounts, such as "(10+5)".
    ''' Changing ragioneCli.Text fires ragioneCli_TextChanged, which is how a new supplier code
    ''' reloads the grid.
    ''' </summary>
    Private Sub codfornitore_TextChanged(sender As Object, e As EventArgs) Handles codfornitore.TextChanged

        Dim abe As New Recordset
        IdClienteModifica(sender, Nothing)
        ragioneCli.Text = ""
        abe.Open("select * from clienti where codice=" & CdblX(sender.text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not abe.BOF Then
            ragioneCli.Text = abe.Fields("ragione").Value & " (" & abe.Fields("sconto1").Value & "+" & abe.Fields("sconto2").Value & ")"
        End If
        abe.Close()

    End Sub
    Private Sub categoria_KeyDown(sender As Object, e As KeyEventArgs) Handles categoria.KeyDown
        If e.KeyCode = Keys.F2 Then TabellaCategorie(sender)

    End Sub

    ''' <summary>
    ''' Shows the category description. Changing it fires categoria_desc_TextChanged, and the
    ''' explicit call below reloads the grid as well.
    ''' </summary>
    Private Sub categoria_TextChanged(sender As Object, e As EventArgs) Handles categoria.TextChanged
        categoria_desc.Text = ""
        Dim abe As New Recordset
        abe.Open("Select * from categoria where codice='" & Rp(categoria.Text) & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not abe.EOF Then categoria_desc.Text = abe.Fields("Descrizione").Value
        abe.Close()

        RiempiGrigliavendite()

    End Sub

    Private Sub ragioneCli_Click(sender As Object, e As EventArgs) Handles ragioneCli.Click

    End Sub

    ''' <summary>
    ''' Reloads the grid after codfornitore_TextChanged rewrites the supplier name.
    ''' </summary>
    Private Sub ragioneCli_TextChanged(sender As Object, e As EventArgs) Handles ragioneCli.TextChanged
        RiempiGrigliavendite()

    End Sub

    Private Sub categoria_desc_Click(sender As Object, e As EventArgs) Handles categoria_desc.Click

    End Sub

    Private Sub categoria_desc_TextChanged(sender As Object, e As EventArgs) Handles categoria_desc.TextChanged
        RiempiGrigliavendite()

    End Sub

    Private Sub codice_TextChanged(sender As Object, e As EventArgs) Handles codice.TextChanged
        RiempiGrigliavendite()
    End Sub

    Private Sub codicebarre_TextChanged(sender As Object, e As EventArgs) Handles codicebarre.TextChanged
        RiempiGrigliavendite()
    End Sub

    Private Sub descrizione_TextChanged(sender As Object, e As EventArgs) Handles descrizione.TextChanged
        RiempiGrigliavendite()
    End Sub

    Private Sub chk_sottoscorta_CheckedChanged(sender As Object, e As EventArgs) Handles chk_sottoscorta.CheckedChanged
        RiempiGrigliavendite()
    End Sub

    ''' <summary>
    ''' Only rows currently in the grid are affected. Ticking stores quantity 1 for each of them;
    ''' unticking clears the cells and stores 0 rather than removing the entries.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles selezionatutti.CheckedChanged
        For Each riga As DataGridViewRow In griglia.Rows
            If riga.IsNewRow Then Continue For
            Dim idriga As Int64 = CLng(CdblX(riga.Cells("id").Value))
            If selezionatutti.Checked Then riga.Cells("QUANTITA").Value = 1 Else riga.Cells("QUANTITA").Value = Nothing
            Dim reg As New idarticoloquantita
            reg.idarticolo = idriga
            reg.quantita = If(selezionatutti.Checked, 1, 0)
            ' Updates an existing entry so that the same id is never added twice.
            Dim pos As Integer = mylistaquantità.FindIndex(Function(x) x.idarticolo = idriga)
            If pos >= 0 Then mylistaquantità(pos) = reg Else mylistaquantità.Add(reg)
        Next
    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    ''' <summary>
    ''' Opens the article form for the clicked row. The grid is not reloaded afterwards.
    ''' </summary>
    Private Sub griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        Dim oArticolo As New FrmArticolo
        oArticolo.id.Text = griglia.CurrentRow.Cells("id").Value
        oArticolo.ShowDialog()
        oArticolo.Dispose()


    End Sub

    ''' <summary>
    ''' Only edits to QUANTITA are recorded. For an article already in the order, answering No
    ''' clears the cell and drops its pending entry. Otherwise the entry is updated in place or
    ''' added; typing 3 on id 42 with no entry adds {42, 3}.
    ''' </summary>
    Private Sub griglia_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellEndEdit
        If griglia.Columns(e.ColumnIndex).Name.ToUpper = "QUANTITA" Then
            Dim idarticolo As Int32 = CdblX(griglia.CurrentRow.Cells("id").Value)
            Dim trovato As Boolean = False
            If mylistaArticoliInOrdine.Any(Function(x) x.idarticolo = idarticolo) = True Then
                If MsgBox("Articolo già presente in ordine. Continuare?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    griglia.CurrentRow.Cells("QUANTITA").Value = ""
                    Dim pos As Integer = mylistaquantità.FindIndex(Function(x) x.idarticolo = idarticolo)
                    If pos >= 0 Then mylistaquantità.RemoveAt(pos)
                    Exit Sub
                End If
            End If

            ' The loop does not stop at the first match, so every entry with this id receives the
            ' new quantity.
            For i As Integer = 0 To mylistaquantità.Count - 1
                Dim qr As idarticoloquantita = mylistaquantità(i)
                If qr.idarticolo = griglia.CurrentRow.Cells("id").Value Then
                    qr.quantita = CdblX(griglia.CurrentRow.Cells("QUANTITA").Value)
                    mylistaquantità(i) = qr
                    trovato = True
                End If
            Next
            If Not trovato Then
                Dim reg As New idarticoloquantita
                reg.idarticolo = griglia.CurrentRow.Cells("id").Value
                reg.quantita = CdblX(griglia.CurrentRow.Cells("QUANTITA").Value)
                mylistaquantità.Add(reg)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves widths on every change so that LeggilarghezzaColonne can restore them after the
    ''' columns are rebuilt.
    ''' </summary>
    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Close()
    End Sub

    Private Sub btn_aggiungi_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' flagMostrato is still False here, so the checkbox changes below do not query. Setting
    ''' RiempimentoRapido fires its handler, which stores the same value back.
    ''' </summary>
    Private Sub frmOrdineSelezionaArticoli_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ctx As New Welvovik0.DBWelvovik
        If tipo = 2 Or tipo = 3 Then
            chk_articolidelfornitore.Checked = False
        End If

        If LeggiValoredefault("RiempimentoRapido", 0) = "SI" Then
            RiempimentoRapido.Checked = True
        End If


        mylistaArticoliInOrdine = New List(Of idarticoloquantita)
        ' Existing order lines are read through the entity context rather than ADODB.
        Dim listaRighe = (From x In ctx.OrdineDetts
                          Where x.IdOrdine = Me.IDordine
                          Select x).ToList
        For Each itemriga In listaRighe
            Dim recqt As New idarticoloquantita
            recqt.idarticolo = itemriga.IdArticolo.Value
            recqt.quantita = itemriga.Quantità
            mylistaArticoliInOrdine.Add(recqt)
        Next

        RiempiGrigliaOrdine()
    End Sub

    ''' <summary>
    ''' Shows the order's lines in idpos order, joined with magazz for current stock and document
    ''' file.
    ''' </summary>
    Sub RiempiGrigliaOrdine()
        Dim rec As New Recordset
        Dim rec2 As New Recordset
        Dim rec3 As New Recordset
        rec.Open("Select magazz.Esistenza1,magazz.documentofile,ordinidett.*,ordinidett.idpos As ordinidett_idpos from ordinidett left join magazz On magazz.id=ordinidett.idarticolo where idordine=" & IDordine & " order by idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        With grigliaOrdine
            .Rows.Clear()
            .ForeColor = Color.Black

            .Columns.Clear()
            .Columns.Add("idpos", "idpos")
            .Columns.Add("codice", "Codice")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("um", "UM")
            .Columns.Add("Quantità", "Quantita")
            .Columns.Add("prezzo_unitario", "Prezzo U.")
            .Columns.Add("sconto1", "Sconti")
            .Columns.Add("prezzot", "Prezzo tot.")
            .Columns.Add("aliquota", "codiceiva")
            ' The size/colour column exists only when the gestionetaglia parameter is on, and the
            ' same test guards filling it.
            If Parametri!gestionetaglia Then .Columns.Add("taglia", "Tg/Col")
            .Columns.Add("lotto", "Lotto")
            .Columns.Add("datascadenza", "Scadenza")
            .Columns.Add("provv.", "Provv.")
            .Columns.Add("Ricevuto", "Ricevuto")
            .Columns.Add("Da ricevere", "Da ricevere")
            .Columns.Add("Giacenza", "Giacenza")
            .Columns.Add("documentofile", "documentofile")

            .Columns("idpos").Visible = False
            .Columns("prezzot").ReadOnly = True
            .Columns("Da ricevere").ReadOnly = True
            .Columns("Giacenza").ReadOnly = True
            .Columns("documentofile").Visible = False

            .Columns("um").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Quantità").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("prezzo_unitario").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("prezzot").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("sconto1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("Giacenza").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("aliquota").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            LeggilarghezzaColonne(grigliaOrdine)

            Dim riga As Int32 = -1
            Dim totdavere As Single = 0
            Do Until rec.EOF
                riga = riga + 1
                .Rows.Add()


                .Item("idpos", riga).Value = rec.Fields("idpos").Value


                .Item("codice", riga).Value = rec.Fields("codice").Value
                .Item("descrizione", riga).Value = rec.Fields("Descrizione").Value
                .Item("um", riga).Value = rec.Fields("UM").Value
                ' Zero quantity, price and discounts are left blank rather than shown as 0.
                If rec.Fields("Quantità").Value <> 0 Then .Item("Quantità", riga).Value = Format(rec.Fields("Quantità").Value, "0.#")
                If rec.Fields("prezzo_unitario").Value <> 0 Then .Item("prezzo_unitario", riga).Value = Format(rec.Fields("prezzo_unitario").Value, SFormatoL)
                ' Up to four discounts are truncated with Int and joined into one cell; sconto1 10
                ' and sconto2 5 show "10+5".
                If Nulloto0(rec.Fields("sconto1").Value) <> 0 Then .Item("sconto1", riga).Value = Int(rec.Fields("sconto1").Value)
                If Nulloto0(rec.Fields("sconto2").Value) <> 0 Then .Item("sconto1", riga).Value &= "+" & Int(rec.Fields("sconto2").Value)
                If Nulloto0(rec.Fields("sconto3").Value) <> 0 Then .Item("sconto1", riga).Value &= "+" & Int(rec.Fields("sconto3").Value)
                If Nulloto0(rec.Fields("sconto4").Value) <> 0 Then .Item("sconto1", riga).Value &= "+" & Int(rec.Fields("sconto4").Value)
                ' The line total applies only sconto1 and sconto2. For quantity 4, price 2.50, and
                ' discounts 10 and 5, the total is 4 × 2.5 × 0.9 × 0.95 = 8.55, rounded by Arrot
                ' to NDecL decimals.
                Dim prezzot As Single = Arrot(Nulloto0(rec.Fields("Quantità").Value) * Nulloto0(rec.Fields("prezzo_unitario").Value) * (1 - (Nulloto0(rec.Fields("sconto1").Value) / 100)) * (1 - (Nulloto0(rec.Fields("sconto2").Value) / 100)), NDecL, 0)
                If prezzot <> 0 Then .Item("prezzot", riga).Value = Format(prezzot, SFormatoL)
                If Nulloto0(rec.Fields("aliquota").Value) <> 0 Then .Item("aliquota", riga).Value = rec.Fields("aliquota").Value
                If Parametri!gestionetaglia Then .Item("taglia", riga).Value = rec.Fields("taglia").Value
                .Item("lotto", riga).Value = NullotoVuoto(rec.Fields("lotto").Value)
                .Item("datascadenza", riga).Value = NullotoVuoto(rec.Fields("datascadenza").Value)
                .Item("provv.", riga).Value = NullotoVuoto(rec.Fields("provvigione").Value)


                .Item("Ricevuto", riga).Value = Format(Nulloto0(rec.Fields("ricevuto").Value), "#.#")
                ' Still to receive is the ordered quantity minus the received quantity.
                .Item("Da ricevere", riga).Value = NullotoVuoto(rec.Fields("Quantità").Value) - NullotoVuoto(rec.Fields("ricevuto").Value)

                .Item("Giacenza", riga).Value = NullotoVuoto(rec.Fields("esistenza1").Value)
                .Item("documentofile", riga).Value = rec.Fields("documentofile").Value

                rec.MoveNext()

            Loop
            rec.Close()

            ' Scrolls to and selects the last line, where newly appended lines appear.
            If grigliaOrdine.Rows.Count > 0 Then
                grigliaOrdine.FirstDisplayedScrollingRowIndex = grigliaOrdine.Rows.Count - 1
                grigliaOrdine.Rows(grigliaOrdine.Rows.Count - 1).Selected = True
            End If
        End With
    End Sub

    Private Sub chk_articolidelfornitore_CheckedChanged(sender As Object, e As EventArgs) Handles chk_articolidelfornitore.CheckedChanged
        RiempiGrigliavendite()
    End Sub

    Private Sub chkgiacenzazero_CheckedChanged(sender As Object, e As EventArgs) Handles chkgiacenzazero.CheckedChanged
        RiempiGrigliavendite()
    End Sub

    ''' <summary>
    ''' Inserts one order line for each pending entry whose quantity is not zero, builds a
    ''' confirmation count, then resets both the grid cells and the pending list.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim numerorecord As Int32 = 0

        Dim rec As New Recordset
        Me.Cursor = Cursors.WaitCursor
        For Each qr As idarticoloquantita In mylistaquantità
            ' Entries set to 0 by unticking selezionatutti are skipped here, while negative
            ' quantities still pass.
            If Not CdblX(qr.quantita) = 0 Then
                numerorecord += 1
                ' The new row is obtained first, and the columns are then filled by the update
                ' keyed on its idpos.
                Dim newidpos As Int64 = RecordVuotoMysql(Mytabella, Conn, "idpos", 0)
                rec.Open("Select * from magazz where id=" & qr.idarticolo, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Dim filtro As String = ""
                ' Each assignment is prefixed with a comma; Substring(1) in the update removes the
                ' first one.
                filtro = filtro & ",idordine=" & IDordine
                filtro = filtro & ",idarticolo=" & rec.Fields("id").Value
                filtro = filtro & ",codice='" & Rp(rec.Fields("codice").Value) & "'"
                filtro = filtro & ",descrizione='" & Rp(rec.Fields("descrizione").Value) & "'"
                filtro = filtro & ",um='" & rec.Fields("um1").Value & "'"
                filtro = filtro & ",aliquota=" & rec.Fields("codiceiva").Value
                filtro = filtro & ",quantità=" & RValuta(CdblX(qr.quantita))


                ' For types 1 and 4 the price is the cost, multiplied by conver12 when
                ' aggiotabacchi is non-zero. Cost 2 with conver12 10 gives 20. Other types use
                ' prezzo1.
                If tipo = "1" Or tipo = "4" Then
                    filtro = filtro & ",prezzo_unitario=" & RValuta(rec.Fields("costo").Value * IIf(Parametri!aggiotabacchi = 0, 1, rec.Fields("conver12").Value))
                Else
                    filtro = filtro & ",prezzo_unitario=" & RValuta(rec.Fields("prezzo1").Value)
                End If
                rec.Close()
                Conn.Execute("update " & Mytabella & " set " & filtro.Substring(1) & " where idpos=" & newidpos)
            End If
        Next

        Me.Cursor = Cursors.Default
        MsgBox("Operazione completata. Numero " & numerorecord & " articoli aggiunti al documento", MsgBoxStyle.Information)
        RiempiGrigliaOrdine()
        ' The quantity cells are cleared without requerying, so the current filter results stay on
        ' screen.
        For Each riga As DataGridViewRow In griglia.Rows
            If Not riga.IsNewRow Then
                riga.Cells("QUANTITA").Value = Nothing
            End If
        Next
        ' A fresh list means later reloads show no leftover quantities and a second click inserts
        ' nothing.
        mylistaquantità = New List(Of idarticoloquantita)
    End Sub

    Private Sub chkquantitaindicata_CheckedChanged(sender As Object, e As EventArgs) Handles chkquantitaindicata.CheckedChanged
        RiempiGrigliavendite()
    End Sub

    ''' <summary>
    ''' Opens the article form with no id, then reloads so that a newly created article can appear.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim oArticolo As New FrmArticolo
        oArticolo.ShowDialog()
        oArticolo.Dispose()
        RiempiGrigliavendite()
    End Sub

    ''' <summary>
    ''' Only stores the choice; the grid reflects it at the next reload.
    ''' </summary>
    Private Sub costoFornitore_CheckedChanged(sender As Object, e As EventArgs) Handles RiempimentoRapido.CheckedChanged

        ScriviValoredefault("RiempimentoRapido", IIf(RiempimentoRapido.Checked, "SI", "NO"), 0)
    End Sub

    ''' <summary>
    ''' The first query runs here, once the form is visible and Load has finished setting the
    ''' filters.
    ''' </summary>
    Private Sub frmOrdineSelezionaArticoli_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        flagMostrato = True
        RiempiGrigliavendite()
    End Sub
End Class
