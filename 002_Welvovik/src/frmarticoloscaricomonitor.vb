''' <summary>
''' Rotates PNG, JPG and BMP images from a "banners" folder under the application directory across a
''' full-form picture box. A start-delay timer, with its interval set on load, starts the rotation
''' timer once. Each rotation tick shows the file after the one recorded in mypicture, wrapping to
''' the first.
''' </summary>
Public Class frmarticoloscaricomonitor
    ''' <summary>
    ''' Full path of the banner currently shown; empty until the first rotation tick.
    ''' </summary>
    Public mypicture As String = ""
    Private Sub frmarticoloscaricomonitor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Parametri.Fields("TimerInizioPicture").Value > 0 Then
            ' The parameter is in seconds, so 5 becomes 5000 ms; zero or less keeps the designer
            ' interval.
            Timeriniziopicture.Interval = Parametri.Fields("TimerInizioPicture").Value * 1000
        End If
    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ScriviLarghezzaColonne(sender)
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        bandiera.Visible = False
        Timer1.Stop()

    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timerruotapicture.Tick

        ' The box is resized to the form on every tick, so it follows form resizes.
        PictureBox1.Left = 0
        PictureBox1.Top = 0
        PictureBox1.Width = Me.Width
        PictureBox1.Height = Me.Height


        If Not IO.Directory.Exists(My.Application.Info.DirectoryPath & "\" & "banners") Then
            IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\" & "banners")
        End If
        Dim myfiles() As String = IO.Directory.GetFiles(My.Application.Info.DirectoryPath & "\" & "banners")
        Dim pos As Integer = 0
        Dim indice As Integer = 0
        Dim totale As Integer = myfiles.Length
        Dim posizione As Integer = 0
        Dim z As Integer = 0

        Dim myfile As String
        Dim listoffiles As New List(Of String)

        For X As Integer = 0 To myfiles.Length - 1
            myfile = myfiles(X)
            Select Case IO.Path.GetExtension(myfile.ToUpper)
                Case ".PNG", ".JPG", ".BMP"
                    listoffiles.Add(myfile)
            End Select
        Next


        For z = 0 To listoffiles.Count - 1
            myfile = listoffiles.Item(z)


            ' With mypicture empty, z=0 matches, so the second file shows first. With files A, B,
            ' C and mypicture C, z=2 is last and wraps to A. If mypicture is no longer in the
            ' folder, nothing changes.
            If mypicture = "" Or myfile = mypicture Then
                If z + 1 <= listoffiles.Count - 1 Then
                    myfile = listoffiles.Item(z + 1)
                    ' Image.FromFile keeps the file open, so the previous image is disposed first.
                    If Not IsNothing(PictureBox1.Image) Then
                        PictureBox1.Image.Dispose()
                    End If

                    PictureBox1.Image = Image.FromFile(myfile)

                    PictureBox1.Visible = True


                    mypicture = myfile
                Else
                    myfile = listoffiles.Item(0)
                    If Not IsNothing(PictureBox1.Image) Then
                        PictureBox1.Image.Dispose()
                    End If

                    PictureBox1.Image = Image.FromFile(myfile)

                    PictureBox1.Visible = True


                    mypicture = myfile
                End If
                Exit For
            End If

        Next


    End Sub
    Private Sub Timer3_Tick(sender As Object, e As EventArgs) Handles Timeriniziopicture.Tick
            ' Stopping itself here means the delay fires only once.
            Timerruotapicture.Start()
            Timeriniziopicture.Stop()
    End Sub


End Class
