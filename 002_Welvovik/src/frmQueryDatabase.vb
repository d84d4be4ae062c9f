Imports System.Data.OleDb
Imports System.IO

Public Class frmQueryDatabase

    Private Sub btp_apri_Click(sender As Object, e As EventArgs) Handles btp_apri.Click

        OpenFileDialog1.ShowDialog()

        Dim percorso As String
        Dim nome As String
        percorso = OpenFileDialog1.FileName
        nome = OpenFileDialog1.SafeFileName
        ' Cancel leaves FileName at its prior value, initially "OpenFileDialog1", which this check
        ' filters out.
        If File.Exists(percorso) = True Then
            nomedatabase.Text = percorso
        End If
    End Sub

    Private Sub btn_esegui_Click(sender As Object, e As EventArgs) Handles btn_esegui.Click
        Dim frm As New FrmElenco
        Dim stringaConnessione As String
        Dim db As OleDbConnection
        Dim queryData As OleDbDataAdapter

        Dim ds As New DataSet

        If File.Exists(nomedatabase.Text) = False Then Exit Sub
        ' Case-insensitive prefix match; any spaces or line breaks before SELECT make it exit
        ' without a message.
        If query.Text.ToUpper Like "SELECT*" = False Then Exit Sub
        stringaConnessione = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & nomedatabase.Text
        db = New OleDbConnection(stringaConnessione)
        Dim sql As String
        sql = query.Text

        Try
            db.Open()
            queryData = New OleDbDataAdapter(sql, db)
            queryData.Fill(ds)
            frm.griglia.DataSource = ds.Tables(0)

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

        ' Also reached after an error, then showing an empty grid.
        frm.ShowDialog()
        frm.Dispose()

    End Sub
End Class
