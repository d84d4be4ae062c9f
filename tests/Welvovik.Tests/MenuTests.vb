Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Le maschere dei comandi di frmmenu (frmmenu.ComandiPrincipali/.AggiornaAnagrafica/.CatalogoWeb) scritte per il menu, sul database di prova.
''' </summary>
<Collection("Menu")>
Public Class MenuTests

    ''' <summary>
    ''' xUnit runs this before every test. It opens the test archive, sets TipoUtente to 1, then
    ''' deletes and reinserts MENUTEST1 (price 12.5, cost 2) and MENUTEST2 (price 3, cost 1.5), so
    ''' exactly these two MENUTEST articles exist whatever an earlier run left behind.
    ''' </summary>
    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
        TipoUtente = 1
        Conn.Execute("delete from magazz where codice like 'MENUTEST%'")
        Conn.Execute("insert into magazz (codice, descrizione, prezzo1, costo) values ('MENUTEST1','CONCIME MENU',12.5,2)")
        Conn.Execute("insert into magazz (codice, descrizione, prezzo1, costo) values ('MENUTEST2','SACCO MENU',3,1.5)")
    End Sub

    ' Il testo del messaggio (MsgBox) che l'azione mostra sopra una maschera già aperta, chiuso subito.
    Private Shared Function Messaggio(azione As Action) As String
        ' Stays Nothing when no message box appears while the action runs.
        Dim testo As String = Nothing
        ' A Windows Forms timer ticks on the UI thread, so it fires while the modal loop of the
        ' message box opened by the action is running. It checks for the box every 200 ms.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim m = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType.Name.Contains("MessageBox"))
                               If m Is Nothing Then Exit Sub
                               t.Stop()
                               ' The text is read by reflection from the box's private field
                               ' msgbox_text. If the field is not found, the null-conditional
                               ' gives Nothing and Convert.ToString turns that into an empty
                               ' string.
                               testo = Convert.ToString(m.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(m))
                               ' Closing the box ends its modal loop, so the action below can
                               ' return.
                               m.Close()
                           End Sub
        t.Start()
        azione()
        t.Dispose()
        Return testo
    End Function

    Private Shared Function IdArticolo(codice As String) As Long
        Return CLng(PrimoCampoPrimoRecord("select id from magazz where codice='" & codice & "'"))
    End Function

    <Fact>
    Public Sub ModificaSchedaArticoloCercaEApreLaScheda()
        ' LeggiModale gets the click that opens the search form and a function run on that form.
        ' The result here is the id text of the FrmArticolo opened from the search.
        Dim menu As New frmmenu
        Dim id = AnagraficaTests.LeggiModale(Of frmarticoloricerca)(Sub() menu.ModificaSchedaArticoloToolStripMenuItem.PerformClick(),
            Function(f)
                f.ricerca.Text = "MENUTEST1"
                Clic(f.btn_cerca)
                Assert.Equal(1, f.griglia.RowCount)
                Return AnagraficaTests.LeggiModale(Of FrmArticolo)(Sub() Clic(f.btn_scheda), Function(a) a.id.Text)
            End Function)
        menu.Dispose()
        Assert.Equal(CStr(IdArticolo("MENUTEST1")), id)
    End Sub

    <Fact>
    Public Sub VolantinoStampaIlPdfDegliArticoli()
        ' File.Delete does not throw on a missing file. Deleting first makes sure the checked PDF
        ' was written by this run.
        Dim pdf = Path.Combine(Path.GetTempPath, "volantino_test.pdf")
        File.Delete(pdf)
        Dim menu As New frmmenu
        Dim righe = AnagraficaTests.LeggiModale(Of FrmVolantino)(Sub() menu.VolantinoToolStripMenuItem.PerformClick(),
            Function(f)
                ' Both fixture descriptions contain MENU, and the test expects both articles in
                ' the grid.
                f.ricerca.Text = "MENU"
                Clic(f.btn_cerca)
                f.titolo.Text = "OFFERTE"
                f.nomefile.Text = pdf
                ' The print click shows a message box. Messaggio closes it so the call returns,
                ' and its text is ignored.
                Messaggio(Sub() Clic(f.btn_stampa))
                Return f.griglia.RowCount
            End Function)
        menu.Dispose()
        Assert.Equal(2, righe)
        ' Only the %PDF header is checked; a file shorter than four characters makes Substring
        ' throw.
        Assert.StartsWith("%PDF", File.ReadAllText(pdf).Substring(0, 4))
    End Sub

    <Fact>
    Public Sub RegistroFitofarmaciElencaIMovimenti()
        ' Deleting MENU/1 first lets Single find exactly one row even after a failed run left one
        ' behind.
        Conn.Execute("delete from registrocaricoscaricofitofarmaci where numerodocumento='MENU/1'")
        Conn.Execute("insert into registrocaricoscaricofitofarmaci (idarticolo, datacaricoscarico, tipomov, numerodocumento, quantitacarico) values (" & IdArticolo("MENUTEST1") & ", curdate(), '2', 'MENU/1', 5)")
        Dim menu As New frmmenu
        Dim codice = AnagraficaTests.LeggiModale(Of frmFitosanitariregistro)(Sub() menu.ToolStripMenuItem69.PerformClick(),
            Function(f) f.griglia.Rows.Cast(Of DataGridViewRow).Single(Function(r) Convert.ToString(r.Cells("numerodocumento").Value) = "MENU/1").Cells("codice").Value)
        menu.Dispose()
        Conn.Execute("delete from registrocaricoscaricofitofarmaci where numerodocumento='MENU/1'")
        Assert.Equal("MENUTEST1", codice)
    End Sub

    <Fact>
    Public Sub RicettaAggiungeIComponenti()
        Dim f As New frmricetta
        f.Show()
        f.codice.Text = "MENUTEST1"
        ' OnLeave is protected, so reflection calls it on the codice control to raise Leave
        ' without any real focus change.
        f.GetType().GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.codice, {EventArgs.Empty})
        f.componente.Text = "MENUTEST2"
        f.quantita.Text = "2"
        Clic(f.btn_aggiungi)
        Assert.Equal(1, f.griglia.RowCount)
        ' Two of MENUTEST2 at cost 1.5 give 2 × 1.5 = 3, shown with two decimals.
        Assert.Equal("Costo totale " & Format(3D, "0.00"), f.costototale.Text)
        Assert.Equal(2D, CDec(PrimoCampoPrimoRecord("select quantità from composti where idarticolo=" & IdArticolo("MENUTEST1"))))
        Clic(f.btn_elimina)
        Assert.Equal(0, f.griglia.RowCount)
        f.Close()
    End Sub

    <Fact>
    Public Sub TestEcrInviaLoScontrinoAlRegistratore()
        ' Port 0 lets the system pick a free port, which is read back so the ECR settings can
        ' point at it.
        Dim ascolto As New TcpListener(IPAddress.Loopback, 0)
        ascolto.Start()
        Dim porta = CType(ascolto.LocalEndpoint, IPEndPoint).Port
        ' Accepts one connection. ReadToEnd returns only when the sender closes it.
        Dim ricevuto As New System.Threading.Tasks.Task(Of String)(Function()
                                                                       Using c = ascolto.AcceptTcpClient(), r As New StreamReader(c.GetStream)
                                                                           Return r.ReadToEnd
                                                                       End Using
                                                                   End Function)
        ricevuto.Start()
        Conn.Execute("update parametriperpc set seriale=0, ethernet=1, ipaddressecr='127.0.0.1', portaecr=" & porta & " where identificativopc=" & IdentificativoPc)
        Try
            Dim menu As New frmmenu
            Dim comandi = AnagraficaTests.LeggiModale(Of frmTestECR)(Sub() menu.TestEcrXOnXoffToolStripMenuItem.PerformClick(),
                Function(f)
                    Clic(f.btn_invia)
                    Return f.comandi.Text
                End Function)
            menu.Dispose()
            Assert.True(ricevuto.Wait(5000))
            Assert.Contains("PROVA ECR", ricevuto.Result)
            Assert.Contains("PROVA ECR", comandi)
        Finally
            ' Runs even after a failed assertion. Stopping the listener also makes a still pending
            ' AcceptTcpClient throw inside the task.
            Conn.Execute("update parametriperpc set ethernet=0, ipaddressecr='' where identificativopc=" & IdentificativoPc)
            ascolto.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub FunzioniPdfCreaIlPdfDalTesto()
        Dim pdf = Path.Combine(Path.GetTempPath, "appunti_test.pdf")
        File.Delete(pdf)
        Dim menu As New frmmenu
        Dim avviso = AnagraficaTests.LeggiModale(Of frmCreaPDFDaClipBoard)(Sub() menu.ToolStripMenuItem90.PerformClick(),
            Function(f)
                f.testo.Text = "Testo incollato" & vbCrLf & "seconda riga"
                f.nomefile.Text = pdf
                Return Messaggio(Sub() Clic(f.btn_creapdf))
            End Function)
        menu.Dispose()
        Assert.Contains(pdf, avviso)
        Assert.StartsWith("%PDF", File.ReadAllText(pdf).Substring(0, 4))
    End Sub

    <Fact>
    Public Sub SchedaRiparazioneNuovaCompareNellaLista()
        Conn.Execute("delete from riparazioni where riferimento='MENU RIPARAZIONE'")
        Dim l As New Frmriparazionelista
        l.Show()
        AnagraficaTests.LeggiModale(Of Frmriparazione)(Sub() Clic(l.Button3),
            Function(f)
                f.riferimento.Text = "MENU RIPARAZIONE"
                f.datariparazione.Text = Format(Today, "dd/MM/yy")
                Clic(f.btn_salva)
                Return Nothing
            End Function)
        Dim riga = l.griglia.Rows.Cast(Of DataGridViewRow).Single(Function(r) Convert.ToString(r.Cells("Riferimento").Value) = "MENU RIPARAZIONE")
        ' The cell must hold the string in the culture's short date format. Assert.Equal compares
        ' as Object here, so a Date value would not match.
        Assert.Equal(Format(Today, "d"), riga.Cells("datariparazione").Value)
        l.Close()
        ' This cleanup is not in a Finally block. After a failure, the delete at the start of the
        ' next run removes the leftover row.
        Conn.Execute("delete from riparazioni where riferimento='MENU RIPARAZIONE'")
    End Sub
End Class
