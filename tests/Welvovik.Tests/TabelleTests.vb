Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Tabelle, parametri, utenti e accessi sul database di prova in modalità demo.
''' </summary>
Public Class TabelleTests

    ''' <summary>
    ''' Each test starts from a freshly opened test archive and reloaded parameters.
    ''' </summary>
    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
    End Sub

    ''' <summary>
    ''' Esegue l'azione rispondendo ai messaggi (MsgBox) che apre con la risposta data; restituisce
    ''' quanti messaggi sono stati chiusi.
    ''' </summary>
    Private Shared Function ConMessaggi(azione As Action, Optional risposta As DialogResult = DialogResult.OK) As Integer
        ' The lambda captures this counter, so the value returned after the action includes every
        ' box closed on every tick.
        Dim chiusi As Integer = 0
        ' A Windows Forms timer ticks on the UI thread, and a modal MessageBox runs its own
        ' message loop. The tick therefore fires while the action is blocked inside the box.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).ToList
                                   ' Only modal forms whose type name contains MessageBox are
                                   ' answered, and any other dialog the action opens stays open.
                                   If f.Modal AndAlso f.GetType.Name.Contains("MessageBox") Then
                                       chiusi += 1
                                       ' Setting DialogResult on a modal form closes it and
                                       ' returns that answer to the code that showed it. For
                                       ' example, Yes makes a confirmation proceed.
                                       f.DialogResult = risposta
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            azione()
        Finally
            ' The timer is disposed in Finally, so it stops even when the action throws, as the
            ' zip test expects an exception to pass through here.
            t.Dispose()
        End Try
        Return chiusi
    End Function

    <Fact>
    Public Sub ParametriSalvaGeneraliPerPcEParametriB()
        Dim f As New FrmParametri
        ' Show runs the form's loading code, and zero closed boxes means loading the parameters
        ' raised no message.
        Assert.Equal(0, ConMessaggi(Sub() f.Show()))
        Assert.Equal(6, f.TabControl1.TabPages.Count)
        f.ragionesoc.Text = "DITTA PROVA PARAMETRI"
        f.escuscita.Checked = True
        f.portaecr.Text = "9100"
        f.smssender.Text = "Mittente Prova"
        f.ChiudiTuttiIWelvovik.Checked = True
        ' Closing the form is what saves it. The assertions below read the values back from
        ' parametrigenerali, from the parametriperpc row of this PC and from the JSON columns.
        f.BTN_CHIUDI.PerformClick()

        Assert.Equal("DITTA PROVA PARAMETRI", Valore("select ragionesoc from parametrigenerali order by id limit 1").ToString)
        Assert.True(CBool(Valore("select escuscita from parametrigenerali order by id limit 1")))
        ' The portaecr value is per workstation, so it is read from the row keyed by
        ' IdentificativoPc, not from the general parameters.
        Assert.Equal("9100", Valore("select portaecr from parametriperpc where identificativopc=" & IdentificativoPc).ToString)
        ' ParametriPerPCB is stored as a JSON object, hence the leading brace.
        Assert.StartsWith("{", Valore("select ParametriPerPCB from parametriperpc where identificativopc=" & IdentificativoPc).ToString)
        ' The smssender value has no column of its own and is checked inside the ParametriB text.
        Assert.Contains("Mittente Prova", Valore("select ParametriB from parametrigenerali order by id limit 1").ToString)
        ' The in-memory ParametriObjB is updated as well as the database.
        Assert.True(ParametriObjB.ChiudiTuttiIWelvovik)

        ' Riaperta, la maschera mostra i valori salvati
        Dim g As New FrmParametri
        ' A second instance loads from the database, so these checks prove the round trip and do
        ' not just read the first form's controls.
        Assert.Equal(0, ConMessaggi(Sub() g.Show()))
        Assert.Equal("DITTA PROVA PARAMETRI", g.ragionesoc.Text)
        Assert.True(g.escuscita.Checked)
        Assert.Equal("9100", g.portaecr.Text)
        Assert.Equal("Mittente Prova", g.smssender.Text)
        g.Close()
    End Sub

    <Fact>
    Public Sub NuovaPostazioneRiceveLaSuaRigaDiParametriPerPc()
        ' This removes the row keyed by Cassan, so CaricaParametri has to create one. The next
        ' assertion then ties ParametriPerPCObj to the row found by IdentificativoPc.
        Conn.Execute("delete from parametriperpc where identificativopc=" & Cassan)
        CaricaParametri()
        Assert.NotNull(ParametriPerPCObj)
        Assert.Equal(ParametriPerPCObj.id, CInt(Valore("select id from parametriperpc where identificativopc=" & IdentificativoPc)))
        Dim f As New FrmParametri
        ' The form must also open without messages on the newly created row.
        Assert.Equal(0, ConMessaggi(Sub() f.Show()))
        f.Close()
    End Sub

    <Fact>
    Public Sub ParametriPredefinitiRiempionoIlTestoJsonVuoto()
        Dim f As New FrmParametri
        f.Show()
        f.TabControl1.SelectedTab = f.TabPage6
        ' An empty text is the case under test: Button23 must fill it with defaults that parse as
        ' valid JSON.
        f.ParametriTooEasyAPI.Text = ""
        f.Button23.PerformClick()
        Assert.True(Funzioni.JsonValido(f.ParametriTooEasyAPI.Text))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ProgressiviSalvaUnNuovoProgressivo()
        Dim f As New FrmProgressivi
        f.Show()
        f.tipo.Text = "PROVATABELLE"
        f.lettera.Text = "Z"
        f.Numero.Text = "41"
        ' Button2 saves the progressive, which is then looked up by the tipo and lettera pair.
        f.Button2.PerformClick()
        Assert.Equal(41, CInt(Valore("select numero from progressivi1 where tipo='PROVATABELLE' and lettera='Z'")))
        f.Close()
    End Sub

    <Fact>
    Public Sub PagamentoSalvaERilegge()
        Dim f As New frmpagamento
        f.Show()
        f.Codice.Text = "77"
        f.Descrizione.Text = "RIBA 30 GG PROVA"
        f.NRate.Text = "1"
        f.Codice_FE.Text = "MP12"
        f.btn_salva.PerformClick()
        ' The id found here is reused below to reload the record into the form.
        Dim id = Valore("select id from pagamento where codice=77 and descrizione='RIBA 30 GG PROVA'")
        Assert.NotNull(id)
        Assert.Equal("MP12", Valore("select codice_fe from pagamento where id=" & id).ToString)

        ' Il doppio clic sulla riga la rimette nella scheda
        f.Id.Text = id.ToString
        ' Writing the id into the Id box is what reloads the record, as the grid double click
        ' does.
        Assert.Equal("RIBA 30 GG PROVA", f.Descrizione.Text)
        Assert.Equal("MP12", f.Codice_FE.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub PagamentoSenzaDescrizioneNonSalva()
        Dim f As New frmpagamento
        f.Show()
        f.Codice.Text = "78"
        ' Without a description, saving must show exactly one message and insert nothing.
        Dim messaggi = ConMessaggi(Sub() f.btn_salva.PerformClick())
        Assert.Equal(1, messaggi)
        Assert.Null(Valore("select id from pagamento where codice=78"))
        f.Close()
    End Sub

    <Fact>
    Public Sub CodiceIvaSalvaAliquotaENatura()
        Dim f As New frmCodiceIva
        f.Show()
        f.Codice.Text = "95"
        f.Descrizione.Text = "ESENTE ART.10 PROVA"
        f.Aliquota.Text = "0"
        f.Natura.Text = "N4"
        f.OmaggioRivalsaIva.Checked = True
        f.btn_salva.PerformClick()
        Assert.Equal("N4", Valore("select natura from tab_iva where codice=95").ToString)
        ' OmaggioRivalsaIva is stored as a flag that CBool turns back into True.
        Assert.True(CBool(Valore("select OmaggioRivalsaIva from tab_iva where codice=95")))
        f.Close()
    End Sub

    <Fact>
    Public Sub CausaliMovimentoSalvaTipoESegni()
        Dim f As New frmCausaliMovimento
        f.Show()
        f.descrizione.Text = "RESO A FORNITORE PROVA"
        f.tipomovimento.Text = "RF"
        f.magazzino1.Text = "1"
        ' The sign is typed as text and must come back from causalimovimenti as the integer -1.
        f.segno1.Text = "-1"
        f.Btn_salva.PerformClick()
        Assert.Equal(-1, CInt(Valore("select segno1 from causalimovimenti where descrizione='RESO A FORNITORE PROVA'")))
        f.Close()
    End Sub

    <Fact>
    Public Sub TabelleVarieNomiMagazziniDaEditListeJson()
        Dim tabella As New Welvovik0.TabelleJson
        Dim lista As New List(Of String)
        ' The form edits the list it is given in place. Rows added to the grid are in lista after
        ' Close, and lista is then passed to TabelleJson.
        Dim f As New frmEditListeJson With {.lista = lista}
        f.Show()
        f.griglia.Rows.Add("Negozio")
        f.griglia.Rows.Add("Deposito")
        f.Close()
        tabella.SetNomeMagazzinos(lista)
        ' Grid order is kept as list order.
        Assert.Equal({"Negozio", "Deposito"}, tabella.GetListaNomeMagazzinos.ToArray)
    End Sub

    <Fact>
    Public Sub TabelleVarieBancheSalvaERilegge()
        Dim f As New frmBanche
        f.Show()
        f.Descrizione.Text = "BANCA DI PROVA TABELLE"
        f.btn_salva.PerformClick()
        Dim id = Valore("select id from tab_banche where descrizione='BANCA DI PROVA TABELLE'")
        Assert.NotNull(id)
        ' After saving, the form clears the description box.
        Assert.Equal("", f.Descrizione.Text)
        f.Id.Text = id.ToString
        Assert.Equal("BANCA DI PROVA TABELLE", f.Descrizione.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub BancheEliminaTogliedallaGrigliaLaBancaCaricata()
        Dim f As New frmBanche
        f.Show()
        ' Two banks are saved so that the loaded record, A, and the grid selection, B, can differ.
        f.Descrizione.Text = "BANCA ELIMINA A" : f.btn_salva.PerformClick()
        f.Descrizione.Text = "BANCA ELIMINA B" : f.btn_salva.PerformClick()
        ' A caricata (come dal doppio clic), poi un clic sulla riga di B
        f.Id.Text = Valore("select id from tab_banche where descrizione='BANCA ELIMINA A'").ToString
        ' Moving the current cell to B leaves the Id box still pointing at A.
        f.Griglia.CurrentCell = f.Griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("Descrizione").Value) = "BANCA ELIMINA B").Cells("Descrizione")
        ' Yes answers the delete confirmation. The deletion must target the bank loaded through Id
        ' (A), not the row selected in the grid (B).
        ConMessaggi(Sub() f.btn_elimina.PerformClick(), DialogResult.Yes)
        ' The descriptions are read before Close, while the grid still holds its rows.
        Dim righe = f.Griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Descrizione").Value)).ToList
        f.Close()
        Assert.DoesNotContain("BANCA ELIMINA A", righe)
        Assert.Contains("BANCA ELIMINA B", righe)
    End Sub

    <Fact>
    Public Sub TabelleVarieStringhePerVenditaSalva()
        Dim f As New frmStringhePerVendita
        f.Show()
        f.riga1.Text = "GRAZIE"
        f.Riga2.Text = "ARRIVEDERCI PROVA"
        f.btn_salva.PerformClick()
        ' riga1 is found through riga2, which is stored in the same stringapuntotel row.
        Assert.Equal("GRAZIE", Valore("select riga1 from stringapuntotel where riga2='ARRIVEDERCI PROVA'").ToString)
        f.Close()
    End Sub

    <Fact>
    Public Sub UtentiSalvaChiaveEPasswordCheIlLoginAccetta()
        Dim f As New frmUtenti
        f.Show()
        ' TickCount makes the user name differ between runs, so a repeated run does not reuse an
        ' existing user.
        f.Nomeutente.Text = "cassiere" & Environment.TickCount
        Dim nome = f.Nomeutente.Text
        f.tipo.Text = "2"
        ' Items 3 and 21 are zero-based, so checking them sets characters 4 and 22 of the
        ' 24-character key, which gives 000100000000000000000100.
        f.CheckedListBox1.SetItemChecked(3, True)
        f.CheckedListBox1.SetItemChecked(21, True)
        f.btn_salva.PerformClick()
        f.Close()

        Dim login As New frmLogin
        ' La password del nuovo utente è vuota (la casella è nascosta); la sceglie con Cambia password
        Assert.False(login.Accedi(nome, "sbagliata"))
        ' A new user logs in with an empty password, and the login loads tipo 2 and the key from
        ' the saved row.
        Assert.True(login.Accedi(nome, ""))
        Assert.Equal(2, TipoUtente)
        Assert.Equal("000100000000000000000100", glchiaveutente)
        ' Character 22 is the key the menu test below uses to gate the tables.
        Assert.Equal("1", Mid(glchiaveutente, 22, 1))
    End Sub

    <Fact>
    Public Sub CambioPasswordRichiedeLaVecchiaELaConferma()
        Conn.Execute("delete from nomiutenti where NomeUTENTE='provapwd'")
        ' The password is stored in the form the login compares against: RC4 of the text with
        ' Welvovik, passed through Rp.
        Conn.Execute("insert into nomiutenti (NomeUTENTE, password, tipo) values ('provapwd', '" & mylibreria.Rp(mylibreria.RC4("vecchia", "Welvovik")) & "', 2)")
        ' FrmCambioPassword acts on the user held in nomeutente.
        nomeutente = "provapwd"
        Dim f As New FrmCambioPassword
        f.Show()
        f.Vecchiapassword.Text = "vecchia"
        f.Nuovapassword.Text = "nuova"
        f.confermapassword.Text = "diversa"
        ' A confirmation that does not match must leave the old password working.
        ConMessaggi(Sub() f.Aggiorna.PerformClick())
        Assert.True(New frmLogin().Accedi("provapwd", "vecchia"))

        f.confermapassword.Text = "nuova"
        ' Once the confirmation matches, the new password replaces the old one.
        ConMessaggi(Sub() f.Aggiorna.PerformClick())
        Assert.True(New frmLogin().Accedi("provapwd", "nuova"))
        Assert.False(New frmLogin().Accedi("provapwd", "vecchia"))
    End Sub

    <Fact>
    Public Sub AccessiOperazioniElencaLeRegistrazioniFiltrate()
        ' An access record with its own operation type guarantees that at least one row matches
        ' the filter.
        Conn.Execute("insert into accessioperazioni (data, tipooperazione, destinatario, utente) values (curdate(), 'PROVAACCESSI', 'Cliente prova', 'admin')")
        Dim f As New frmaccessioperazioni
        f.Show()
        f.Tipooperazione.Text = "PROVAACCESSI"
        Dim righe As Integer = -1
        ' btn_verifica shows FrmElenco modally. The timer reads the grid from inside that loop and
        ' closes the form so the click can return.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim elenco = Application.OpenForms.OfType(Of FrmElenco).FirstOrDefault
                               If elenco Is Nothing Then Exit Sub
                               t.Stop()
                               ' The new-row placeholder is left out of the count.
                               righe = elenco.griglia.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
                               elenco.Close()
                           End Sub
        t.Start()
        f.btn_verifica.PerformClick()
        t.Dispose()
        Assert.True(righe >= 1)
        f.Close()
    End Sub

    <Fact>
    Public Sub AvanzateElencaLeTabelleDellArchivio()
        Dim f As New FrmAvanzate
        f.Show()
        ' Names are lowered, so the check does not depend on the casing the list shows.
        Assert.Contains("nomiutenti", f.Tabelle.Items.Cast(Of String).Select(Function(s) s.ToLower))
        f.Close()
    End Sub

    <Fact>
    Public Sub AvanzateGrigliaScriveNellArchivioIlCampoModificato()
        Conn.Execute("insert into tab_banche (descrizione) values ('BANCA PROVA AVANZATE')")
        Dim f As New frmAvanzateGriglia With {.mytabella = "tab_banche"}
        f.Show()
        Dim riga = f.griglia.Rows.Cast(Of DataGridViewRow).First(Function(r) "BANCA PROVA AVANZATE".Equals(r.Cells("descrizione").Value))
        f.griglia.CurrentCell = riga.Cells("descrizione")
        f.griglia.BeginEdit(True)
        f.griglia.EditingControl.Text = "BANCA MODIFICATA AVANZATE"
        ' EndEdit commits the cell, and that commit must update tab_banche. The id found under the
        ' new description must be the edited row's id, which proves an update and not an insert.
        f.griglia.EndEdit()
        Assert.Equal(riga.Cells("id").Value, Valore("select id from tab_banche where descrizione='BANCA MODIFICATA AVANZATE'"))
        f.Close()
    End Sub

    ' I campi scritti uno dopo l'altro nella riga nuova vanno in un solo record.
    <Fact>
    Public Sub AvanzateGrigliaUnaRigaNuovaScriveUnSoloRecord()
        Dim prima = CLng(Valore("select count(*) from tab_iva"))
        Dim f As New frmAvanzateGriglia With {.mytabella = "tab_iva"}
        f.Show()
        ' NewRowIndex is the placeholder row, so editing it creates the record.
        Dim riga = f.griglia.Rows(f.griglia.NewRowIndex)
        For Each campo In {"Codice", "Descrizione", "Aliquota"}
            f.griglia.CurrentCell = riga.Cells(campo)
            f.griglia.BeginEdit(True)
            ' Codice and Aliquota both receive 22, and Descrizione receives IVA AVANZATE.
            f.griglia.EditingControl.Text = If(campo = "Descrizione", "IVA AVANZATE", "22")
            f.griglia.EndEdit()
        Next
        f.Close()
        ' Three edits on the same new row must add one record, not three.
        Assert.Equal(prima + 1, CLng(Valore("select count(*) from tab_iva")))
        Assert.Equal(22D, CDec(Valore("select aliquota from tab_iva where descrizione='IVA AVANZATE'")))
    End Sub

    <Fact>
    Public Sub ParametriMySqlMostraLaConnessioneDelFile()
        Dim f As New frmparametriMySql
        f.Show()
        ' The expected values are those of the connection file used by the test archive.
        Assert.Equal("127.0.0.1", f.server.Text)
        Assert.Equal("welvovik_test", f.nomedatabase.Text)
        Assert.Equal("welvovik", f.nomeutente.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub MenuTabelleUtentiCausaliEAccessiApronoLeLoroMaschere()
        ' Logging in as admin gives access to every menu entry checked below.
        Assert.True(New frmLogin().Accedi("admin", "admin"))
        Dim m As New frmmenu
        ' Each entry is compared with the names of the forms it must open, in order.
        Assert.Equal({"frmUtenti"}, MaschereAperte(Sub() m.ToolStripMenuItem25.PerformClick()))
        Assert.Equal({"frmaccessioperazioni"}, MaschereAperte(Sub() m.AccessiOperazioniToolStripMenuItem.PerformClick()))
        Assert.Equal({"frmCausaliMovimento"}, MaschereAperte(Sub() m.ToolStripMenuItem37.PerformClick()))
        Assert.Equal({"frmCategoria"}, MaschereAperte(Sub() m.CategorieToolStripMenuItem.PerformClick()))
        Assert.Equal({"frmBanche"}, MaschereAperte(Sub() m.BancheToolStripMenuItem.PerformClick()))
        Assert.Equal({"frmStringhePerVendita"}, MaschereAperte(Sub() m.StringhePerVenditaToolStripMenuItem.PerformClick()))
        Assert.Equal({"frmEditListeJson"}, MaschereAperte(Sub() m.TipoDocumentoPartitarioToolStripMenuItem.PerformClick()))
        ' Parameter entries open frmlogin1 before their own form.
        Assert.Equal({"frmlogin1", "FrmParametri"}, MaschereAperte(Sub() m.ParametriToolStripMenuItem1.PerformClick()))
        Assert.Equal({"frmlogin1", "FrmParametri"}, MaschereAperte(Sub() m.ToolStripMenuItem11.PerformClick()))
        Assert.Equal({"frmlogin1", "FrmProgressivi"}, MaschereAperte(Sub() m.ToolStripMenuItem12.PerformClick()))
        Assert.Equal({"frmpagamento"}, MaschereAperte(Sub() m.ToolStripMenuItem14.PerformClick()))
        Assert.Equal({"frmCodiceIva"}, MaschereAperte(Sub() m.ToolStripMenuItem1.PerformClick()))
        Assert.Equal({"frmParametrifatturaelettronica"}, MaschereAperte(Sub() m.ToolStripMenuItem83.PerformClick()))
        Assert.Equal({"frmEditListeJson"}, MaschereAperte(Sub() m.NomiMagazziniToolStripMenuItem.PerformClick()))
        Assert.Equal({"frmEditListeJson"}, MaschereAperte(Sub() m.StringheRicevitoEConsegnatoToolStripMenuItem.PerformClick()))
        Assert.Equal({"FrmCambioPassword"}, MaschereAperte(Sub() m.ToolStripMenuItem73.PerformClick()))
        Assert.Equal({"frmparametriModuli"}, MaschereAperte(Sub() m.ModuloFatturaToolStripMenuItem.PerformClick()))
        Assert.Equal({"frmparametriModulireport"}, MaschereAperte(Sub() m.ModuloFatturaReportToolStripMenuItem.PerformClick()))
        Assert.Equal({"frmlogin1", "FrmAvanzate"}, MaschereAperte(Sub() m.ToolStripMenuItem3.PerformClick()))

        ' Un utente senza la chiave 22 (Gestione parametri) non apre le tabelle
        TipoUtente = 2 : glchiaveutente = StrDup(24, "0")
        ' StrDup gives a 24-character key of zeros with type 2, so character 22 is off and Banche
        ' opens nothing.
        Assert.Empty(MaschereAperte(Sub() m.BancheToolStripMenuItem.PerformClick()))
        m.Dispose()
    End Sub

    ''' <summary>
    ''' Un server HTTP su 127.0.0.1 che a ogni richiesta risponde con il contenuto dato (e una
    ''' data Last-Modified); restituisce l'indirizzo del file.
    ''' </summary>
    Private Shared Function ServiFile(server As HttpListener, contenuto As Byte(), nome As String) As String
        ' The port is picked at random between 19000 and 19999 so that runs are less likely to
        ' clash.
        Dim porta As Integer = 19000 + New Random().Next(1000)
        server.Prefixes.Add("http://127.0.0.1:" & porta & "/")
        server.Start()
        ' A background thread does not keep the test process alive while it waits in GetContext.
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              Do
                                                  ' Every request gets the same bytes. Once the
                                                  ' listener is disposed, GetContext throws and the
                                                  ' empty Catch ends the loop.
                                                  Dim ctx = server.GetContext()
                                                  ' The R format writes the date in the RFC 1123 form
                                                  ' that HTTP headers use.
                                                  ctx.Response.Headers.Add("Last-Modified", New Date(2026, 3, 2, 8, 0, 0, DateTimeKind.Utc).ToString("R"))
                                                  ctx.Response.ContentLength64 = contenuto.Length
                                                  ctx.Response.OutputStream.Write(contenuto, 0, contenuto.Length)
                                                  ctx.Response.Close()
                                              Loop
                                          Catch
                                          End Try
                                      End Sub) With {.IsBackground = True}
        t.Start()
        ' The returned address ends with the given file name.
        Return "http://127.0.0.1:" & porta & "/" & nome
    End Function

    <Fact>
    Public Sub AggiornaTabacchiViaExcelScaricaEAggiornaGliArticoli()
        Dim xlsx = Path.Combine(Path.GetTempPath(), "aggt-" & Guid.NewGuid.ToString("N") & ".xlsx")
        Using wb As New ClosedXML.Excel.XLWorkbook
            Dim ws = wb.AddWorksheet("Listino")
            ws.Cell(1, 1).Value = "LISTINO TABACCHI"
            ' Data starts at row 4, with the type in column A, the code in B, the description in C
            ' and the price in E.
            ws.Cell(4, 1).Value = "SIG" : ws.Cell(4, 2).Value = "TBPROVA1" : ws.Cell(4, 3).Value = "Sigarette prova 20" : ws.Cell(4, 5).Value = 6.5
            ws.Cell(5, 1).Value = "TRI" : ws.Cell(5, 2).Value = "TBPROVA2" : ws.Cell(5, 3).Value = "Trinciato prova" : ws.Cell(5, 5).Value = 9
            wb.SaveAs(xlsx)
        End Using
        ' The expected cost follows from this 10: a price of 6.5 less 10% gives 5.85.
        Conn.Execute("update parametrigenerali set aggiotabacchi=10")
        ' Reopening the archive reads the changed parameter.
        ApriArchivio()
        Using server As New HttpListener
            ' The Excel address is read from application settings, while the zip address below
            ' comes from parametrigenerali.
            Global.Welvovik.My.MySettings.Default.Item("UrlArchivioTabacchiExcel") = ServiFile(server, File.ReadAllBytes(xlsx), "aggt.xlsx")
            Assert.True(New frmLogin().Accedi("admin", "admin"))
            Dim m As New frmmenu
            ' conferma dell'aggiornamento e messaggio finale
            Assert.Equal(2, ConMessaggi(Sub() m.ToolStripMenuItem21.PerformClick(), DialogResult.Yes))
            m.Dispose()
        End Using
        ' The description is stored in upper case.
        Assert.Equal("SIGARETTE PROVA 20", Valore("select descrizione from magazz where codice='TBPROVA1'").ToString)
        Assert.Equal(6.5, CDbl(Valore("select prezzo1 from magazz where codice='TBPROVA1'")), 3)
        Assert.Equal(5.85, CDbl(Valore("select costo from magazz where codice='TBPROVA1'")), 3)
        Assert.Equal("TAB", Valore("select categoria from magazz where codice='TBPROVA2'").ToString)
        File.Delete(xlsx)
    End Sub

    <Fact>
    Public Sub AggiornaTabacchiViaZipScaricaEdEstraeLArchivioMaUnMdbNonAccessSiFerma()
        ' L'archivio Access (aggt.mdb) si legge solo con il driver MDBTools: un file non Access
        ' ferma il lavoro all'apertura, dopo lo scaricamento e l'estrazione.
        Dim zip As Byte()
        Using ms As New MemoryStream
            Using a As New ZipArchive(ms, ZipArchiveMode.Create, True)
                Using w As New StreamWriter(a.CreateEntry("aggt.mdb").Open())
                    w.Write("non un archivio Access")
                End Using
            End Using
            zip = ms.ToArray
        End Using
        Using server As New HttpListener
            ' The served zip address is written to parametrigenerali, and ApriArchivio then reads
            ' it.
            Conn.Execute("update parametrigenerali set UrlArchivioTabacchi='" & ServiFile(server, zip, "tabacchi.zip") & "'")
            ApriArchivio()
            Assert.True(New frmLogin().Accedi("admin", "admin"))
            Dim m As New frmmenu
            ' The exception passes through ConMessaggi, whose Finally still disposes the timer.
            Dim errore = Assert.Throws(Of NotSupportedException)(Sub() ConMessaggi(Sub() m.ToolStripMenuItem24.PerformClick(), DialogResult.Yes))
            Assert.Contains("Access", errore.Message)
            m.Dispose()
        End Using
        ' The extracted file is left in the tabacchi folder of the application directory, which
        ' shows that download and extraction ran before the failure.
        Assert.Equal("non un archivio Access", File.ReadAllText(Path.Combine(My.Application.Info.DirectoryPath, "tabacchi", "aggt.mdb")))
    End Sub

    ' I prezzi si ricalcolano solo sugli articoli convertiti, non su quelli che avevano già il
    ' codice iva nuovo.
    <Fact>
    Public Sub CambioAliquotaRicalcolaSoloGliArticoliConvertiti()
        Conn.Execute("delete from tab_iva where codice in (922,910)")
        ' A price of 122 at 22% is 100 net, so at 10% it becomes 110. CIVA10, which already has
        ' code 910, must keep its 110.
        Conn.Execute("insert into tab_iva (codice,descrizione,aliquota) values (922,'IVA 22',22),(910,'IVA 10',10)")
        Conn.Execute("insert into magazz (codice,codiceiva,prezzo1) values ('CIVA22',922,122),('CIVA10',910,110)")
        Dim f As New frmCambioCodiceIva
        f.Show()
        f.Vecchiocodiceiva.Text = "922"
        f.NuovoCodiceIva.Text = "910"
        ' Conversion runs before recalculation, and each step asks for a Yes confirmation.
        ConMessaggi(Sub() f.btn_conversione.PerformClick(), DialogResult.Yes)
        ConMessaggi(Sub() f.btn_prezzi.PerformClick(), DialogResult.Yes)
        f.Close()
        Assert.Equal(110D, CDec(Valore("select prezzo1 from magazz where codice='CIVA22'")))
        Assert.Equal(110D, CDec(Valore("select prezzo1 from magazz where codice='CIVA10'")))
    End Sub
End Class
