Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Colonne delle griglie cercate per nome: Mono le trova solo con le maiuscole esatte.
''' Articoli COLTEST* sul database di prova.
''' </summary>
Public Class ColonneTests

    ''' <summary>
    ''' Each test starts from the same state. The it-IT culture makes the expected strings use a
    ''' decimal comma ("2,00"). The sottocassa and magazzino values are set by hand. The two COLTEST
    ''' articles are recreated with known stock and prices.
    ''' </summary>
    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        Sottocassan = 1 ' come dopo il login
        SottocassaCn = 1
        MagazzinoMain = 1
        ' Deleting before inserting lets the constructor run again without duplicating the COLTEST
        ' codes.
        Conn.Execute("delete from magazz where codice like 'COLTEST%'")
        Conn.Execute("insert into magazz (codice,descrizione,um1,esistenza1,costo,prezzo1) values ('COLTEST1','COLTEST OLIO','PZ',4,2.5,5), ('COLTEST2','COLTEST ACETO','PZ',3,1,2)")
    End Sub

    ' Esegue l'azione che apre la finestra dei file del form e vi sceglie il file dato.
    Private Shared Sub ConFile(dialogo As FileDialog, percorso As String, azione As Action)
        ' Reads a non-public instance field of FileDialog by name through reflection. If the
        ' running dialog has no field with that name, GetField returns Nothing and the GetValue
        ' call throws.
        Dim campo = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialogo)
        Dim bottone = CType(campo("openSaveButton"), Button)
        ' The Windows Forms timer ticks on the UI thread, so it keeps running inside the modal
        ' loop that azione starts when it shows the dialog.
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   ' Until the dialog's form exists and is visible, the tick does
                                   ' nothing, so the path is never typed into a form that is not
                                   ' yet shown.
                                   If bottone.FindForm() Is Nothing OrElse Not bottone.FindForm().Visible Then Exit Sub
                                   CType(campo("fileNameComboBox"), ComboBox).Text = percorso
                                   ' The click confirms the dialog with the typed path. This ends
                                   ' its modal loop, so azione can go on and return.
                                   bottone.PerformClick()
                               End Sub
        timer.Start()
        Try
            azione()
        Finally
            ' Disposing in Finally stops the timer even when azione throws, so it cannot click in
            ' a later dialog.
            timer.Dispose()
        End Try
    End Sub

    ' Scarico: la ricerca per descrizione elenca gli articoli trovati con il loro prezzo (Prezzo 2 non gestito).
    <Fact>
    Public Sub RicercaPerDescrizioneNellaListaDiVendita()
        Dim menu As New frmmenu
        Dim righe As New List(Of String)
        ConMaschera(Of frmArticoloscarico)(
            Sub() menu.ScaricoToolStripMenuItem.PerformClick(),
            Sub(s)
                s.Chiave.Text = "COLTEST"
                ConMaschera(Of frmArticoloLista)(
                    Sub() Clic(s.ricerca),
                    Sub(l)
                        For Each r As DataGridViewRow In l.griglia.Rows
                            ' Each row becomes "descrizione prezzo1 prezzo2-visible", for example
                            ' "COLTEST ACETO 2,00 False". The column names must match the grid's
                            ' own names exactly.
                            righe.Add(r.Cells("descrizione").Value & " " & r.Cells("prezzo1").Value & " " & l.griglia.Columns("prezzo2").Visible)
                        Next
                    End Sub)
            End Sub)
        menu.Dispose()
        ' The expectation fixes both the order (ACETO before OLIO) and the it-IT formatting of the
        ' prices.
        Assert.Equal({"COLTEST ACETO 2,00 False", "COLTEST OLIO 5,00 False"}, righe.ToArray())
    End Sub

    ' Inventario > Utility > Aggiorna schede articoli da file Excel: aggiorna il prezzo e ne elenca il cambio.
    <Fact>
    Public Sub AggiornaSchedeArticoliDaFileExcel()
        ' Without the user's empty new row, the exported sheet holds only the one data row.
        Dim griglia As New DataGridView With {.AllowUserToAddRows = False}
        For Each c In {"CODICE", "DESCRIZIONE", "PREZZO1"}
            ' Column names are lower case and header texts upper case.
            griglia.Columns.Add(c.ToLower, c)
        Next
        griglia.Rows.Add("COLTEST1", "COLTEST OLIO", 7.5D)
        Dim nome = Path.Combine(Path.GetTempPath(), "colonne-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Call New ClassiVarie().EsportaExcel(griglia, nome)

        Dim menu As New frmmenu
        Dim cambi As New List(Of String)
        ConMaschera(Of FrmInventario)(
            Sub() menu.ToolStripButton7.PerformClick(),
            Sub(inv)
                ' ConFile picks the temp file in the inventory's OpenFileDialog1 when
                ' ToolStripMenuItem5 opens it, while ConMessaggi answers Yes to the message boxes
                ' raised during the import. The FrmElenco that lists the changes is then read.
                ConMaschera(Of FrmElenco)(
                    Sub() ConMessaggi(Sub() ConFile(inv.OpenFileDialog1, nome, Sub() inv.ToolStripMenuItem5.PerformClick()), DialogResult.Yes),
                    Sub(el)
                        For Each r As DataGridViewRow In el.griglia.Rows
                            ' The change list names its columns "Codice", "Prezzo prima" and
                            ' "Prezzo dopo", spaces included.
                            cambi.Add(r.Cells("Codice").Value & " " & r.Cells("Prezzo prima").Value & " " & r.Cells("Prezzo dopo").Value)
                        Next
                    End Sub)
            End Sub)
        menu.Dispose()
        ' The file is removed before the asserts, so a failing assert does not leave it in the
        ' temp folder.
        File.Delete(nome)
        ' 5,00 is prezzo1 inserted by the constructor, and 7,50 comes from the Excel row.
        Assert.Equal({"COLTEST1 5,00 7,50"}, cambi.ToArray())
        Assert.Equal(7.5D, CDec(Valore("select prezzo1 from magazz where codice='COLTEST1'")))
    End Sub
End Class
