Imports System.Drawing
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Articoli, storico movimenti, etichette (issue 9) sul database di prova in modalità demo.
''' </summary>
Public Class ArticoliTests

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        File.WriteAllLines(Path.Combine(My.Application.Info.DirectoryPath, "parametrimysql.txt"),
            {"driver={MySQL ODBC 5.1 Driver}", "server=127.0.0.1", "database=welvovik_test", "user=welvovik", "password=welvovik", "Port=3306", "Option=3"})
        ApriArchivio()
        CaricaParametri()
    End Sub

    <Fact>
    Public Sub StoricoOkMostraIMovimentiFiltratiInElenco()
        Conn.Execute("delete from storico where descrizione like 'STORICOTEST%'")
        Conn.Execute("insert into storico (codice,descrizione,data,quantita,tipomov,segno,codclifor,tasto) values ('ST01','STORICOTEST UNO',curdate(),2,1,-1,0,'F9')")
        Conn.Execute("insert into storico (codice,descrizione,data,quantita,tipomov,segno,codclifor,tasto) values ('ST02','STORICOTEST DUE',curdate(),5,2,1,0,'')")
        Dim f As New Frmstorico
        f.Show()
        f.descrizioneiniziale.Text = "STORICOTEST"
        f.codmovimento.Text = "1"
        Dim codici As New List(Of String)
        CassaAiuto.ConMaschera(Of FrmElenco)(
            Sub() f.Button1.PerformClick(),
            Sub(el)
                Assert.Equal("storico", el.Flag)
                For Each s In el._entityStoricos
                    codici.Add(s.Codice & "|" & s.Quantità.Value.ToString("0"))
                Next
            End Sub)
        f.Close()
        f.Dispose()
        Assert.Equal({"ST01|2"}, codici.ToArray)
    End Sub

    <Fact>
    Public Sub SchedaArticoloMostraTaglieEArticoliCollegati()
        Conn.Execute("delete from magazz where codice in ('ART9A','ART9B')")
        Conn.Execute("insert into magazz (codice,descrizione) values ('ART9A','MAGLIA')")
        Conn.Execute("insert into magazz (codice,descrizione) values ('ART9B','CALZINI')")
        Dim rs As New ADODB.Recordset
        rs.Open("select id from magazz where codice='ART9A'", Conn, 3, 3)
        Dim id As Integer = rs.Fields(0).Value
        rs.Close()
        Conn.Execute("delete from magazztaglie where idarticolo=" & id)
        Conn.Execute("delete from magazzarticolicollegati where idarticolo=" & id)
        Conn.Execute("insert into magazztaglie (idarticolo,taglia,colore,quantita,riga) values (" & id & ",'XL','ROSSO',3,2),(" & id & ",'M','BLU',4,1)")
        Conn.Execute("insert into magazzarticolicollegati (idarticolo,codice) values (" & id & ",'ART9B')")
        Dim f As New FrmArticolo
        f.id.Text = id
        f.Show()
        Dim taglie = f.grigliataglie.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("taglia").Value & "/" & r.Cells("colore").Value).ToArray
        Dim collegati = f.grigliaarticolicollegati.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("codice").Value & " " & r.Cells("descrizione").Value).ToArray
        f.Close()
        f.Dispose()
        Assert.Equal({"M/BLU", "XL/ROSSO"}, taglie)
        Assert.Equal({"ART9B CALZINI"}, collegati)
    End Sub

    <Fact>
    Public Sub EtichettaCode128SiRileggeEIlCodiceCDispariNonSiDisegna()
        Dim bc As New Barcodes.Barcode128(Barcodes.Barcode128.BCEncoding.Code128C, False)
        bc.BarWidth = 2
        bc.ShowString = False
        Dim bmp As Bitmap = bc.DrawBarCode("80012345678901")
        Dim letto = New ZXing.BarcodeReader().Decode(bmp)
        Assert.Equal("80012345678901", letto.Text)
        Assert.Equal(ZXing.BarcodeFormat.CODE_128, letto.BarcodeFormat)
        Assert.Null(bc.DrawBarCode("123"))
    End Sub
    <Fact>
    Public Sub NuovaSchedaArticoloSiSalvaConF9ESiRiapreDallId()
        Conn.Execute("delete from magazz where codice='ART12'")
        Dim f As New FrmArticolo
        f.Show()
        f.Codice.Text = "ART12"
        f.Descrizione.Text = "CAFFE MOKA"
        f.Prezzo1.Text = "3,20"
        f.ToolStripButton6.PerformClick()
        Dim nuovo As Integer = CInt(CdblX(f.id.Text))
        f.Close()
        f.Dispose()
        Assert.True(nuovo > 0)
        Dim g As New FrmArticolo
        g.id.Text = nuovo
        g.Show()
        Dim letto = g.Codice.Text & "|" & g.Descrizione.Text & "|" & CdblX(g.Prezzo1.Text)
        g.Close()
        g.Dispose()
        Assert.Equal("ART12|CAFFE MOKA|3,2", letto)
    End Sub

End Class
