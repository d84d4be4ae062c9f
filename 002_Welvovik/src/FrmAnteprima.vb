' Avviso mostrato da AvviaAnteprima (Module1.MastrinoFifo) su un thread a parte mentre parte il programma di anteprima.
Public Class FrmAnteprima
End Class
