Imports System.Drawing
Imports ZXing
Imports ZXing.OneD

Namespace Barcodes
    ''' <summary>
    ''' Code 128 barcode drawn as a bitmap for the label print (EtichetteStampa). The bars come from
    ''' ZXing.Net's Code128Writer; BarWidth is the width in pixels of the narrowest bar.
    ''' </summary>
    Public Class Barcode128
        Public Enum BCEncoding
            Code128A
            Code128B
            Code128C
        End Enum

        Public Encoding As BCEncoding
        Public BarWidth As Integer = 1
        Public BarHeight As Integer = 40
        Public ShowString As Boolean

        Public Sub New(encoding As BCEncoding, showString As Boolean)
            Me.Encoding = encoding
            Me.ShowString = showString
        End Sub

        ''' <summary>
        ''' The barcode of the text, or Nothing when Code 128 cannot encode it (an empty text, or in
        ''' Code128C a text that is not an even number of digits).
        ''' </summary>
        Public Function DrawBarCode(testo As String) As Bitmap
            If String.IsNullOrEmpty(testo) Then Return Nothing
            If Encoding = BCEncoding.Code128C AndAlso (testo.Length Mod 2 <> 0 OrElse Not testo.All(Function(c) Char.IsDigit(c))) Then Return Nothing
            Dim hints As New Dictionary(Of EncodeHintType, Object)
            If Encoding = BCEncoding.Code128B Then hints(EncodeHintType.CODE128_FORCE_CODESET_B) = True
            Dim matrice As Common.BitMatrix
            Try
                matrice = New Code128Writer().encode(testo, BarcodeFormat.CODE_128, 0, 1, hints)
            Catch ex As ArgumentException
                Return Nothing
            End Try
            Dim larghezzaBarra As Integer = Math.Max(1, BarWidth)
            Dim altezzaTesto As Integer = If(ShowString, 14, 0)
            Dim bmp As New Bitmap(matrice.Width * larghezzaBarra, BarHeight + altezzaTesto)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                For x As Integer = 0 To matrice.Width - 1
                    If matrice(x, 0) Then g.FillRectangle(Brushes.Black, x * larghezzaBarra, 0, larghezzaBarra, BarHeight)
                Next
                If ShowString Then
                    Using f As New Font("Arial", 8)
                        Dim sz = g.MeasureString(testo, f)
                        g.DrawString(testo, f, Brushes.Black, (bmp.Width - sz.Width) / 2, BarHeight)
                    End Using
                End If
            End Using
            Return bmp
        End Function
    End Class
End Namespace
