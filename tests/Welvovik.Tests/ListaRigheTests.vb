Imports System.IO
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Righe della lista di carico, dalla lista come la apre il programma:
''' frmmenu → Carico → frmArticoloscarico. Articolo LISTARIGHE1.
''' </summary>
<Collection("Vendita")>
Public Class ListaRigheTests

    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
        SottocassaCn = 1
        TipoUtente = 1
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        Conn.Execute("delete from magazz where codice like 'LISTARIGHE%'")
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, costo) values ('LISTARIGHE1', 'ARTICOLO LISTA', 'PZ', 10, 5, 2)")
    End Sub

    ' Codice nella chiave e Ricerca: la finestra di riga (FrmArticolocarico) con la quantità, Ok.
    Private Shared Sub AggiungiRiga(f As frmArticoloscarico, quantita As String)
        f.Chiave.Text = "LISTARIGHE1"
        ConMaschera(Of FrmArticolocarico)(Sub() Clic(f.ricerca),
            Sub(c)
                c.quantità.Text = quantita
                Clic(c.btn_ok)
            End Sub)
    End Sub

    <Fact>
    Public Sub CaricoRigaEliminataPoiNuovaRigaEntraNellaLista()
        Dim menu As New frmmenu
        Dim errore As Exception = Nothing
        Dim righe As Integer = -1
        ConMaschera(Of frmArticoloscarico)(Sub() menu.ToolStripButton2.PerformClick(),
            Sub(f)
                Try
                    AggiungiRiga(f, "3")
                    AggiungiRiga(f, "2")
                    ' Clic sull'ultima riga e clic destro sulla stessa cella (che la mette in modifica),
                    ' Elimina riga dal menu, poi una riga nuova.
                    f.griglia.CurrentCell = f.griglia.Rows(1).Cells("codice")
                    f.griglia.BeginEdit(True)
                    ConMessaggi(Sub() f.EliminaRigaToolStripMenuItem.PerformClick())
                    AggiungiRiga(f, "4")
                    righe = f.griglia.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
                Catch ex As Exception
                    errore = ex
                End Try
            End Sub)
        menu.Dispose()
        Assert.Null(errore)
        Assert.Equal(2, righe)
        Assert.Equal("3.0000,4.0000", Convert.ToString(Valore("select group_concat(`quantità` order by idpos) from vendite where tipooperazione=2 and cassan=" & Cassan)))
    End Sub

End Class
