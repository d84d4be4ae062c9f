''' <summary>
''' A maximized form for editing text in Testo, with Titolo as its caption. Save clears
''' FlagUscitaSenzaSalva and hides the form rather than closing it, so the form instance and its
''' Testo text stay available to the code that showed it.
''' </summary>
Public Class frmparametriEdit

    ''' <summary>
    ''' Stays True unless Save is clicked, so any other way of leaving the form reports an exit
    ''' without saving.
    ''' </summary>
    Public FlagUscitaSenzaSalva As Boolean = True
    Public Titolo As String = ""


    Private Sub frmparametriModuli_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Text = Titolo
        Dim ff As String = ""
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub btnsalva_Click(sender As Object, e As EventArgs) Handles btnsalva.Click

        Using cn As New Welvovik0.DBWelvovik
            Dim WC As String = ""
            Try


                FlagUscitaSenzaSalva = False

                Me.Hide()

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try
        End Using

    End Sub

    Private Sub Testo_TextChanged(sender As Object, e As EventArgs) Handles Testo.TextChanged

    End Sub

    Private Sub Testo_GotFocus(sender As Object, e As EventArgs) Handles Testo.GotFocus
        ' Focus puts the caret at the end with nothing selected, so typing adds to the text
        ' instead of replacing it.
        Testo.SelectionStart = Testo.TextLength
        Testo.SelectionLength = 0
    End Sub
End Class
