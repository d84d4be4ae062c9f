' When loaded, shows the logo file if it exists, prints the document once in portrait, reports any
' print error in a message box, then closes the form and releases the logo image.
Partial Public Class frmfatturamodulo
    Inherits System.Windows.Forms.Form

    Private Sub frmClientifattura_Activated(sender As Object, e As EventArgs)
    End Sub

    Private Sub frmSchedaMolitura_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim img As Image = Nothing
        If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\assets\logo.png") = True Then
            img = Image.FromFile(My.Application.Info.DirectoryPath & "\assets\logo.png")
            PicLogo.Image = img
        End If
        Try
            PrintDocument1.DefaultPageSettings.Landscape = False
            ' Print runs at this point, before Close, so the logo can still appear on the printed
            ' page.
            PrintDocument1.Print()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        Me.Close()
        ' The image is detached before Dispose so the picture box never holds a disposed image,
        ' and disposing it releases the lock that Image.FromFile keeps on the file.
        If img IsNot Nothing Then
            PicLogo.Image = Nothing
            img.Dispose()
        End If
    End Sub

End Class
