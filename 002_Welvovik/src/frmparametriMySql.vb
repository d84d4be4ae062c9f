' Reads and writes MySQL connection settings kept as name=value lines in a text file beside the
' executable. On load, each recognised name, trimmed and case-insensitive, fills its text box, and
' unknown names or lines without '=' are skipped. The button rewrites the file with the five box
' values plus fixed port and option lines, then ends the application.
Imports System.IO

Public Class frmparametriMySql
    Private Sub frmparametriMySql_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' When the file is missing, the boxes keep whatever text they already hold.
        If File.Exists(My.Application.Info.DirectoryPath & "\parametrimysql.txt") Then
            Dim files() As String
            files = File.ReadAllLines(My.Application.Info.DirectoryPath & "\parametrimysql.txt")
            For Each txt As String In files
                Dim riga() As String = txt.Split(New Char() {"="c}, 2)
                ' Only the first '=' separates name from value, so a value containing '=' is
                ' loaded whole.
                If riga.Length = 2 Then
                    ' Only the name is trimmed, so spaces after '=' stay in the box.
                    Select Case riga(0).Trim.ToLower

                        Case "driver"
                            Me.driver.Text = riga(1)

                        Case "database"
                            Me.nomedatabase.Text = riga(1)
                        Case "server"
                            Me.server.Text = riga(1)
                        Case "user"
                            Me.nomeutente.Text = riga(1)
                        Case "password"
                            Me.password.Text = riga(1)
                    End Select
                End If

            Next

        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Bound 6 gives seven elements, indices 0 to 6.
        Dim righe(6) As String
        righe(0) = "driver=" & Me.driver.Text
        righe(1) = "server=" & Me.server.Text
        righe(2) = "database=" & Me.nomedatabase.Text
        righe(3) = "user=" & Me.nomeutente.Text
        righe(4) = "password=" & Me.password.Text
        righe(5) = "Port=3306"
        righe(6) = "Option=3"
        ' WriteAllLines replaces the existing file, so any extra lines in it are lost; the End
        ' that follows stops the whole process.
        File.WriteAllLines(My.Application.Info.DirectoryPath & "\parametrimysql.txt", righe)
        End

    End Sub
End Class
