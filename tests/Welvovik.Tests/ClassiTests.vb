Imports Welvovik

''' <summary>
''' Classi proprie mancanti: controllo IBAN e CIN italiano.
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

End Class
