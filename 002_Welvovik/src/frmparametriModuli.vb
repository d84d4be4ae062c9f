''' <summary>
''' Maximized editor that loads the text file at MyPercorso into TextBox1 and writes it back on
''' save; set MyPercorso and Titolo before showing it.
''' </summary>
Public Class frmparametriModuli
    Public MyPercorso As String = ""
    Public Titolo As String = ""

    Private Sub frmparametriModuli_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Titolo
        Dim s As String = ""
        Me.WindowState = FormWindowState.Maximized
        ' A missing file leaves the box empty; saving then creates it.
        If IO.File.Exists(MyPercorso) Then
            Me.TextBox1.Text = IO.File.ReadAllText(MyPercorso)
        End If
    End Sub

    Private Sub btnsalva_Click(sender As Object, e As EventArgs) Handles btnsalva.Click
        Using _dbWelvovik0 = New Welvovik0.DBWelvovik
            Try
                ' Overwrites the whole file; on failure the form stays open so edits survive.
                System.IO.File.WriteAllText(MyPercorso, Me.TextBox1.Text)
                Me.Close()
            Catch ex As Exception
                MsgBox(ex.Message, vbCritical)
            End Try
        End Using

    End Sub

End Class
