Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Guasti visti dall'avvio ancora aperti: descrizione dell'allegato del
''' protocollo, sul database di prova in modalità demo.
''' </summary>
Public Class Guasti5Tests

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        TipoUtente = 1
        Sottocassan = 1
    End Sub

    ' La descrizione scritta in una riga nuova degli allegati del protocollo è salvata.
    <Fact>
    Public Sub ProtocolloSalvaLaDescrizioneDellAllegato()
        Conn.Execute("delete from documentiallegati where descrizione='ALLEGATO GUASTI'")
        Dim menu As New frmmenu
        ConMaschera(Of frmProtocolloRicerca)(Sub() menu.ToolStripMenuItem79.PerformClick(),
            Sub(r) ConMaschera(Of FrmProtocollo)(Sub() r.Button2.PerformClick(),
                Sub(p)
                    With p.elencoaccount
                        .CurrentCell = .Rows(.NewRowIndex).Cells("descrizione")
                        .BeginEdit(True)
                        .EditingControl.Text = "ALLEGATO GUASTI"
                        .EndEdit()
                    End With
                End Sub))
        menu.Dispose()
        Assert.Equal("ALLEGATO GUASTI", Valore("select Descrizione from documentiallegati where descrizione='ALLEGATO GUASTI'"))
    End Sub

    ' Frmtentatavendita: Stampa con il magazzino vuoto, come la maschera si apre su un
    ' database nuovo, dice che il magazzino è errato e non chiude il programma.
    <Fact>
    Public Sub DdtTentataVenditaSenzaMagazzino()
        Dim menu As New frmmenu
        Dim messaggi As New List(Of String)
        ConMaschera(Of Frmtentatavendita)(Sub() menu.ToolStripMenuItem67.PerformClick(),
            Sub(t)
                t.magazzino.Text = ""
                messaggi = ConMessaggi(Sub() t.Button6.PerformClick())
            End Sub)
        menu.Dispose()
        Assert.Equal({"Magazzino indicato errato"}, messaggi)
    End Sub
End Class
