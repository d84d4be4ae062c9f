Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout

' Le routine di stampa PDF di MyStampaModule prendono un XBrush; i chiamanti passano Brushes di System.Drawing.
Partial Module MyStampaModule
    ''' <summary>
    ''' Converts the System.Drawing brush with XB and passes it to the overload taking an XBrush.
    ''' Because y is ByRef in both, whatever that overload leaves in y comes back to this caller.
    ''' </summary>
    Public Sub xAllineaPrn(ByVal e As XGraphics, Mytesto As String, myfont As XFont, brush As Brush, ByVal x As Single, ByRef y As Single)
        xAllineaPrn(e, Mytesto, myfont, XB(brush), x, y)
    End Sub

    ''' <summary>
    ''' Same brush conversion, but y is passed by value, so nothing flows back to the caller.
    ''' </summary>
    Public Sub xGiustprn(ByVal e As XGraphics, Mytesto As String, myfont As XFont, brush As Brush, ByVal x As Single, ByVal y As Single)
        xGiustprn(e, Mytesto, myfont, XB(brush), x, y)
    End Sub

    Public Sub xAllineaPrnPar(ByVal e As XGraphics, tf As XTextFormatter, Mytesto As String, myfont As XFont, brush As Brush, ByVal x As Single, ByRef y As Single, Fine As Single, Allineamento As Short)
        xAllineaPrnPar(e, tf, Mytesto, myfont, XB(brush), x, y, Fine, Allineamento)
    End Sub
End Module
