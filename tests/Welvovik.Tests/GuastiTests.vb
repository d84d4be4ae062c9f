Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Guasti visti provando i lavori dall'avvio (issue 32, punti 1-7), sul database di prova in
''' modalità demo.
''' </summary>
Public Class GuastiTests

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        File.WriteAllLines(Path.Combine(My.Application.Info.DirectoryPath, "parametrimysql.txt"),
            {"driver={MySQL ODBC 5.1 Driver}", "server=127.0.0.1", "database=welvovik_test", "user=welvovik", "password=welvovik", "Port=3306", "Option=3"})
        ApriArchivio()
        CaricaParametri()
        TipoUtente = 1
    End Sub

    Private Shared Sub PerdeFuoco(c As Control)
        c.GetType().GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ' Punto 1: i prezzi si arrotondano al centesimo (due cifre), non a multipli di 2.
    <Fact>
    Public Sub P1_NuovoArticoloCostoPiuRicaricoDaIlPrezzoAlCentesimo()
        Conn.Execute("delete from tab_iva where codice=91")
        Conn.Execute("insert into tab_iva (codice,descrizione,aliquota) values (91,'IVA 10',10)")
        Dim menu As New frmmenu
        Dim prezzo As String = ""
        Aiuti.ConMaschera(Of FrmArticolo)(Sub() menu.NuovoArticoloToolStripMenuItem.PerformClick(),
            Sub(a)
                a.codiceIva.Text = "91"
                a.Costo.Text = "1,20"
                a.Ric1.Text = "50"
                PerdeFuoco(a.Ric1)
                prezzo = a.Prezzo1.Text
            End Sub)
        menu.Dispose()
        Assert.Equal(1.98, CdblX(prezzo))
    End Sub

    ' Punto 2: su un database nuovo parametriperpcB è vuoto; l'avvio vi mette le impostazioni vuote
    ' e l'elenco articoli arriva al registratore.
    <Fact>
    Public Sub P2_TrasmettiElencoEcrSenzaImpostazioniPerPcSalvate()
        Conn.Execute("delete from magazz where codice='ECR32'")
        Conn.Execute("insert into magazz (codice,descrizione,prezzo1) values ('ECR32','PANE CASERECCIO',2.5)")
        Dim menu As New frmmenu
        Dim ricevuto = Aiuti.DalRegistratore(Sub() Aiuti.ConMessaggi(Sub() menu.TrasmettiElencoArticoliECRToolStripMenuItem.PerformClick(), DialogResult.Yes), ",parametriperpcb=''")
        menu.Dispose()
        Assert.Contains("IM,ECR32,'PANE CASERECCIO',0,0,1,250,0,0" & vbCrLf, ricevuto)
    End Sub
End Class
