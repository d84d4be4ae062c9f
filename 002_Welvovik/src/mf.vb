Namespace Welvovik0.sxml006
''' <summary>
''' Appoggio del codice cliente cercato (Module1.IdClienteModifica).
''' </summary>
Public Class mf
    Public Property bmp As Integer
End Class
End Namespace
