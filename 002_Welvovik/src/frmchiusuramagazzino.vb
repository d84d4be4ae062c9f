''' <summary>
''' Runs a year-end stock closing for the chosen reference year and can also purge old movement
''' history. The closing button goes through every article in magazz. For each of its three
''' warehouses, it rebuilds the quantity held at 31 December by undoing the storico movements dated
''' after that day. It then stores these quantities, a FIFO cost and the following day's date as the
''' article's opening values. All reads and writes go through the shared Conn connection.
''' </summary>
Public Class frmchiusuramagazzino

    Private Sub btn_chiusuraa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_chiusuraa.Click
        Dim Tabella As New ADODB.Recordset
        Dim TabellaT As New ADODB.Recordset
        Dim TabellaM As New ADODB.Recordset
        Dim i As Integer
        Dim GiacenzaPrecedente As Decimal
        Dim GiacenzaP As Decimal
        Dim statoordini As String
        Dim costoiniziale As Decimal

        Dim datachiusura As String
        ' Only digits are kept from the last two characters of the year text, and giust builds the
        ' year part of the date later passed to str_to_date.
        datachiusura = "31/12/" + giust(New String(Microsoft.VisualBasic.Right(Me.annoriferimento.Text, 2).Where(Function(ch) ch >= "0"c AndAlso ch <= "9"c).ToArray()), "0", 2)

        If MsgBox("Confermi la chiusura di magazzino al " + datachiusura + "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
            Me.Close()
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim SqlT As String = "SELECT magazz.* from magazz "
        Dim Ord As String = "order by magazz.descrizione"
        SqlT += Ord

        TabellaT.Open(SqlT, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If TabellaT.BOF Then
            TabellaT.Close()
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Moving to the last row fills in RecordCount for the progress bar before returning to the
        ' first row.
        TabellaT.MoveLast()

        Me.ProgressBar1.Maximum = TabellaT.RecordCount + 1
        Me.ProgressBar1.Value = 0
        TabellaT.MoveFirst()

        GiacenzaP = 0

        While Not TabellaT.EOF
            Me.ProgressBar1.Value += 1

            GiacenzaPrecedente = 0
            For i = 1 To 3
                GiacenzaP = TabellaT.Fields("esistenza" & i).Value
                ' Later movements are summed with their sign flipped, so adding the total to the
                ' current stock undoes them. For example, stock 10 with later net movements of +4
                ' gives tot -4 and an opening stock of 6. SUM is NULL when no later movements
                ' exist, which is why the result passes through Nulloto0.
                TabellaM.Open("select sum(quantita*segno*(-1)) as tot from storico where storico.idarticolo=" & TabellaT.Fields("ID").Value & " and data > str_to_date('" & datachiusura & "','%d/%m/%Y') and magazzino=" & i, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                GiacenzaP += Nulloto0(TabellaM.Fields("tot").Value)
                TabellaM.Close()
                ' The warehouse quantities are added up so the FIFO cost below uses the article's
                ' total stock.
                GiacenzaPrecedente += GiacenzaP

                Conn.Execute("update magazz set GiacenzaIniziale" & i & "=" & RValuta(GiacenzaP) & " where id=" & TabellaT.Fields("id").Value)
            Next
            ' Unlike datachiusura, this date uses the full year text.
            statoordini = "31/12/" + Me.annoriferimento.Text
            costoiniziale = CostoFifo(CLng(TabellaT.Fields("id").Value), GiacenzaPrecedente, statoordini)
            ' The stored opening date is the day after 31 December, that is 1 January of the next
            ' year.
            Conn.Execute("update magazz set CostomedioIniziale=" + RValuta(costoiniziale) + ",datagiacenzainiziale=str_to_date('" + CStr(DateAdd(DateInterval.Day, 1, CDate(statoordini))) + "','%d/%m/%Y') where id=" & TabellaT.Fields("id").Value)

            TabellaT.MoveNext()

        End While

        TabellaT.Close()

        Me.Cursor = Cursors.Default
        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    Private Sub frmchiusuramagazzino_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults to last year.
        Me.annoriferimento.Text = Today.Year - 1
    End Sub

    Private Sub btnchiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchiudi.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim datapulizia As String = "31/12/" + giust(New String(Microsoft.VisualBasic.Right(Me.annoriferimento.Text, 2).Where(Function(ch) ch >= "0"c AndAlso ch <= "9"c).ToArray()), "0", 2)
        Dim mrisp As MsgBoxResult
        mrisp = MsgBox("Confermi l'eliminazione dello storico movimenti prima della data " + datapulizia + "? Si consiglia di fare una copia di sicurezza e di fare una chiusura di magazzino.", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2)
        If mrisp = MsgBoxResult.Yes Then

            ' Removes movements on or before the closing date, while the closing itself reads only
            ' movements after it.
            Conn.Execute("delete from storico where data<=str_to_date('" + datapulizia + "','%d/%m/%Y')")
            MsgBox("Operazione completata", MsgBoxStyle.Information)
        Else

        End If
    End Sub
End Class
