' Builds a balance sheet view and rebuilds the stored account balances for the accounting year in
' MyAnnoContabile. Both work from the sums of dare and avere amounts in the registration detail
' rows. The balance handler reads ledger accounts whose code ends in 000 and sums movements by the
' first four code characters. It lays the results out in a two-sided grid shown in a modal
' FrmElenco. The rebuild handler zeroes the stored saldi and then writes fresh sums; both handlers
' bind their values through ComandoParametri.
Imports System.Data.SqlTypes
Imports System.Runtime.CompilerServices

Partial Public Class frmcontricerca
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills the grid in two stacked sections: accounts with sezionebilancio 'P' first, then
    ''' accounts with 'E' under a COSTI/RICAVI header. Each section ends with a totals row and a
    ''' difference row.
    ''' </summary>
    Private Sub BilancinoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BilancinoToolStripMenuItem.Click

        Dim frm As FrmElenco = New FrmElenco()

        frm.Text = "Bilancio al " & System.DateTime.Today.ToShortDateString

        Dim Grid As DoubleBufferedDataGridView = frm.griglia
        With Grid
            .ColumnCount = 0
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Empty
            .ColumnHeadersVisible = False
            .Columns.Add("codicedare", "")
            .Columns.Add("attivita", "ATTIVITA'")
            .Columns.Add("dare", "Dare")
            .Columns.Add("separatore", "")
            .Columns.Add("codiceavere", "")
            .Columns.Add("passivita", "PASSIVITA'")
            .Columns.Add("avere", "Avere")
            .Columns("dare").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("avere").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("separatore").DefaultCellStyle.BackColor = Color.Red
            ' The row count is set in advance because cells are written by index; the loops below
            ' grow it when more accounts arrive.
            .RowCount = 5000

            ' Row 1 is the header and row 0 stays blank. Data rows start at 2 because the side
            ' counters are incremented before each write.
            .Item("attivita", 1).Value = "ATTIVITA'"
            .Item("dare", 1).Value = "Dare"

            .Item("passivita", 1).Value = "PASSIVITA''"
            .Item("avere", 1).Value = "Avere"
            .Rows(1).DefaultCellStyle.BackColor = Color.Bisque

        End With


        Dim totpassivita As Double = 0
        Dim totattivita As Double = 0

        ' i and y are the last rows written on the left and right sides. Each column fills
        ' downward on its own, so one side can run longer than the other.
        Dim i As Integer = 1
        Dim y As Integer = 1


        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset

        rs.Open("select * from ContPiano where right(codice,3)='000' and sezionebilancio='P'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        While rs.EOF = False
            ' Room is kept for this row and the totals and header rows written after the loop.
            If Math.Max(i, y) + 10 >= Grid.RowCount Then Grid.RowCount += 5000


            ' Only the first four code characters are kept. The detail query matches
            ' left(codice,4), so every sub-account under this ledger code is summed into one line.
            Dim codice As String = Strings.Left(rs.Fields("Codice").Value, 4)
            Dim Sql As String = "select sum(importodare) as td,sum(importoavere) as ta from contregistrazionidett "
            Sql = Sql & " left join contregistrazioni on contregistrazioni.id=contregistrazionidett.idregistrazione "
            Sql = Sql & " where true"

            Sql = Sql & " and left(codice,4)=?"
            Sql = Sql & " and year(dataregistrazione)=?"


            ' rs1 is reused on every pass and closed at the end of the loop body, because an ADO
            ' recordset cannot be opened again while still open.
            rs1.Open(ComandoParametri(Sql, codice, MyAnnoContabile), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            Dim tdare As Decimal = Nulloto0(rs1.Fields("Td").Value)
            Dim tavere As Decimal = Nulloto0(rs1.Fields("Ta").Value)

            ' The sign chooses the side. For example, dare 1500 and avere 400 give 1100 in the
            ' left column. Dare 400 and avere 1500 give 1100 in the right column. A zero balance
            ' is not shown at all.
            Dim risultato As Double = CdblX(tdare) - CdblX(tavere)

            If risultato > 0 Then
                i += 1
                Grid.Item("codicedare", i).Value = codice
                Grid.Item("attivita", i).Value = rs.Fields("Descrizione").Value
                Grid.Item("dare", i).Value = Format(risultato, SFormato)
                totattivita += risultato

            End If

            If risultato < 0 Then
                y += 1
                Grid.Item("codiceavere", y).Value = codice
                Grid.Item("passivita", y).Value = rs.Fields("Descrizione").Value
                Grid.Item("avere", y).Value = Format(Math.Abs(risultato), SFormato)
                totpassivita += Math.Abs(risultato)
            End If
            rs1.Close()


            rs.MoveNext()
        End While
        rs.Close()

        Dim totriga As Object
        ' The totals row sits two rows below the longer side, which leaves one blank row. With i=7
        ' and y=4, totals go on row 9.
        totriga = IIf(i > y, i, y) + 2

        Grid.Item("dare", totriga).Value = Format(totattivita, SFormato)
        Grid.Item("avere", totriga).Value = Format(totpassivita, SFormato)
        Grid.Rows(totriga).DefaultCellStyle.BackColor = Color.Bisque

        ' The difference row follows the totals and holds the excess on the larger side. When the
        ' two totals are equal, the Else branch writes 0 under Avere.
        totriga += 1
        If (totattivita > totpassivita) Then
            Grid.Item("dare", totriga).Value = Format(totattivita - totpassivita, SFormato)
        Else
            Grid.Item("avere", totriga).Value = Format(totpassivita - totattivita, SFormato)

        End If

        ' The second header comes after the totals row (+2), the difference row (+3) and one blank
        ' row (+4). With i=7 and y=4, it lands on row 12.
        totriga = IIf(i > y, i, y) + 5

        Grid.Rows(totriga).DefaultCellStyle.BackColor = Color.Bisque
        Grid.Item("attivita", totriga).Value = "COSTI"
        Grid.Item("dare", totriga).Value = "Dare"
        Grid.Item("passivita", totriga).Value = "RICAVI'"
        Grid.Item("avere", totriga).Value = "Avere"



        ' Both counters restart at the header row, so the first economic accounts land on the row
        ' just below it.
        Dim riga As Object = totriga
        i = riga
        y = riga
        totpassivita = 0
        totattivita = 0

        ' Same summing and side logic as the first loop. Here the left column collects COSTI and
        ' the right column collects RICAVI.
        rs.Open("select * from ContPiano where right(codice,3)='000' and sezionebilancio='E'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        While rs.EOF = False
            If Math.Max(i, y) + 10 >= Grid.RowCount Then Grid.RowCount += 5000

            Dim codice As String = Strings.Left(rs.Fields("Codice").Value, 4)
            Dim Sql As String = "select sum(importodare) as td,sum(importoavere) as ta from contregistrazionidett "
            Sql = Sql & " left join contregistrazioni on contregistrazioni.id=contregistrazionidett.idregistrazione "
            Sql = Sql & " where true"

            Sql = Sql & " and left(codice,4)=?"
            Sql = Sql & " and year(dataregistrazione)=?"


            rs1.Open(ComandoParametri(Sql, codice, MyAnnoContabile), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            Dim tdare As Decimal = Nulloto0(rs1.Fields("Td").Value)
            Dim tavere As Decimal = Nulloto0(rs1.Fields("Ta").Value)

            Dim risultato As Double = CdblX(tdare) - CdblX(tavere)

            If risultato > 0 Then
                i += 1
                Grid.Item("codicedare", i).Value = codice
                Grid.Item("attivita", i).Value = rs.Fields("Descrizione").Value
                Grid.Item("dare", i).Value = Format(risultato, SFormato)
                totattivita += risultato

            End If

            If risultato < 0 Then
                y += 1
                Grid.Item("codiceavere", y).Value = codice
                Grid.Item("passivita", y).Value = rs.Fields("Descrizione").Value
                Grid.Item("avere", y).Value = Format(Math.Abs(risultato), SFormato)
                totpassivita += Math.Abs(risultato)
            End If
            rs1.Close()


            rs.MoveNext()
        End While
        rs.Close()


        ' Uses the counters from the second loop, so these totals cover only the 'E' accounts.
        totriga = IIf(i > y, i, y) + 2
        Grid.Item("dare", totriga).Value = Format(totattivita, SFormato)
        Grid.Item("avere", totriga).Value = Format(totpassivita, SFormato)
        Grid.Rows(totriga).DefaultCellStyle.BackColor = Color.Bisque



        totriga += 1
        If (totattivita > totpassivita) Then
            Grid.Item("dare", totriga).Value = Format(totattivita - totpassivita, SFormato)
        Else
            Grid.Item("avere", totriga).Value = Format(totpassivita - totattivita, SFormato)

        End If
        Grid.Rows(totriga).DefaultCellStyle.BackColor = Color.Bisque

        ' Cuts away the unused rows that were pre-allocated in blocks of 5000, so the grid ends at
        ' the last difference row.
        Grid.RowCount = totriga + 1

        ' ShowDialog blocks until the user closes the form, and only then is the form disposed.
        frm.ShowDialog()
        frm.Dispose()
        Grid = Nothing
    End Sub


    ''' <summary>
    ''' Recomputes SaldoDare and SaldoAvere for the year, first on contpiano by codice and then on
    ''' clienti by sottoconto. ProgressBar1 shows the progress of each pass.
    ''' </summary>
    Private Sub RicostruzioneSaldiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RicostruzioneSaldiToolStripMenuItem.Click
        Cursor = Cursors.WaitCursor
        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim rs2 As New ADODB.Recordset


        ' Every saldo is reset first. Without this, an account with no movements this year would
        ' keep an old balance, since the loops update only codes that appear in the sums.
        Conn.Execute("update contpiano set SaldoDare=0,SaldoAvere=0")
        Conn.Execute("update clienti set SaldoDare=0,SaldoAvere=0")


        Dim MSQL As String = "select codice,sum(importodare) as td,sum(importoavere) as ta from contregistrazionidett "
        MSQL = MSQL & " left join contregistrazioni on contregistrazioni.id=contregistrazionidett.idregistrazione "
        MSQL = MSQL & " where true"
        MSQL = MSQL & " and year(dataregistrazione)=?"
        MSQL = MSQL & " group by codice"

        ' Grouping is by the full codice, unlike the four-character grouping the balance view
        ' uses.
        rs.Open(ComandoParametri(MSQL, MyAnnoContabile), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ' A static cursor reports RecordCount once it has moved to the last record. Maximum is set
        ' one higher, so Value stays within range. When there are no rows, Maximum is left
        ' unchanged and the loop never runs.
        If rs.BOF = False Then
            rs.MoveLast()
            ProgressBar1.Maximum = rs.RecordCount + 1
            rs.MoveFirst()
        End If
        Dim Cont As Integer = 0
        Do Until rs.EOF
            Cont += 1
            ProgressBar1.Value = Cont
            ' Parameters bind positionally: the dare sum, the avere sum, then the code for the
            ' WHERE clause.
            ComandoParametri("update contpiano set SaldoDare=?,SaldoAvere=? where codice=?", RValuta(Nulloto0(rs.Fields("Td").Value)), RValuta(Nulloto0(rs.Fields("Ta").Value)), rs.Fields("codice").Value).Execute()

            rs.MoveNext()
        Loop
        rs.Close()


        ' The same sums are grouped by sottoconto. They are written to clienti, whose codice is
        ' matched against the sottoconto value.
        MSQL = "select sottoconto, sum(importodare) as td,sum(importoavere) as ta from contregistrazionidett "
        MSQL = MSQL & " left join contregistrazioni on contregistrazioni.id=contregistrazionidett.idregistrazione "
        MSQL = MSQL & " where true"
        MSQL = MSQL & " and year(dataregistrazione)=?"
        MSQL = MSQL & " group by sottoconto"
        MSQL = MSQL & " order by sottoconto"

        rs.Open(ComandoParametri(MSQL, MyAnnoContabile), , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        If rs.BOF = False Then
            rs.MoveLast()
            ProgressBar1.Maximum = rs.RecordCount + 1
            rs.MoveFirst()
        End If
        Cont = 0
        Do Until rs.EOF
            Cont += 1
            ProgressBar1.Value = Cont
            ComandoParametri("update clienti set SaldoDare=?,SaldoAvere=? where codice=?", RValuta(Nulloto0(rs.Fields("Td").Value)), RValuta(Nulloto0(rs.Fields("Ta").Value)), rs.Fields("Sottoconto").Value).Execute()

            rs.MoveNext()
        Loop
        rs.Close()


        ' The wait cursor is restored only after both passes have finished.
        Cursor = Cursors.Default
        MsgBox("Operazione completata", MsgBoxStyle.Information)

    End Sub


    ''' <summary>
    ''' Builds a Command on Conn with one input parameter per value, appended in the order given, so
    ''' they fill the ? placeholders from left to right. Each value is sent as adVarChar, up to 255
    ''' characters, converted with the invariant culture. A year such as 2023 is sent as the text
    ''' "2023", and the database compares it against year(dataregistrazione).
    ''' </summary>
    Private Function ComandoParametri(Sql As String, ParamArray Valori() As Object) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = Conn
        cmd.CommandText = Sql
        For Each Valore As Object In Valori
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, Convert.ToString(Valore, System.Globalization.CultureInfo.InvariantCulture)))
        Next
        Return cmd
    End Function
End Class
