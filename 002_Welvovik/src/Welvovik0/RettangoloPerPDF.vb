' Groups two rectangles, each given as a left-top and right-bottom Point pair, with no behavior of
' its own.
Namespace Welvovik0
Public Class RettangoloPerPDF
     Public Property Immagine_Left_Top0 As Point
     Public Property Immagine_Right_Bottom0 As Point
     Public Property Immagine_Left_Top1 As Point
    Public Property Immagine_Right_Bottom1 As Point

End Class
End Namespace
