Partial Module Module1

    ''' <summary>
    ''' Adegua archivi (menu Servizio): porta lo schema alla versione del programma con le
    ''' procedure di aggiornamento esistenti, le stesse dell'avvio.
    ''' </summary>
    Public Sub AdeguaArchivi()
        Dim cv As New ClassiVarie
        cv.AdeguaNumeroCompleto()
        ModificaTabelle()
    End Sub

End Module
