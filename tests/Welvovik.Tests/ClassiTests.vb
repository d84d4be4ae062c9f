Imports Welvovik

''' <summary>
''' Classi proprie mancanti: controllo IBAN e CIN italiano, collegamento al server (Socket100).
''' </summary>
Public Class ClassiTests

    <Fact>
    Public Sub CheckIbanAccettaIbanValidoRifiutaCifreDiControlloErrateESeparaAbiCabConto()
        Dim c As New CheckIban
        Assert.False(c.CheckIBAN("IT61X0542811101000000123456"))
        Assert.True(c.CheckIBAN("IT60X0542811101000000123456"))
        Assert.Equal("IT", c.Paese)
        Assert.Equal("05428", c.Abi)
        Assert.Equal("11101", c.Cab)
        Assert.Equal("000000123456", c.ContoCorrente)
    End Sub

    <Fact>
    Public Sub CalcolaCinDaAbiCabConto()
        Dim c As New CheckIban With {.Abi = "05428", .Cab = "11101", .ContoCorrente = "000000123456"}
        Assert.Equal("X", c.CalcolaCin)
    End Sub

    ' La verifica del collegamento non chiede un comando: senza filtro vede il server in ascolto.
    <Fact>
    Public Sub CheckConnessioneSenzaFiltroVedeIlServer()
        Dim ascolto As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ascolto.Start()
        Dim collegato = New Socket100(, "127.0.0.1", CType(ascolto.LocalEndpoint, Net.IPEndPoint).Port).CheckConnessione()
        ascolto.Stop()
        Assert.True(collegato)
    End Sub

End Class
