Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Comandi di menu della lista di scarico, aperta come fa il programma: frmmenu,
''' Scarico-Emissione doc., la lista, il comando. Articolo SCMTEST1, causale 90011.
''' </summary>
Public Class ScaricoMenuTests

    ''' <summary>
    ''' Sets up the menu tests. Cause 90011 is an unload from warehouse 1 with sign −1, and SCMTEST1
    ''' has stock 10, price 5 and cost 3. The list of this cash gets one row of 2 × 5, a total of
    ''' 10, which later totals build on.
    ''' </summary>
    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
        TipoUtente = 1
        Sottocassan = 1
        SottocassaCn = 1
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        Conn.Execute("delete from storico where codice like 'SCMTEST%'")
        ' Barcodes starting 800900 are removed because
        ' CopiaListaConMultiBarcodeUnaRigaPerCodiceABarre adds 8009002 to the article.
        Conn.Execute("delete from articolibarre where codicebarre like '800900%'")
        Conn.Execute("delete from magazz where codice like 'SCMTEST%'")
        Conn.Execute("delete from causalimovimenti where id=90011")
        Conn.Execute("insert into causalimovimenti (id, descrizione, tipomovimento, magazzino1, segno1) values (90011, 'VENDITA', 'S', 1, -1)")
        Conn.Execute("insert into magazz (codice, descrizione, codicebarre, um1, esistenza1, prezzo1, costo) values ('SCMTEST1', 'ARTICOLO MENU', '8009001', 'PZ', 10, 5, 3)")
        ' This row is the fixed input of most tests here. Duplicating it gives 20, setting its
        ' quantity to zero gives 0, and setting it to one gives 5.
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, aliquota, costo, taglia, lotto) values (1," & Cassan & ",1," & IdArticolo() & ",'SCMTEST1','ARTICOLO MENU','PZ',2,5,0,3,'','')")
    End Sub

    Private Shared Function IdArticolo() As Integer
        ' The id is read again each time because the constructor re-inserts SCMTEST1 and its id
        ' changes.
        Return CInt(PrimoCampoPrimoRecord("select id from magazz where codice='SCMTEST1'"))
    End Function

    ''' <summary>
    ''' This count reads the vendite table of this cash and subcash 1, not the grid, so it also
    ''' checks what the list saved.
    ''' </summary>
    Private Shared Function RigheInLista() As Integer
        Return CInt(PrimoCampoPrimoRecord("select count(*) from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=1"))
    End Function

    ' Esegue l'azione rispondendo a InputBox con testo e ai messaggi con Sì/OK.
    Private Shared Sub ConRisposta(testo As String, azione As Action)
        ' This version answers every visible form except the list and the menu, whether modal or
        ' not. A message box gets Yes; any other form with an accept button gets testo in its
        ' first TextBox.
        Dim t As New Timer With {.Interval = 150}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).ToList
                                   If Not f.Visible OrElse TypeOf f Is frmArticoloscarico OrElse TypeOf f Is frmmenu Then Continue For
                                   If f.GetType.Name.Contains("MessageBox") Then
                                       f.DialogResult = DialogResult.Yes
                                   ElseIf f.AcceptButton IsNot Nothing Then
                                       Dim casella = f.Controls.OfType(Of TextBox).FirstOrDefault
                                       If casella IsNot Nothing Then casella.Text = testo
                                       f.AcceptButton.PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            azione()
        Finally
            t.Dispose()
        End Try
    End Sub

    ' Esegue l'azione che apre la finestra file (Mono) della lista e vi sceglie il percorso.
    Private Shared Sub SuFile(dialogo As FileDialog, percorso As String, azione As Action)
        Dim campo = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialogo)
        Dim bottone = CType(campo("openSaveButton"), Button)
        Dim nome = CType(campo("fileNameComboBox"), ComboBox)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).ToList
                                   If f.Visible AndAlso f.GetType.Name.Contains("MessageBox") Then f.DialogResult = DialogResult.OK
                               Next
                               ' FindForm returns Nothing until the dialog's form exists, and the
                               ' Visible check keeps the click from firing before the dialog is on
                               ' screen.
                               If bottone.FindForm() IsNot Nothing AndAlso bottone.FindForm().Visible Then
                                   nome.Text = percorso
                                   bottone.PerformClick()
                               End If
                           End Sub
        t.Start()
        azione()
        t.Dispose()
    End Sub

    <Fact>
    Public Sub InserisciInDocumentoApreIlDocumentoDelTipoConLeRighe()
        Dim tipi As New List(Of String)
        Dim righe As New List(Of Integer)
        Dim numero As String = ""
        Dim tipoOrdine As String = ""
        DallaLista(Sub(f)
                       For Each voce In {f.ToolStripMenuItem55, f.ToolStripMenuItem56, f.ToolStripMenuItem18, f.ToolStripMenuItem48}
                           ConMaschera(Of frmfattura)(Sub() voce.PerformClick(),
                               Sub(d)
                                   tipi.Add(FlagProvenienza)
                                   righe.Add(d.venditaDaGestires.Count)
                                   ' The number is kept only for the pro-forma, whose numbering
                                   ' starts at 1 in a new database.
                                   If FlagProvenienza = "PRO-FORMA" Then numero = d.Nfattura.Text
                               End Sub)
                       Next
                       ConMaschera(Of frmBolletta)(Sub() f.ToolStripMenuItem57.PerformClick(), Sub(b) righe.Add(b.venditaDaGestires.Count))
                       ' FlagProvenienza is read after frmBolletta has closed. Its value still
                       ' holds BOLLETTA, which the expected list relies on.
                       tipi.Add(FlagProvenienza)
                       ConMaschera(Of FrmOrdine)(Sub() f.ToolStripMenuItem8.PerformClick(), Sub(o) tipoOrdine = o.tipo.Text)
                   End Sub)
        Assert.Equal({"IMMEDIATA", "DDT", "PRO-FORMA", "RICEVUTAFISCALE", "BOLLETTA"}, tipi)
        Assert.Equal({1, 1, 1, 1, 1}, righe)
        ' la numerazione Pro-Forma del database nuovo
        Assert.Equal("1", numero)
        Assert.Equal("4", tipoOrdine)
    End Sub

    <Fact>
    Public Sub CopiaEIncollaListaAggiungeLeRighe()
        Dim appunti As String = ""
        DallaLista(Sub(f)
                       f.ToolStripMenuItem13.PerformClick()
                       f.ToolStripMenuItem14.PerformClick()
                       Assert.Equal(2, f.griglia.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
                       Assert.Equal(Format(20D, SFormato), f.Totaleeuro.Text)
                       f.ToolStripMenuItem54.PerformClick()
                       appunti = Clipboard.GetText
                   End Sub)
        Assert.Equal(2, RigheInLista())
        ' Copia per Excel: intestazione e due righe separate da tabulazioni
        Dim righe = appunti.Replace(vbCr, "").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(3, righe.Length)
        Assert.Contains("SCMTEST1" & vbTab & "ARTICOLO MENU", righe(1))
    End Sub

    <Fact>
    Public Sub CopiaListaConMultiBarcodeUnaRigaPerCodiceABarre()
        Conn.Execute("insert into articolibarre (idarticolo, codicebarre) values (" & IdArticolo() & ", '8009002')")
        Dim appunti As String = ""
        DallaLista(Sub(f)
                       f.ToolStripMenuItem47.PerformClick()
                       appunti = Clipboard.GetText
                   End Sub)
        Assert.Contains("SCMTEST1" & vbTab & "8009001" & vbTab, appunti)
        Assert.Contains("SCMTEST1" & vbTab & "8009002" & vbTab, appunti)
    End Sub

    <Fact>
    Public Sub SalvaELeggiListaJsonECsv()
        Dim json = Path.Combine(Path.GetTempPath(), "scmtest_lista.json")
        Dim csv = Path.Combine(Path.GetTempPath(), "scmtest_lista.csv")
        For Each p In {json, csv}
            If File.Exists(p) Then File.Delete(p)
        Next
        DallaLista(Sub(f)
                       SuFile(f.SaveFileDialog1, json, Sub() f.ToolStripMenuItem21.PerformClick())
                       SuFile(f.SaveFileDialog1, csv, Sub() f.ToolStripMenuItem58.PerformClick())
                       ' The rows are removed between saving and loading, so the rows counted
                       ' afterwards come only from the two files.
                       Conn.Execute("delete from vendite where cassan=" & Cassan)
                       SuFile(f.OpenFileDialog1, json, Sub() f.ToolStripMenuItem23.PerformClick())
                       SuFile(f.OpenFileDialog1, csv, Sub() f.ToolStripMenuItem59.PerformClick())
                       Assert.Equal(Format(20D, SFormato), f.Totaleeuro.Text)
                   End Sub)
        Assert.True(File.ReadAllLines(csv)(1).StartsWith("SCMTEST1;ARTICOLO MENU;PZ;2;5"))
        Assert.Equal(2, RigheInLista())
        ' la riga letta dal CSV ritrova l'articolo dal codice
        Assert.Equal(0, CInt(PrimoCampoPrimoRecord("select count(*) from vendite where cassan=" & Cassan & " and idarticolo<>" & IdArticolo())))
    End Sub

    <Fact>
    Public Sub QuantitaAZeroEAUnoECodiceIva()
        Conn.Execute("delete from tab_iva where codice=91")
        Conn.Execute("insert into tab_iva (codice, descrizione, aliquota) values (91, 'IVA 10', 10)")
        Dim zero, uno As String
        DallaLista(Sub(f)
                       ConRisposta("", Sub() f.ToolStripMenuItem25.PerformClick())
                       zero = f.Totaleeuro.Text
                       ConRisposta("", Sub() f.ToolStripMenuItem27.PerformClick())
                       uno = f.Totaleeuro.Text
                       ConRisposta("91", Sub() f.ToolStripMenuItem5.PerformClick())
                       ' un codice che la tabella non ha non cambia nulla
                       ConRisposta("77", Sub() f.ToolStripMenuItem5.PerformClick())
                   End Sub)
        Assert.Equal(Format(0D, SFormato), zero)
        Assert.Equal(Format(5D, SFormato), uno)
        Assert.Equal(1D, CDec(PrimoCampoPrimoRecord("select `quantità` from vendite where cassan=" & Cassan)))
        Assert.Equal(91, CInt(PrimoCampoPrimoRecord("select aliquota from vendite where cassan=" & Cassan)))
    End Sub

    <Fact>
    Public Sub RiepilogoArticoliSommaLeRigheDelloStessoArticolo()
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, aliquota, taglia) values (1," & Cassan & ",1," & IdArticolo() & ",'SCMTEST1','ARTICOLO MENU','PZ',3,5,0,'')")
        Dim righe As Integer
        Dim quantita, totale As String
        DallaLista(Sub(f)
                       ConMaschera(Of FrmElenco)(Sub() f.ToolStripMenuItem26.PerformClick(),
                           Sub(el)
                               righe = el.griglia.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
                               quantita = el.griglia.Rows(0).Cells("quantita").Value
                               totale = el.griglia.Rows(0).Cells("totale").Value
                           End Sub)
                   End Sub)
        Assert.Equal(1, righe)
        Assert.Equal("5", quantita)
        Assert.Equal(Format(25D, SFormato), totale)
    End Sub

    <Fact>
    Public Sub ScaricoF12SenzaScontrinoEImportDaNumeroOperazione()
        Dim senzaScontrino As Boolean
        DallaLista(Sub(f)
                       ConMaschera(Of FrmArticoloScaricoUscita)(Sub() f.ToolStripMenuItem7.PerformClick(),
                           Sub(u)
                               senzaScontrino = u.NoScontrino
                               u.codmovimento.Text = "90011"
                               Clic(u.btn_scarico)
                           End Sub)
                   End Sub)
        Assert.True(senzaScontrino)
        Assert.Equal(8D, CDec(PrimoCampoPrimoRecord("select esistenza1 from magazz where codice='SCMTEST1'")))
        Assert.Equal(0, RigheInLista())
        ' Import da num. operazione: le righe dello scarico di oggi con quel numero tornano in lista
        Dim numero = CInt(PrimoCampoPrimoRecord("select noperazione from storico where codice='SCMTEST1'"))
        DallaLista(Sub(f) ConRisposta(CStr(numero), Sub() f.ToolStripMenuItem22.PerformClick()))
        Assert.Equal(2D, CDec(PrimoCampoPrimoRecord("select `quantità` from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=1 and idarticolo=" & IdArticolo())))
    End Sub

    <Fact>
    Public Sub TrasferisciListaInAcquisti()
        DallaLista(Sub(f) ConRisposta("", Sub() f.ToolStripMenuItem17.PerformClick()))
        Assert.Equal(0, RigheInLista())
        Assert.Equal(2D, CDec(PrimoCampoPrimoRecord("select `quantità` from vendite where tipooperazione=2 and cassan=" & Cassan & " and sottocassan=" & SottocassaCn)))
    End Sub

    <Fact>
    Public Sub SelezioneArticoliRapidaApreLaListaDegliArticoli()
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1) values ('SCMTEST2', 'ARTICOLO MENU DUE', 'PZ', 1, 7)")
        Dim codici As New List(Of String)
        DallaLista(Sub(f)
                       ConMaschera(Of frmArticoloLista)(Sub() f.ToolStripMenuItem15.PerformClick(),
                           Sub(l) codici = l.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells("codice").Value)).ToList)
                   End Sub)
        Assert.Contains("SCMTEST1", codici)
        Assert.Contains("SCMTEST2", codici)
    End Sub

    ' Stampa testo su ST-F11: una testata più larga dei 70 mm va a capo e si stampa tutta (qui
    ' nessuna stampante: la pagina si disegna su una bitmap col gestore PrintPage della lista).
    <Fact>
    Public Sub StampaTestoSuSTF11StampaTuttaLaTestataCheVaACapo()
        ' The print routine reads its files from an f11 folder next to the program assembly, so
        ' the test creates that folder and its files there.
        Dim cartella = Path.Combine(Path.GetDirectoryName(GetType(frmLogin).Assembly.Location), "f11")
        ' il logo lo apre anche libgdiplus, che legge il percorso con le barre rovesciate così com'è
        Dim logo = cartella.Substring(0, cartella.Length - 4) & "\f11\logot.bmp"
        Directory.CreateDirectory(cartella)
        Using bmp As New Drawing.Bitmap(10, 10)
            ' The logo is plain white, so it adds no dark pixels and every counted band comes from
            ' text.
            Drawing.Graphics.FromImage(bmp).Clear(Drawing.Color.White)
            bmp.Save(logo, Drawing.Imaging.ImageFormat.Bmp)
            bmp.Save(Path.Combine(cartella, "logot.bmp"), Drawing.Imaging.ImageFormat.Bmp)
        End Using
        File.WriteAllLines(Path.Combine(cartella, "parametrinf.txt"), {"10", "10"})
        ' The header is 16 copies of the same word on one line, wider than the print width, so the
        ' printer must wrap it.
        File.WriteAllText(Path.Combine(cartella, "testata.txt"), String.Join(" ", Enumerable.Repeat("NEGOZIO", 16)) & vbCrLf)
        File.WriteAllText(Path.Combine(cartella, "messaggiopromozionef11.txt"), "")
        Dim righe As Integer
        DallaLista(Sub(f)
                       Using bmp As New Drawing.Bitmap(400, 600), g = Drawing.Graphics.FromImage(bmp)
                           g.Clear(Drawing.Color.White)
                           Dim pe As New Drawing.Printing.PrintPageEventArgs(g, New Drawing.Rectangle(0, 0, 400, 600), New Drawing.Rectangle(0, 0, 400, 600), Nothing)
                           ' OnPrintPage is protected, so it is invoked by reflection on the
                           ' list's PrintDocumentSTf11. The list's PrintPage handler then draws on
                           ' the bitmap's Graphics instead of a printer.
                           GetType(Drawing.Printing.PrintDocument).GetMethod("OnPrintPage", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.PrintDocumentSTf11, {pe})
                           ' le righe stampate: le fasce di righe di pixel con inchiostro
                           Dim prima As Boolean = False
                           For y = 0 To bmp.Height - 1
                               ' A pixel row counts as ink if any pixel has a red channel below
                               ' 128.
                               Dim inchiostro = Enumerable.Range(0, bmp.Width).Any(Function(x) bmp.GetPixel(x, y).R < 128)
                               ' A printed line is counted at each change from a blank pixel row
                               ' to an inked one. For example, ink in rows 10–20 and 30–40 counts
                               ' 2.
                               If inchiostro AndAlso Not prima Then righe += 1
                               prima = inchiostro
                           Next
                       End Using
                   End Sub)
        Directory.Delete(cartella, True)
        ' The backslash-named logo lies outside the deleted folder, so it is removed separately
        ' with rm.
        Diagnostics.Process.Start("rm", "-f """ & logo & """").WaitForExit()
        ' 16 parole in 70 mm al corpo 10: almeno quattro righe, non la sola prima
        Assert.True(righe >= 4, righe & " righe")
    End Sub
End Class
