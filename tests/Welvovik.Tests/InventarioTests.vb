Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Inventario e listini (issue 11) sul database di prova.
''' </summary>
Public Class InventarioTests

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        File.WriteAllLines(Path.Combine(My.Application.Info.DirectoryPath, "parametrimysql.txt"),
            {"driver={MySQL ODBC 5.1 Driver}", "server=127.0.0.1", "database=welvovik_test", "user=welvovik", "password=welvovik", "Port=3306", "Option=3"})
        ApriArchivio()
        CaricaParametri()
        MagazzinoMain = 1 ' come dopo il login
        Conn.Execute("delete from magazz where codice like 'INVTEST%'")
        Conn.Execute("insert into magazz (codice,descrizione,um1,esistenza1,costo,prezzo1) values ('INVTEST1','INVTEST VITE',  'PZ',4,2.5,5)")
        Conn.Execute("insert into magazz (codice,descrizione,um1,esistenza1,costo,prezzo1) values ('INVTEST2','INVTEST DADO','PZ',0,1,2)")
    End Sub

    Private Shared Sub Clic(c As Control)
        c.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ' J33: Ok mostra in FrmElenco gli articoli filtrati, con quantità e giacenza.
    <Fact>
    Public Sub OkMostraLInventarioInElenco()
        Dim f As New FrmInventario
        f.Show()
        f.RiempimentoRapido.Checked = False
        f.Articolo.Text = "INVTEST"
        f.chk_uguale0.Checked = False
        Dim righe As New List(Of String)
        CassaAiuto.ConMaschera(Of FrmElenco)(
            Sub() PrestashopTests.ConfermaMessaggi(Sub() Clic(f.Button1)),
            Sub(el)
                Assert.Equal("anagraficaarticolo", el.Flag)
                For Each r As DataGridViewRow In el.griglia.Rows
                    righe.Add(Convert.ToString(r.Cells("Descrizione").Value))
                Next
            End Sub)
        f.Close()
        Assert.True(righe.Contains("INVTEST VITE"), String.Join(" | ", PrestashopTests.Messaggi))
        Assert.Contains("INVTEST VITE", righe)
        Assert.DoesNotContain("INVTEST DADO", righe)
    End Sub
End Class
