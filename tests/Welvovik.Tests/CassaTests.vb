Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Cassa al banco, gestione cassa (issue 12, J40–J41) sul database di prova in modalità demo.
''' </summary>
Public Class CassaTests

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        File.WriteAllLines(Path.Combine(My.Application.Info.DirectoryPath, "parametrimysql.txt"),
            {"driver={MySQL ODBC 5.1 Driver}", "server=127.0.0.1", "database=welvovik_test", "user=welvovik", "password=welvovik", "Port=3306", "Option=3"})
        ApriArchivio()
        CaricaParametri()
        MagazzinoMain = 1 ' come lo imposta il login (magazzino dell'utente)
        Conn.Execute("delete from cassa where cassan=" & Cassan)
        Conn.Execute("delete from storico where codice='CASSA01'")
        Conn.Execute("delete from magazz where codice='CASSA01'")
        Conn.Execute("insert into magazz (codice,descrizione,prezzo1,esistenza1,codiceiva,grigliacassa,grigliacassacategoria) values ('CASSA01','ACQUA NATURALE',1.5,10,22,1,'A')")
    End Sub

    Private Shared Function Valore(sql As String) As Object
        Dim rs As New ADODB.Recordset
        rs.Open(sql, Conn, 3, 3)
        Dim v As Object = If(rs.EOF, Nothing, rs.Fields(0).Value)
        rs.Close()
        Return v
    End Function

    <Fact>
    Public Sub VenditaAlBancoF12ScaricaMagazzinoEStoricoETieneLaVenditaPerF10()
        Dim f As New FrmCassa
        f.Show()
        ' bottone articolo della categoria A (grigliacassa 1), poi 2 * CASSA01 + Invio
        CType(f.FlowBottoni.Controls("bottonearticolo_1"), Button).PerformClick()
        f.btn_n2.PerformClick()
        f.btn_per.PerformClick()
        f.RicercaText.Text = "CASSA01"
        f.btn_invio.PerformClick()
        Assert.Equal("4,50", f.GranTotale.Text)
        CType(f.FlowAlti.Controls("BottoniAlti_F12"), Button).PerformClick()
        f.Close()
        f.Dispose()

        Assert.Equal(3D, CDec(Valore("select sum(quantita) from storico where codice='CASSA01' and tipomov=1 and segno=-1 and tasto='F12'")))
        Assert.Equal(7.0, CDbl(Valore("select esistenza1 from magazz where codice='CASSA01'")))
        Assert.Equal(0L, CLng(Valore("select count(*) from cassa where cassan=" & Cassan & " and sottocassan=1")))
        Assert.Equal(2L, CLng(Valore("select count(*) from cassa where cassan=" & Cassan & " and sottocassan=10")))
    End Sub

    <Fact>
    Public Sub ResoContantiMenoTotaleEF8TogliUltimaRiga()
        Dim f As New FrmCassa
        f.Show()
        f.RicercaText.Text = "CASSA01"
        f.btn_invio.PerformClick()
        f.btn_invio.PerformClick() ' casella vuota: nessuna riga
        f.RicercaText.Text = "CASSA01"
        f.btn_invio.PerformClick()
        Assert.Equal("3,00", f.GranTotale.Text)
        f.contanti.Text = "5"
        Assert.Equal("2,00", f.Resto.Text)
        f.GetType.GetMethod("FrmCassa_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, New KeyEventArgs(Keys.F8)})
        Assert.Equal("1,50", f.GranTotale.Text)
        f.Close()
        f.Dispose()
        Assert.Equal(1L, CLng(Valore("select count(*) from cassa where cassan=" & Cassan & " and sottocassan=1")))
        Assert.Equal(0L, CLng(Valore("select count(*) from storico where codice='CASSA01'")))
    End Sub

    <Fact>
    Public Sub VenditaF9MandaLoScontrinoAlRegistratoreDiCassaInRete()
        Dim ascolto As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ascolto.Start()
        Dim porta = CType(ascolto.LocalEndpoint, Net.IPEndPoint).Port
        Conn.Execute("update parametriperpc set seriale=0,ethernet=1,ipaddressecr='127.0.0.1',portaecr='" & porta & "' where identificativopc=" & IdentificativoPc)
        Dim ricevuto As String = ""
        Dim t = Tasks.Task.Run(Sub()
                                   Using c = ascolto.AcceptTcpClient(), r As New StreamReader(c.GetStream(), Text.Encoding.ASCII)
                                       ricevuto = r.ReadToEnd()
                                   End Using
                               End Sub)
        Try
            Dim f As New FrmCassa
            f.Show()
            f.RicercaText.Text = "CASSA01"
            f.btn_invio.PerformClick()
            CType(f.FlowAlti.Controls("BottoniAlti_F9"), Button).PerformClick()
            f.Close()
            f.Dispose()
            t.Wait(5000)
        Finally
            ascolto.Stop()
            Conn.Execute("update parametriperpc set ethernet=0,ipaddressecr='',portaecr='' where identificativopc=" & IdentificativoPc)
        End Try
        Assert.Contains("ACQUA NATURALE", ricevuto)
        Assert.Equal(1L, CLng(Valore("select count(*) from storico where codice='CASSA01' and tasto='F9'")))
    End Sub

    <Fact>
    Public Sub GestioneCassaDalMenuSalvaUnIncasso()
        Conn.Execute("delete from gestionecassanew where note='PROVA CASSA'")
        If Valore("select count(*) from gestionecassanewtipo where descrizione='Incasso'") = 0 Then Conn.Execute("insert into gestionecassanewtipo (descrizione,segno) values ('Incasso',1)")
        Dim menu As New frmmenu
        Dim righe As Integer
        Dim tipi As Integer
        CassaAiuto.ConMaschera(Of frmGestioneCassa)(
            Sub() menu.GestioneCassaToolStripMenuItem.PerformClick(),
            Sub(g)
                tipi = g.Idtipo.Items.Count
                g.Idtipo.SelectedIndex = 0
                g.Importo.Text = "12,50"
                g.Note.Text = "PROVA CASSA"
                g.btn_salva.PerformClick()
                righe = g.Griglia.RowCount
            End Sub)
        menu.Dispose()
        Assert.True(tipi > 0)
        Assert.Equal(12.5D, CDec(Valore("select importo from gestionecassanew where note='PROVA CASSA'")))
        Assert.True(righe >= 3)
    End Sub
End Class

Friend Module CassaAiuto
    ' Apre (con ShowDialog) quel che fa azione, e passa la maschera modale di tipo T a leggi, poi la chiude.
    Sub ConMaschera(Of T As Form)(azione As Action, leggi As Action(Of T))
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault
                                   If f Is Nothing Then Exit Sub
                                   timer.Stop()
                                   Try
                                       leggi(f)
                                   Finally
                                       f.Close()
                                   End Try
                               End Sub
        timer.Start()
        Try
            azione()
        Finally
            timer.Dispose()
        End Try
    End Sub
End Module
