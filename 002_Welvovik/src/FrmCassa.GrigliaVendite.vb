' Runs the till screen. It builds the top function buttons, category buttons, article placeholders
' and the sales grid on load, and maps function keys to actions on the current till's rows in the
' cassa table. Every query filters on Cassan and PlSottoCassa, so all actions work only on the
' sub-till currently selected. RiempiGrigliaVendite redraws the grid from the database and adds
' the discount rows. It then calls Conta, which sums the grid into GranTotale, so any change to
' the table must be followed by a call to RiempiGrigliaVendite.
Imports Welvovik.AE
Imports Welvovik.Modulo_chiamate_API

Partial Public Class FrmCassa
    Inherits System.Windows.Forms.Form

    Private Sub FrmCassa_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F1
                ' F1–F3 are passed to the same handler as a click, with the matching top button as
                ' the sender; the name lookup in Controls ignores case, so "bottonialti_F1" finds
                ' "BottoniAlti_F1".
                ClickSuBottoniAlti(FlowAlti.Controls("bottonialti_F1"), e)
            Case Keys.F2
                ClickSuBottoniAlti(FlowAlti.Controls("bottonialti_F2"), e)
            Case Keys.F3
                ClickSuBottoniAlti(FlowAlti.Controls("bottonialti_F3"), e)
            Case Keys.F7
                Moltiplicatore.Text = ""
        End Select

        ' svuota griglia

        If e.KeyCode = Keys.F5 Then
            ' Deletes every row of the current sub-till, clears the card number and redraws the
            ' grid from the now empty table.
            If MsgBox("Cancellare tutti gli articoli in lista?", vbQuestion + vbYesNo) = vbYes Then
                Conn.Execute("delete from cassa where cassan=" & Cassan & " and sottocassan=" & PlSottoCassa)
                ncard.Text = ""
                RiempiGrigliaVendite()
                RicercaText.Focus()
            End If
        End If

        ' stampa scontrino/fattura immediata senza scarico totale

        If e.KeyCode = Keys.F9 Or e.KeyCode = Keys.F12 Or e.KeyCode = Keys.F11 Then
            ' All three flags are reset before the key's own flags are set, so a choice made for
            ' an earlier key is not kept. F9 leaves all three False, F12 sets only NoScontrino,
            ' and F11 sets both NoScontrino and StampaLista.
            NoScarico = False
            NoScontrino = False
            StampaLista = False
            If e.KeyCode = Keys.F12 Then NoScontrino = True ' NO SCONTRINO
            If e.KeyCode = Keys.F11 Then ' NO SCONTRINO E STAMPA LISTA
                NoScontrino = True
                StampaLista = True
            End If
            Scarico()
            contanti.Text = ""
            RiempiGrigliaVendite()
            RicercaText.Focus()
        End If

        If e.KeyCode = Keys.F10 Then
            ' Works only when the grid is empty. It clears the current sub-till, moves the rows
            ' parked in sub-till 10 into it and redraws. It then calls Scarico with all three
            ' flags True.
            If Griglia.RowCount = 0 Then
                Conn.Execute("delete  from cassa where cassan=" & Cassan & " and sottocassan=" & PlSottoCassa)
                Conn.Execute("update cassa set sottocassan=" & PlSottoCassa & " where cassan=" & Cassan & " and sottocassan=" & 10) 'SOTTO CASSA 10 IMPOSTATA DA RIPRISTINA
                RiempiGrigliaVendite()
                NoScarico = True
                NoScontrino = True
                StampaLista = True
                Scarico()
                contanti.Text = ""
                RiempiGrigliaVendite()
                RicercaText.Focus()
            End If
        End If

        Dim rs As New ADODB.Recordset
        If e.KeyCode = Keys.F8 Then
            If Griglia.RowCount >= 0 Then
                ' Sorting by id in descending order puts the most recently added row first, so
                ' deleting the current record removes the last sale line. BOF is tested so that a
                ' sub-till with no rows deletes nothing.
                rs.Open("select * from cassa where cassan=" & Cassan & " and sottocassan=" & PlSottoCassa & " order by id desc", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                If Not rs.BOF Then
                    rs.Delete()
                End If
                rs.Close()
                RiempiGrigliaVendite()
            End If
            RicercaText.Focus()
        End If

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rs As New ADODB.Recordset
        Me.Top = 0
        Me.Left = 0
        ' The form is pinned to the top-left corner and is 100 pixels shorter than the screen.
        Me.Height = My.Computer.Screen.Bounds.Height - 100

        CategoriaAttiva = "A"
        ' The order matters. RiempiBottoni must create the FlowAlti buttons before
        ' EvidenziaSottoCassa looks them up by name, and InizializzaGriglia must run before the
        ' grid is filled.
        RiempiBottoni()
        RiempiBottoniCategorie()
        RiempiBottoniArticoli()
        InizializzaGriglia()
        RiempiGrigliaVendite()
        AssegnaHandles()

        Timer1.Interval = 1000
        Timer1.Start()
        EvidenziaSottoCassa()
    End Sub

    Private Sub RiempiBottoniCategorie()

        Dim rs As New ADODB.Recordset
        ' Only categories that are used by at least one magazz item are returned, sorted by
        ' description.
        rs.Open("select distinct categoria.codice,categoria.descrizione from magazz inner join categoria on categoria.codice=magazz.categoria group by categoria.descrizione,categoria.codice order by categoria.descrizione", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        FlowCategorie.Controls.Clear()
        Dim k As Byte = 0
        Dim NuovoBottoneCategoria As Button
        Do Until rs.EOF
            ' Rows with a blank description get no button and do not advance k, so the numbers in
            ' the button names have no gaps.
            If rs("descrizione").Value <> "" Then

                k += 1
                NuovoBottoneCategoria = New Button()
                With NuovoBottoneCategoria
                    AddHandler NuovoBottoneCategoria.Click, AddressOf ClickSuBottoneCategoria
                    FlowCategorie.Controls.Add(NuovoBottoneCategoria)
                    .Height = 30
                    .Width = FlowCategorie.Width - 25
                    .Text = rs("descrizione").Value
                    .BackColor = Color.FromArgb(128, 128, 255)
                    .ForeColor = Color.Yellow
                    .Font = New Font("Comic Sans MS", 8, FontStyle.Regular)
                    .Name = "bottonecategoria_" & k.ToString
                    ' The category code is kept in Tag, where ClickSuBottoneCategoria can read it.
                    .Tag = rs("codice").Value
                    .Visible = True
                End With

            End If
            rs.MoveNext()
        Loop
        rs.Close()

    End Sub

    Private Sub EvidenziaSottoCassa()
        ' F1–F3 first take the colour of the F5 button, and then the one for the active sub-till
        ' is turned light blue. PlSottoCassa is expected to be 1, 2 or 3 so that a button with
        ' that name exists.
        FlowAlti.Controls("BottoniAlti_f1").BackColor = FlowAlti.Controls("BottoniAlti_f5").BackColor
        FlowAlti.Controls("BottoniAlti_f2").BackColor = FlowAlti.Controls("BottoniAlti_f5").BackColor
        FlowAlti.Controls("BottoniAlti_f3").BackColor = FlowAlti.Controls("BottoniAlti_f5").BackColor
        FlowAlti.Controls("BottoniAlti_f" & PlSottoCassa).BackColor = Color.LightBlue
    End Sub

    Private Sub AssegnaHandles()

    End Sub

    Private Sub InizializzaGriglia()

        Griglia.Rows.Clear()
        Griglia.ColumnCount = 11
        Griglia.ColumnHeadersVisible = False
        Griglia.BackgroundColor = Color.White
        ' Preallocates 2000 empty rows; RiempiGrigliaVendite clears them and sets the real row
        ' count.
        Griglia.RowCount = 2000

        Griglia.Columns(0).Visible = False
        Griglia.Columns(1).Width = 50
        Griglia.Columns(2).Width = 290
        Griglia.Columns(3).Width = 70
        Griglia.Columns(4).Width = 100
        Griglia.Columns(5).Width = 100

        Griglia.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Griglia.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Griglia.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Griglia.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Griglia.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' The selection colours match the normal cell colours, so the selected row looks the same
        ' as the others.
        Griglia.DefaultCellStyle.SelectionBackColor = Color.White
        Griglia.DefaultCellStyle.SelectionForeColor = Color.Black
        Griglia.DefaultCellStyle.Font = New Font("Comic sans ms", 10, FontStyle.Italic)

        RicercaText.Left = Griglia.Left

    End Sub

    Public Sub RiempiGrigliaVendite()
        ' These parallel arrays are used from index 1 up to ScontoXQtySeprto. For each article
        ' with a take-X offer, they hold the quantity not yet covered by a discount.
        Dim ListaArticoli(1000) As Long
        Dim listaQty(1000) As Decimal
        Dim ScontoXQtySeprto As Short
        Dim rs As New ADODB.Recordset
        rs.Open("select * from cassa where cassan=" & Cassan & " and sottocassan=" & PlSottoCassa & " order by id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim TotaleColonnaPrezzoTotaleIVA As Decimal = 0


        Dim x As Object
        Dim i As Integer = -1
        Dim iRiga As Integer
        Dim myrow As DataGridViewRow

        Griglia.Rows.Clear()
        Griglia.ColumnCount = 10
        myrow = Griglia.CurrentRow

        With rs
            Do Until rs.EOF

                ' A "Sconto %" row is not shown as an item. It jumps straight to the section that
                ' writes the subtotal, percentage and total rows.
                If InStr(rs("descrizione").Value, "Sconto %") > 0 Then
                    GoTo RigaScontoPercentuale
                End If

                i = i + 1
                iRiga = i
                Griglia.Rows.Add()

                Griglia.Item(0, i).Value = rs("ID").Value
                Griglia.Item(1, i).Value = rs("Quantità").Value
                Griglia.Item(2, i).Value = rs("Descrizione").Value
                ' Column 3 holds the line amount, quantity times price. Column 6 holds the unit
                ' price, column 7 the article id, and hidden column 0 the row id.
                Griglia.Item(3, i).Value = Format(rs("Quantità").Value * rs("Prezzo").Value, SFormato)
                Griglia.Item(5, i).Value = rs("Reparto").Value
                Griglia.Item(6, i).Value = Format(rs("Prezzo").Value, SFormato)
                Griglia.Item(7, i).Value = rs("idArticolo").Value

                If Nulloto0(rs("Prendi").Value) > 1 Then
                    Griglia.Item(4, i).Value = "*" 'FORMATO X.Y
                    ' x is left one past ScontoXQtySeprto when no entry matches, which adds a new
                    ' entry. If an entry matches, Exit For leaves x on it and the quantity is
                    ' added to it.
                    For x = 1 To ScontoXQtySeprto
                        If ListaArticoli(x) = rs("IdArticolo").Value Then listaQty(x) += rs("Quantità").Value : Exit For
                    Next
                    If x > ScontoXQtySeprto Then ScontoXQtySeprto += 1 : ListaArticoli(ScontoXQtySeprto) = rs("IdArticolo").Value : listaQty(ScontoXQtySeprto) = rs("Quantità").Value

                    For x = 1 To ScontoXQtySeprto
                        If ListaArticoli(x) = rs("IdArticolo").Value Then
                            ' Example with Prendi 3, paghi 2 and price 1.50, where the article is
                            ' entered twice with quantity 2. The first time, 2/3 rounds down to 0
                            ' and no row is added. The second time, the quantity reaches 4 and 4/3
                            ' rounds down to 1. A row of -(3-2)*1*1.50 = -1.50 is added and 4-3 =
                            ' 1 unit is carried forward.
                            If Int(listaQty(x) / rs("Prendi").Value) >= 1 Then
                                i += 1
                                Griglia.Rows.Add()
                                Griglia.Item(2, i).Value = "Sconto " & rs("Prendi").Value & "x" & rs("paghi").Value
                                Griglia.Item(3, i).Value = "-" & Format((rs("Prendi").Value - rs("paghi").Value) * Int(listaQty(x) / rs("Prendi").Value) * rs("Prezzo").Value, SFormato)
                                Griglia.Item(5, i).Value = rs("Reparto").Value
                                Griglia.Item(6, i).Value = Format((rs("Prendi").Value - rs("paghi").Value) * Int(listaQty(x) / rs("Prendi").Value) * rs("Prezzo").Value, SFormato)
                                listaQty(x) = listaQty(x) - Int(listaQty(x) / rs("Prendi").Value) * rs("Prendi").Value
                            End If
                        End If
                    Next
                End If

                If Nulloto0(rs("Sconto").Value) <> 0 Then

                    i += 1
                    Griglia.Rows.Add()
                    Griglia.Item(1, i).Value = rs("Quantità").Value
                    Griglia.Item(2, i).Value = "Sconto"
                    ' A per-unit discount becomes its own row. Column 3 shows quantity times
                    ' Sconto as a negative amount, and column 6 shows it as a positive,
                    ' unformatted value.
                    Griglia.Item(3, i).Value = "-" & Format((rs("Quantità").Value * rs("Sconto").Value), SFormato)
                    Griglia.Item(5, i).Value = rs("Reparto").Value
                    Griglia.Item(6, i).Value = ((rs("Quantità").Value * rs("Sconto").Value))
                End If
                ' Adds the item row and the discount rows just created for it to the running
                ' total. A later percentage row uses this total as its subtotal.
                For r As Integer = iRiga To i
                    TotaleColonnaPrezzoTotaleIVA = TotaleColonnaPrezzoTotaleIVA + CdblV(Griglia.Item(3, r).Value)
                Next
RigaScontoPercentuale:

                If InStr(rs("descrizione").Value, "Sconto %") > 0 Then 'scrive lo sconto in x%
                    i += 1
                    Griglia.Rows.Add()
                    Griglia.Item(2, i).Value = "Subtotale"
                    Griglia.Item(3, i).Value = Format(TotaleColonnaPrezzoTotaleIVA, SFormato)

                    i += 1
                    Griglia.Rows.Add()
                    Griglia.Item(2, i).Value = "Sconto " & rs("Prezzo").Value & "%"
                    ' The percentage is taken from the Prezzo field. Example: a subtotal of 15.00
                    ' with a 10% row gives -1.50 and a Totale of 13.50. The value is then stored
                    ' back in that row's Sconto field. The running total is not reduced by it.
                    Dim mysconto = Arrot((-TotaleColonnaPrezzoTotaleIVA * rs("Prezzo").Value) / 100, 0.01D)
                    Griglia.Item(3, i).Value = Format(mysconto, SFormato)
                    i += 1
                    Griglia.Rows.Add()
                    Griglia.Item(2, i).Value = "Totale"
                    Griglia.Item(3, i).Value = Format(TotaleColonnaPrezzoTotaleIVA + mysconto, SFormato)
                    rs("Sconto").Value = mysconto
                    rs.Update()
                End If

                rs.MoveNext()
            Loop
        End With
        rs.Close()

        If i >= 0 Then
            ' Shows the last row added in light green.
            For Each cella As Object In Griglia.Rows(i).Cells
                cella.Style.BackColor = Color.LightGreen
            Next
        End If
        ' Cuts the grid down to the rows actually written and scrolls so that the last one is
        ' visible.
        Griglia.RowCount = i + 1
        If Griglia.RowCount > 0 Then Griglia.FirstDisplayedCell = Griglia.Rows(Griglia.RowCount - 1).Cells(1)
        Conta()
        ' Runs the cash-field handler so that whatever it computes is recalculated against the new
        ' total.
        contanti_TextChanged(contanti, Nothing)
    End Sub

    Public Sub Conta()
        Dim rs2 As New ADODB.Recordset
        Dim rs3 As New ADODB.Recordset
        rs2.Open("select sum(quantità*(prezzo-sconto)) as t,sum(quantità) as q from cassa where cassan=" & Cassan & " and sottocassan=" & PlSottoCassa, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim appo As Decimal = 0
        Dim x As Integer
        ' Adds up column 3 over all rows except Subtotale and Totale, so item lines, per-row
        ' discounts and percentage discounts are all counted. With 10.00 and 5.00 and a 10% row,
        ' the sum is 10 + 5 − 1.50 = 13.50.
        For x = 0 To Griglia.RowCount - 1
            If Griglia.Item(2, x).Value = "Subtotale" Then
                Continue For
            End If
            If Griglia.Item(2, x).Value = "Totale" Then
                Continue For
            End If
            appo += CdblV(Griglia.Item(3, x).Value)
        Next
        GranTotale.Text = Format(appo, SFormato)

    End Sub

    Private Sub RiempiBottoni()
        Dim rs As New ADODB.Recordset
        Dim b As Byte
        ' The three arrays are parallel and indexed by b-1. Each tag becomes the button name
        ' "BottoniAlti_" plus the tag, which is the name the key handler and EvidenziaSottoCassa
        ' look up.
        Dim CaptionAlti() As String = {"Cassa 1", "Cassa 2", "Cassa 3", "F5", "F8", "F9", "F10", "F11", "F12", "/", "%", "S", "C", "Modifica riga", "In griglia vendite"}
        Dim TagAlti() As String = {"F1", "F2", "F3", "F5", "F8", "F9", "F10", "F11", "F12", "/", "%", "S", "C", "M", "I"}
        Dim HintAlti() As String = {"Cassa 1", "Cassa 2", "Cassa 3", "Elimina lista", "Elimina ultima riga", "Scarico tipo F9", "Richiama ultima vendita", "Scarico tipo F11", "Scarico tipo F12", "Sconto in % su riga", "Sconto in % su totale", "Sconto Euro su riga", "Contanti", "Modifica riga", "In griglia vendita"}
        FlowAlti.Controls.Clear()

        For b = 1 To CaptionAlti.Length
            BottoniAlti = New Button()
            With BottoniAlti
                AddHandler BottoniAlti.Click, AddressOf ClickSuBottoniAlti
                FlowAlti.Controls.Add(BottoniAlti)
                .Height = 50
                .Width = 68
                .Text = CaptionAlti(b - 1)
                ' Captions shorter than five characters get a larger bold font.
                If CaptionAlti(b - 1).Length < 5 Then

                    .Font = New Font("Arial", 12, FontStyle.Bold)
                Else
                    .Font = New Font("Arial", 10, FontStyle.Regular)
                End If
                .Tag = TagAlti(b - 1)
                ToolTip1.SetToolTip(BottoniAlti, HintAlti(b - 1))
                .Name = "BottoniAlti_" & TagAlti(b - 1)
                .Visible = True
            End With
        Next

        FlowBottoni.Controls.Clear()
        b = 0
        ' Creates mymassimo blank article buttons with Tag 0. BottoneArticolo, like BottoniAlti
        ' above, is reused as a temporary for each new button.
        Do While b < mymassimo
            b += 1
            BottoneArticolo = New Button()
            With BottoneArticolo
                FlowBottoni.Controls.Add(BottoneArticolo)
                .Height = 50
                .Width = 80
                .Text = ""
                .BackColor = Color.White
                .Name = "bottonearticolo_" & b.ToString
                .Tag = 0
                .Visible = True
                AddHandler BottoneArticolo.Click, AddressOf ClickSuBottonearticolo
                AddHandler BottoneArticolo.MouseDown, AddressOf MouseDownSuBottonearticolo
            End With
        Loop

    End Sub

End Class
