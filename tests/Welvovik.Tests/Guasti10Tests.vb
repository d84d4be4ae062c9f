Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Guasti visti dall'avvio, terzo giro: scadenza del registro HACCP, registro UTF,
''' righe delle causali contabili, elenchi stampati; sul database di prova in modalità demo.
''' </summary>
Public Class Guasti10Tests

    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        TipoUtente = 1
        MagazzinoMain = 1
    End Sub

    ' Il registro HACCP 1B stampa la scadenza del carico.
    <Fact>
    Public Sub RegistroHaccpStampaLaScadenza()
        Conn.Execute("delete from storico where descrizione like 'GUASTI10%'")
        Conn.Execute("insert into storico (codice,descrizione,data,tipomov,quantita,segno,datascadenza,lotto) values ('G10','GUASTI10 MOZZARELLA',curdate(),2,5,1,'2031-07-14','L10')")
        Dim pdf = Path.Combine(My.Application.Info.DirectoryPath, "assets", "haccpallegato1b.pdf")
        File.Delete(pdf)
        Dim menu As New frmmenu
        ConMaschera(Of Frmstorico)(Sub() menu.ToolStripButton6.PerformClick(),
            Sub(st)
                st.descrizioneiniziale.Text = "GUASTI10"
                ConMessaggi(Sub()
                                Try
                                    st.RegistroHACCPToolStripMenuItem.PerformClick()
                                Catch ex As System.ComponentModel.Win32Exception ' nessun programma per aprire il PDF
                                End Try
                            End Sub)
            End Sub)
        menu.Dispose()
        Assert.Contains("14/07/2031", TestoPdf(pdf, True))
    End Sub

    ' Un movimento del giorno dell'ultima stampa, inserito dopo, va nella stampa seguente.
    <Fact>
    Public Sub RegistroUtfStampaIlMovimentoInseritoDopoLaStampa()
        Conn.Execute("delete from utfprogressivi")
        Conn.Execute("delete from storico where descrizione like 'GUASTI10%'")
        Conn.Execute("insert into storico (idarticolo,descrizione,data,tipomov,quantita,segno) values (1,'GUASTI10 PRIMA',curdate(),2,10,1)")
        Call New ClassiVarie().VerificaAttivazioneFatturaElettronica() ' come all'avvio: i ParametriUTF di partenza
        Dim menu As New frmmenu
        Dim stampa = Function() As List(Of String)
                         Dim righe As New List(Of String)
                         ConMaschera(Of FrmElenco)(Sub() menu.RegitroUTFToolStripMenuItem.PerformClick(),
                             Sub(el) righe.AddRange(el.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells("Descrizione").Value)).Where(Function(d) d.StartsWith("GUASTI10"))))
                         Return righe
                     End Function
        Dim prima = stampa()
        Conn.Execute("insert into storico (idarticolo,descrizione,data,tipomov,quantita,segno) values (1,'GUASTI10 DOPO',curdate(),1,4,-1)")
        Dim seconda = stampa()
        menu.Dispose()
        Assert.Equal({"GUASTI10 PRIMA"}, prima.ToArray)
        Assert.Equal({"GUASTI10 DOPO"}, seconda.ToArray)
    End Sub

    ' Il conto scritto nella riga nuova di una causale contabile è salvato.
    <Fact>
    Public Sub CausaleContabileSalvaLaRigaNuova()
        Conn.Execute("delete from contcausali where id=910")
        Conn.Execute("delete from contcausalidett where idcausale=910")
        Conn.Execute("insert into contcausali (id,descrizione,registro) values (910,'GUASTI10 CAUSALE','V')")
        Dim menu As New frmmenu
        ConMaschera(Of frmcontricerca)(Sub() menu.PrimanotaPDToolStripMenuItem.PerformClick(),
            Sub(r) ConMaschera(Of frmcontcausali)(Sub() r.CausaliContabilitàToolStripMenuItem.PerformClick(),
                Sub(c)
                    c.idcausale.Text = "910"
                    With c.grigliadett
                        .CurrentCell = .Rows(.NewRowIndex).Cells("codice")
                        .BeginEdit(True)
                        .EditingControl.Text = "9910001"
                        .EndEdit()
                    End With
                End Sub))
        menu.Dispose()
        Assert.Equal("9910001", Valore("select codice from contcausalidett where idcausale=910"))
    End Sub

    ' Il testo compatto del PDF che stampa manda alla stampante (la cartella WELVOVIK_STAMPANTE).
    Private Shared Function Stampato(stampa As Action) As String
        Dim cartella = Path.Combine(Path.GetTempPath, "guasti10-stampante")
        If Directory.Exists(cartella) Then Directory.Delete(cartella, True)
        Environment.SetEnvironmentVariable("WELVOVIK_STAMPANTE", cartella)
        stampa()
        Environment.SetEnvironmentVariable("WELVOVIK_STAMPANTE", Nothing)
        Return TestoPdf(Directory.GetFiles(cartella, "*.pdf").Single, True)
    End Function

    ' L'elenco stampato (Piano di lavoro, 7 colonne) ha le intestazioni e nessun segnaposto.
    <Fact>
    Public Sub ElencoStampatoSenzaSegnaposto()
        Conn.Execute("delete from chiamate where motivo like 'GUASTI10%'")
        Conn.Execute("insert into chiamate (dataappuntamento, orainizio, orafine, motivo) values (curdate(),'09:00','10:00','GUASTI10 CALDAIA')")
        Dim menu As New frmmenu
        menu.MonthCalendar1.SetDate(Today)
        Dim testo = Stampato(Sub() ConMaschera(Of FrmElenco)(Sub() menu.PianoDiLavoroGiornalieroToolStripMenuItem.PerformClick(), Sub(el) Clic(el.btn_stampa)))
        menu.Dispose()
        Assert.Contains("GUASTI10CALDAIA", testo)
        Assert.Contains("Motivo", testo)
        Assert.DoesNotContain("<<", testo)
    End Sub

    ' Lo Storico movimenti stampato (43 colonne) ha anche NumDoc, Quantità, CostoU e PrezzoU.
    <Fact>
    Public Sub StoricoStampatoConTutteLeColonne()
        Conn.Execute("delete from storico where descrizione like 'GUASTI10%'")
        Conn.Execute("insert into storico (codice,descrizione,data,tipomov,quantita,segno,numerodoc,costou,prezzou) values ('G10','GUASTI10 STAMPA',curdate(),1,7,-1,'ND4455',3.25,8.75)")
        Dim menu As New frmmenu
        Dim testo = Stampato(Sub() ConMaschera(Of Frmstorico)(Sub() menu.ToolStripButton6.PerformClick(),
            Sub(st)
                st.descrizioneiniziale.Text = "GUASTI10 STAMPA"
                ConMaschera(Of FrmElenco)(Sub() st.Button1.PerformClick(), Sub(el) Clic(el.btn_stampa))
            End Sub))
        menu.Dispose()
        For Each atteso In {"NumDoc", "Quantità", "CostoU", "PrezzoU", "ND4455", "3,25", "8,75", "GUASTI10STAMPA"}
            Assert.Contains(atteso, testo)
        Next
        Assert.DoesNotContain("<<", testo)
    End Sub
End Class
