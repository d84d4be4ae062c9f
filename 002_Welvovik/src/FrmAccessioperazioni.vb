Imports ADODB

Public Class frmaccessioperazioni
    ''' <summary>
    ''' Table name shared by the query in btn_verifica_Click and the F2 lookup on Tipooperazione, so
    ''' both work on the same table.
    ''' </summary>
    Dim mytabella As String = "Accessioperazioni"

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Builds a new FrmElenco grid, adds each filter only when its box holds a usable value, loads
    ''' the matching rows in date order and shows the grid modally.
    ''' </summary>
    Private Sub btn_verifica_Click(sender As System.Object, e As System.EventArgs) Handles btn_verifica.Click

        Dim frm As New FrmElenco
        Dim r As New ADODB.Recordset
        frm.Text = "Elenco accessi " & Today
        With frm.griglia
            'inizzializzo colonne
            frm.Flag = 1112
            .Rows.Clear()
            .ColumnCount = 0
            .Columns.Add("ID", "ID")
            .Columns.Add("data", "Data")
            .Columns.Add("utente", "Utente")
            .Columns.Add("tipooperazione", "Tipo operazione")
            .Columns.Add("destinatario", "Note")
            .Columns("ID").Visible = False

            Dim mysql As String
            ' "where true" lets each optional filter below be appended as " and ...", whatever
            ' filters come before it.
            mysql = "Select * from " & mytabella & " where true"

            ' The server reads dates as day/month/year, and a box that IsDate rejects adds no
            ' bound. Since date(data) compares whole days, the upper bound includes all of that
            ' day.
            If IsDate(dalladata.Text) Then mysql = mysql & " and date(data)>=str_to_date('" & dalladata.Text & "','%d/%m/%Y') "
            If IsDate(alladata.Text) Then mysql = mysql & " and date(data)<=str_to_date('" & alladata.Text & "','%d/%m/%Y') "

            If Tipooperazione.Text <> "" Then mysql = mysql & " and tipooperazione='" & rp(Tipooperazione.Text) & "'"

            ' Prefix match, so typing "Ros" keeps Note values that start with "Ros".
            If destinatario.Text <> "" Then mysql = mysql & " and destinatario like '" & rp(destinatario.Text) & "%'"

            mysql = mysql & " order by data"

            ' A static cursor makes RecordCount give the row total, which sizes the progress bar
            ' before the loop starts.
            r.Open(mysql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ProgressBar1.Maximum = r.RecordCount
            ProgressBar1.Value = 0

            Dim i As Integer
            ' i starts at -1 so the first Rows.Add lines up with index 0, keeping i on the row
            ' just added.
            i = -1
            Do Until r.EOF
                ProgressBar1.Value = ProgressBar1.Value + 1
                i = i + 1
                .Rows.Add()
                .Item("ID", i).Value = r.Fields("ID").Value
                .Item("data", i).Value = r.Fields("data").Value
                .Item("utente", i).Value = r.Fields("utente").Value
                .Item("tipooperazione", i).Value = r.Fields("tipooperazione").Value
                .Item("destinatario", i).Value = r.Fields("destinatario").Value
                r.MoveNext()
            Loop
            r.Close()

            frm.ShowDialog()
        End With

    End Sub

    Private Sub Tipooperazione_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Tipooperazione.KeyDown
        If e.KeyCode = Keys.F2 Then Call TabellaDistinct(sender, mytabella, "", True, "", "")

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        'autenticazione
        Dim fr As New Welvovik.frmlogin1
        fr.ShowDialog()
        ' A form shown with ShowDialog is not disposed on closing, so it is disposed here
        ' explicitly.
        fr.Dispose()
        If LoginSucceeded = False Then
            Exit Sub
        End If

        'esecuzione richiesta
        If MsgBox("Attenzione, confermi l'eliminazione?", vbYesNo + vbQuestion) = vbNo Then Exit Sub
        ' Runs only if LoginSucceeded is true after the dialog and the user answered Yes, and it
        ' removes every row of the table.
        Conn.Execute("delete from accessioperazioni")
        MsgBox("Operazione completata", vbInformation)
    End Sub
End Class
