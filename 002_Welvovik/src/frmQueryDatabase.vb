' Lets the user pick a database file, run a SELECT query typed into the form against it through an
' ADODB connection, and view the rows in a grid on a separate dialog. Choosing a file only stores
' its path in a text box, which the run handler later reads.
Imports System.Data.OleDb
Imports System.IO

Public Class frmQueryDatabase

    Private Sub btp_apri_Click(sender As Object, e As EventArgs) Handles btp_apri.Click

        OpenFileDialog1.ShowDialog()

        Dim percorso As String
        Dim nome As String
        percorso = OpenFileDialog1.FileName
        nome = OpenFileDialog1.SafeFileName
        ' Only a path that exists replaces the stored one.
        If File.Exists(percorso) = True Then
            nomedatabase.Text = percorso
        End If
    End Sub

    Private Sub btn_esegui_Click(sender As Object, e As EventArgs) Handles btn_esegui.Click
        Dim frm As New FrmElenco
        Dim stringaConnessione As String
        ' System.Data.OleDb non funziona sotto Mono: l'archivio Access si legge con ADODB (ODBC).
        Dim db As New ADODB.Connection
        Dim rs As New ADODB.Recordset

        If File.Exists(nomedatabase.Text) = False Then Exit Sub
        ' Upper-casing makes the match case-insensitive: "select * from T" passes, while "UPDATE T
        ' ..." exits silently.
        If query.Text.ToUpper Like "SELECT*" = False Then Exit Sub
        stringaConnessione = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & nomedatabase.Text
        Dim sql As String
        sql = query.Text

        Try
            db.Open(stringaConnessione)
            rs.Open(sql, db, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            RiempiGrigliaFromRst(rs, frm.griglia)

        Catch ex As Exception

            MsgBox(ex.ToString)

        Finally
            ' Runs whether filling the grid succeeded or failed; the state check skips a
            ' connection that never opened.
            If db.State <> ADODB.ObjectStateEnum.adStateClosed Then db.Close()
        End Try

        ' The result dialog appears even after an error, then is disposed.
        frm.ShowDialog()
        frm.Dispose()

    End Sub
End Class
