Imports System.IO
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' I comandi di frmmenu dell'issue 29 (listino clienti, planning, miglior prezzo di acquisto,
''' parametri etichette, esportazioni e servizi), dal menu come li apre il programma.
''' </summary>
<Collection("Menu")>
Public Class MenuComandiTests

    Public Sub New()
        File.WriteAllLines(Path.Combine(My.Application.Info.DirectoryPath, "parametrimysql.txt"),
            {"driver={MySQL ODBC 5.1 Driver}", "server=127.0.0.1", "database=welvovik_test", "user=welvovik", "password=welvovik", "Port=3306", "Option=3"})
        ApriArchivio()
        CaricaParametri()
        TipoUtente = 1
        Conn.Execute("delete from magazz where codice like 'CMDTEST%'")
        Conn.Execute("insert into magazz (codice, descrizione, prezzo1, prezzo2, costo) values ('CMDTEST1','ZAPPA CMD',10,8,3)")
        Conn.Execute("delete from clienti where codice in (91001,91002,91003)")
    End Sub

    ' Nell'elenco (FrmListaGen) sceglie la riga con quel codice, come il doppio clic.
    Private Shared Sub Scegli(l As FrmListaGen, codice As Long)
        For i = 0 To l.Lista.RowCount - 1
            If CLng(l.Lista(0, i).Value) = codice Then ActControl.Text = codice
        Next
    End Sub

    ' Le righe di FrmElenco aperto dall'azione, colonna per colonna.
    Private Shared Function RigheElenco(azione As Action) As List(Of String)
        Return AnagraficaTests.LeggiModale(Of FrmElenco)(azione,
            Function(f) f.griglia.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)))).ToList)
    End Function

    <Fact>
    Public Sub J8_ListinoClientiAlPrezzoDelListinoDelCliente()
        Conn.Execute("insert into clienti (codice, ragione, tipo, listino) values (91001,'CLIENTE LISTINO DUE','C',2)")
        Dim menu As New frmmenu
        Dim righe = RigheElenco(Sub() ConMaschera(Of FrmListaGen)(Sub() menu.ListinoToolStripMenuItem.PerformClick(), Sub(l) Scegli(l, 91001)))
        menu.Dispose()
        Assert.Contains(righe, Function(r) r.Contains("CMDTEST1|ZAPPA CMD|" & Format(8, SFormato)))
    End Sub

    <Fact>
    Public Sub J30_PianoDiLavoroDelGiornoEDelTecnico()
        Conn.Execute("delete from chiamate where motivo like 'CMDTEST%'")
        Conn.Execute("delete from tecnici where nominativo='TECNICO CMD'")
        Conn.Execute("insert into tecnici (nominativo) values ('TECNICO CMD')")
        Dim idtecnico = CLng(Valore("select max(id) from tecnici"))
        Conn.Execute("insert into chiamate (dataappuntamento, orainizio, orafine, motivo, idtecnico) values (curdate(),'09:00','10:00','CMDTEST CALDAIA'," & idtecnico & ")")
        Conn.Execute("insert into chiamate (dataappuntamento, orainizio, orafine, motivo, idtecnico) values (curdate(),'11:00','12:00','CMDTEST ALTRO',0)")
        Conn.Execute("insert into chiamate (dataappuntamento, orainizio, orafine, motivo) values (date_add(curdate(), interval 1 day),'09:00','10:00','CMDTEST DOMANI')")
        Dim menu As New frmmenu
        menu.MonthCalendar1.SetDate(Today)
        Dim giorno = RigheElenco(Sub() menu.PianoDiLavoroGiornalieroToolStripMenuItem.PerformClick()).Where(Function(r) r.Contains("CMDTEST")).ToList
        Dim filtro = RigheElenco(Sub() ConMaschera(Of FrmListaGen)(Sub() menu.PianoDiLavoroConFiltroToolStripMenuItem.PerformClick(), Sub(l) Scegli(l, idtecnico))).Where(Function(r) r.Contains("CMDTEST")).ToList
        menu.PlanningZoomToolStripMenuItem.PerformClick()
        Assert.Equal(18, menu.DayView1.HalfHourHeight)
        menu.Dispose()
        Assert.Equal(2, giorno.Count)
        Assert.Contains("09:00|10:00", giorno(0))
        Assert.Single(filtro)
        Assert.Contains("CMDTEST CALDAIA|TECNICO CMD", filtro(0))
    End Sub

    <Fact>
    Public Sub J72_MigliorPrezzoDiAcquistoConIlSuoFornitore()
        Conn.Execute("insert into clienti (codice, ragione, tipo) values (91002,'FORNITORE CARO','F'),(91003,'FORNITORE ECONOMICO','F')")
        Dim id = CLng(Valore("select id from magazz where codice='CMDTEST1'"))
        Conn.Execute("insert into storico (idarticolo, tipomov, codice, data, quantita, costou, codclifor) values (" & id & ",2,'CMDTEST1','2026-01-10',5,3.5,91002),(" & id & ",2,'CMDTEST1','2026-02-10',5,2.75,91003),(" & id & ",1,'CMDTEST1','2026-02-11',1,1,91002)")
        Dim menu As New frmmenu
        Dim righe = RigheElenco(Sub() menu.ToolStripMenuItem63.PerformClick()).Where(Function(r) r.Contains("CMDTEST1")).ToList
        menu.Dispose()
        Assert.Single(righe)
        Assert.Contains(Format(2.75, SFormato) & "|FORNITORE ECONOMICO|10/02/2026", righe(0))
    End Sub

    <Fact>
    Public Sub ParametriEtichetteScriveIlFileCheLeggeLaStampa()
        Dim nomefile = My.Application.Info.DirectoryPath & "\assets\etichette.txt"
        File.Delete(nomefile)
        Dim menu As New frmmenu
        ConMaschera(Of frmParametrietichetta)(Sub() menu.ToolStripMenuItem17.PerformClick(),
            Sub(f)
                f.griglia(1, 2).Value = "3"
                f.griglia(1, 3).Value = "8"
                f.griglia(1, 22).Value = "1,2,30,10"
                f.griglia(1, 26).Value = "12"
                Clic(f.btn_salva)
            End Sub)
        menu.Dispose()
        Dim p = New EtichetteStampa(nomefile)._parametri
        File.Delete(nomefile)
        Assert.Equal(3, p.NColonne)
        Assert.Equal(8, p.NRighe)
        Assert.Equal(CInt(30 * 2.834645572662354), p.Barcode_w)
        Assert.Equal(CInt(12 * 2.834645572662354), p.x_prezzoBarrato)
    End Sub
End Class
