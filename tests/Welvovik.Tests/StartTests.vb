Imports System.IO
Imports Welvovik

''' <summary>
''' L'avvio: connessione da parametrimysql.txt, parametri, accesso e controlli di licenza,
''' sul database di prova in modalità demo.
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' Each test reopens the test archive and reloads the parameters, so ParametriObj and
    ''' ParametriObjB are filled before any assertion reads them.
    ''' </summary>
    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
    End Sub

    <Fact>
    Public Sub AvvioApreArchivioCaricaParametriEControllaAccesso()
        ' The value 1 is the open state of the connection.
        Assert.Equal(1, CInt(Conn.State))
        Assert.Equal("welvovik_test", NomeSchemaMySql)
        Assert.False(Parametri.EOF)
        Assert.NotNull(ParametriObj)
        Assert.NotNull(ParametriObjB)

        Dim f As New frmLogin
        ' The wrong password must fail first, so nomeutente and TipoUtente are set by the
        ' successful login.
        Assert.False(f.Accedi("admin", "sbagliata"))
        Assert.True(f.Accedi("admin", "admin"))
        Assert.Equal("admin", nomeutente)
        Assert.Equal(1, TipoUtente)
    End Sub

    <Fact>
    Public Sub LicenzaDemoContaGliAvviiEFatturaElettronicaNonAbilitata()
        ' The start counter is read before the trial check, which must raise it by exactly one in
        ' demo mode.
        Dim avvii As Integer = ParametriObj.ac
        Dim cv As New ClassiVarie
        cv.ControlloPeriodoProva()
        Assert.True(FlagDemo)
        Assert.Equal(avvii + 1, ParametriObj.ac)

        cv.VerificaAttivazioneFatturaElettronica()
        Assert.False(FatturaElettronicaAbilitata)
    End Sub
End Class
