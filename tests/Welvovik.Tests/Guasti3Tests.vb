Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Guasti visti dall'avvio: riepilogo contabile con le date, scelta della chiamata
''' nell'intervento, numero dei fogli di viaggio.
''' </summary>
Public Class Guasti3Tests

    ' Sotto 50000: i codici più alti non aggiornano la scheda intervento (idcliente_TextChanged).
    Private Const CodiceCliente As Integer = 4933

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        Conn.Execute("delete from clienti where codice=" & CodiceCliente)
        Conn.Execute("insert into clienti (codice,tipo,ragione,citta) values (" & CodiceCliente & ",'C','CLIENTE GUASTI','MILANO')")
    End Sub

    ' Il valore della colonna nella riga del cliente della lista FrmElenco.
    Private Shared Function CellaCliente(e As FrmElenco, colonna As String) As Object
        Return e.griglia.Rows.Cast(Of DataGridViewRow).First(Function(x) Convert.ToString(x.Cells("id").Value) = CStr(CodiceCliente)).Cells(colonna).Value
    End Function

    <Fact>
    Public Sub RiepilogoContabileConLeDateDaDocumentiEDaMovimenti()
        Conn.Execute("delete from magazz where codice='GUASTI3'")
        Conn.Execute("insert into magazz (codice,descrizione,categoria) values ('GUASTI3','ARTICOLO GUASTI','GUASTICAT')")
        Dim idArticolo = Valore("select max(id) from magazz where codice='GUASTI3'")
        Conn.Execute("insert into fatturedati (codcliente,tipodocumento,datadoc) values (" & CodiceCliente & ",'FATTURA',curdate())")
        Dim idFattura = Valore("select max(idnumber) from fatturedati where codcliente=" & CodiceCliente)
        Conn.Execute("insert into fatturearticoli (numrecdati,codice,descrizione,`quantità`,prezzo_unitario) values (" & idFattura & ",'GUASTI3','ARTICOLO GUASTI',2,10)")
        Conn.Execute("insert into storico (idarticolo,codice,descrizione,tipomov,codclifor,quantita,prezzou,segno,magazzino,data) values (" & idArticolo & ",'GUASTI3','ARTICOLO GUASTI',1," & CodiceCliente & ",3,4,-1,1,curdate())")

        ' Anagrafica > Riepilogo contabile, dal giorno d'oggi a oggi, poi i due pulsanti
        Dim oggi = Today.ToString("dd/MM/yyyy")
        Dim documenti As String = "", movimenti As String = ""
        Dim menu As New frmmenu
        ConMaschera(Of frmclientiriepilogo)(Sub() menu.RiepilogoContabileToolStripMenuItem.PerformClick(),
            Sub(r)
                r.dalladata.Text = oggi
                r.alladata.Text = oggi
                ConMaschera(Of FrmElenco)(Sub() Clic(r.btn_dadocumentiemessi), Sub(e) documenti = CellaCliente(e, "totale") & "|" & CellaCliente(e, "GUASTICAT"))
                ConMaschera(Of FrmElenco)(Sub() Clic(r.btn_ingrigliascarico), Sub(e) movimenti = CellaCliente(e, "totale") & "|" & CellaCliente(e, "GUASTICAT"))
            End Sub)
        menu.Dispose()
        Assert.Equal(Format(20D, SFormato) & "|" & Format(20D, SFormato), documenti)
        Assert.Equal(Format(12D, SFormato) & "|" & Format(12D, SFormato), movimenti)
    End Sub

    <Fact>
    Public Sub SchedaInterventoPrendeLaChiamataSceltaDallaLista()
        Conn.Execute("delete from chiamate where motivo='Chiamata guasti'")
        Conn.Execute("insert into chiamate (idcliente,datachiamata,dataappuntamento,orainizio,orafine,motivo) values (" & CodiceCliente & ",'2026-03-12',curdate(),'10:00','10:30','Chiamata guasti')")
        Dim id = CInt(Valore("select max(id) from chiamate"))

        ' Chiamate > home, Nuovo intervento, cliente, un tasto in Id chiamata, doppio clic sulla chiamata
        Dim scelta As String = "", datachiamata As String = ""
        Dim menu As New frmmenu
        ConMaschera(Of frmchiamatehome)(Sub() menu.ToolStripMenuItem52.PerformClick(),
            Sub(h) ConMaschera(Of frmchiamateintervento)(Sub() Clic(h.Controls.Find("Button5", True)(0)),
                Sub(i)
                    i.idcliente.Text = CodiceCliente
                    ConMaschera(Of FrmElenco)(Sub() GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(i.idchiamata, {New KeyEventArgs(Keys.F2)}),
                        Sub(e) GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(e.griglia, {New DataGridViewCellEventArgs(1, 0)}))
                    scelta = i.idchiamata.Text
                    datachiamata = i.datachiamata.Text
                End Sub))
        menu.Dispose()
        Assert.Equal(CStr(id), scelta)
        Assert.Equal(New Date(2026, 3, 12), CDate(datachiamata))
    End Sub

    <Fact>
    Public Sub ListaFogliViaggioMostraIlNumero()
        Conn.Execute("delete from fogliviaggio where Numero='FV-3304'")
        Conn.Execute("insert into fogliviaggio (Numero,data,idcliente) values ('FV-3304',curdate()," & CodiceCliente & ")")
        Dim id = CInt(Valore("select max(id) from fogliviaggio"))

        ' Chiamate > home, Lista fogli viaggio
        Dim numero As Object = Nothing
        Dim menu As New frmmenu
        ConMaschera(Of frmchiamatehome)(Sub() menu.ToolStripMenuItem52.PerformClick(),
            Sub(h) ConMaschera(Of FrmElenco)(Sub() Clic(h.Controls.Find("Button12", True)(0)),
                Sub(e) numero = e.griglia.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells("id").Value) = id).Cells("Numero").Value))
        menu.Dispose()
        Assert.Equal("FV-3304", numero)
    End Sub
End Class
