''' <summary>
''' Edits a block of text in a maximized window. The caller sets Titolo and MyTesto, then reads
''' Annulla and MyTesto after the form hides itself.
''' </summary>
Public Class frmEditTesto
    Public MyPercorso As String = ""
    Public Titolo As String = ""
    Public MyTesto As String = ""
    Public Annulla As Boolean = False

    Private Sub frmparametriModuli_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Titolo



        Me.WindowState = FormWindowState.Maximized

        TextBox1.Text = MyTesto


    End Sub


    Private Sub btnsalva_Click(sender As Object, e As EventArgs) Handles btnsalva.Click
        Annulla = False
        ' MyTesto is overwritten only on save, so cancelling leaves the caller's text unchanged.
        MyTesto = TextBox1.Text
        Me.Hide()
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Annulla = True
        Me.Hide()
    End Sub


End Class
