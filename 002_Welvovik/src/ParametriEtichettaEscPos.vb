Public Class ParametriEtichettaEscPos
    Property PortaCom As String = "COM3"
    Property BaudRate As Integer = 9600
    Property NCaratteriRiga As Integer = 32
    Property NRigheDescrizione As Integer = 2
    Property NCaratteriRigaBig As Integer = 14 'sdoppiamento Font
    Property NrigheVuoteSopra As Integer = 0
    Property NrigheVuoteSotto As Integer = 0
    ''' <summary>
    ''' Width 3 and height 40 fall inside the 2–6 and 1–255 ranges that GetCodeBarCommand accepts.
    ''' </summary>
    Property BarCodenWidthX As Integer = 3  ' Larghezza del modulo barcode    (def.3) 
    Property BarCodenHeight As Integer = 40  ' Altezza barcode larghezza in punti (def.40) 
End Class
