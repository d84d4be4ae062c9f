Partial Module Module1

    ''' <summary>
    ''' "Bandiera" (ParametriObj.bandierabanco): mostra per qualche secondo l'importo in grande,
    ''' al centro della vendita al banco e del monitor cliente se aperto, sull'etichetta bandiera
    ''' di ognuno; il Timer1 della maschera la nasconde.
    ''' </summary>
    Public Sub BandieraForm(testo As String)
        For Each f As Form In Application.OpenForms
            If TypeOf f Is frmArticoloscarico Then
                MostraBandiera(f, DirectCast(f, frmArticoloscarico).bandiera, DirectCast(f, frmArticoloscarico).Timer1, testo)
            ElseIf TypeOf f Is frmarticoloscaricomonitor Then
                MostraBandiera(f, DirectCast(f, frmarticoloscaricomonitor).bandiera, DirectCast(f, frmarticoloscaricomonitor).Timer1, testo)
            End If
        Next
    End Sub

    Private Sub MostraBandiera(f As Form, bandiera As Label, timer As Timer, testo As String)
        timer.Stop()
        bandiera.AutoSize = True
        bandiera.Text = testo
        bandiera.Left = (f.ClientSize.Width - bandiera.Width) \ 2
        bandiera.Top = (f.ClientSize.Height - bandiera.Height) \ 2
        bandiera.Visible = True
        bandiera.BringToFront()
        timer.Interval = 3000
        timer.Start()
    End Sub

End Module
