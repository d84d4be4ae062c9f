' Lets the user view and edit the raw text of a report definition file in the application's assets
' folder, save it back to the same path, and search it case-insensitively. On load, the text box
' is filled from the file if it exists. Saving overwrites the file and closes the form. The find
' button searches from the first character, and the other button continues from one past the last
' match stored in target_pos.
Imports System.IO

Public Class frmparametriModulireport
    Dim MyPercorso As String = My.Application.Info.DirectoryPath & "\assets\reportfattura.rdlc"
    Private Sub frmparametriModuli_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim myJsonString As String = ""

        Me.WindowState = FormWindowState.Maximized


        If File.Exists(MyPercorso) Then

            ' Read the entire file
            Using reader = New StreamReader(MyPercorso)

                ' Read into the end of the stream by calling ReadToEnd()
                myJsonString = reader.ReadToEnd()
                Me.textbox1.Text = myJsonString

            End Using

        End If

    End Sub

    Private Sub btnsalva_Click(sender As Object, e As EventArgs) Handles btnsalva.Click
        Dim myJsonString As String = ""

        Try

            ' This StreamWriter constructor creates the file or truncates an existing one, so the
            ' whole file is replaced by the text box contents.
            Using writer = New StreamWriter(MyPercorso)
                writer.Write(Me.textbox1.Text)
            End Using

            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    Dim target_pos As Integer
    Dim target As String

    Private Sub btn_trova_Click(sender As Object, e As EventArgs) Handles btn_trova.Click

        target = Me.txt_trova.Text
        FindText(1)

    End Sub
    Private Sub FindText(ByVal start_pos As Integer)
        ' Find the target.
        Dim pos As Integer = InStr(start_pos, Me.textbox1.Text.ToLower(), Me.txt_trova.Text.ToLower())

        ' See if the target is in the text.
        If pos > 0 Then
            ' We found the target.
            target_pos = pos
            ' InStr returns a 1-based position but SelectionStart is 0-based, so a match at 5
            ' selects from index 4.
            Me.textbox1.SelectionStart = target_pos - 1
            Me.textbox1.SelectionLength = Len(Me.txt_trova.Text)
        Else
            ' We didn't find the target.
            MsgBox("Testo non trovato")
            target = ""
        End If
        Me.textbox1.Focus()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' target_pos is 0 before any match, so the search then starts at position 1.
        FindText(target_pos + 1)

    End Sub
End Class
