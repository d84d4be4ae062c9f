Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Eventi della lista di scarico e della cassa touch, dalla lista come la apre il
''' programma: frmmenu → Scarico-Emissione doc. → frmArticoloscarico → comando. Articoli SCEV*,
''' aliquota 90022, causale di vendita 1 (quella del database nuovo).
''' </summary>
<Collection("Vendita")>
Public Class ScaricoEventiTests

    ''' <summary>
    ''' Puts every test in this class on the same starting state. It sets the shared globals to
    ''' warehouse 1, subcash 1 and user type 1, then removes what earlier runs left behind and
    ''' re-creates VAT code 90022 and article SCEV01 with stock 10, price 1.5 and cost 1. The later
    ''' assertions are computed from these figures.
    ''' </summary>
    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
        MagazzinoMain = 1
        Sottocassan = 1
        SottocassaCn = 1
        TipoUtente = 1
        ' Rows on Cassan + 1 are cleared as well, because ListaDellAltroTerminaleESottocassa
        ' writes a row on that second cash number.
        Conn.Execute("delete from vendite where cassan in (" & Cassan & "," & Cassan + 1 & ")")
        Conn.Execute("delete from venditeclienteattivo where cassan=" & Cassan)
        Conn.Execute("delete from cassa where cassan=" & Cassan)
        Conn.Execute("delete from storico where codice like 'SCEV%'")
        Conn.Execute("delete from magazz where codice like 'SCEV%'")
        ' The delete comes before the insert, so a code left by an earlier run cannot collide with
        ' the new row.
        Conn.Execute("delete from tab_iva where codice=90022")
        Conn.Execute("insert into tab_iva (codice, descrizione, aliquota) values (90022, 'IVA 22', 22)")
        ' Stock 10 and price 1.5 are the base of the cash test: selling 3 gives a total of 4,50
        ' and leaves 7 in stock.
        Conn.Execute("insert into magazz (codice, descrizione, codicebarre, um1, esistenza1, prezzo1, costo, codiceiva) values ('SCEV01', 'ACQUA EVENTI', '8009011', 'PZ', 10, 1.5, 1, 90022)")
    End Sub

    ''' <summary>
    ''' The id is read again on each call because the constructor deletes and re-inserts SCEV01, so
    ''' the id changes between tests.
    ''' </summary>
    Private Shared Function IdArticolo() As Integer
        Return CInt(Valore("select id from magazz where codice='SCEV01'"))
    End Function

    ''' <summary>
    ''' Inserts one sale row (tipooperazione 1) for SCEV01 on the given cash and subcash 1. Numbers
    ''' are formatted through RValuta, and the aliquota column receives the VAT code 90022 as the
    ''' setup writes it.
    ''' </summary>
    Private Shared Sub Riga(cassa As Integer, quantita As Decimal, prezzo As Decimal, Optional costo As Decimal = 1)
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, aliquota, costo, taglia) values (1," &
                     cassa & ",1," & IdArticolo() & ",'SCEV01','ACQUA EVENTI','PZ'," & RValuta(quantita) & "," & RValuta(prezzo) & ",90022," & RValuta(costo) & ",'')")
    End Sub

    ''' <summary>
    ''' Counts the real grid rows and skips the placeholder row that a DataGridView appends for new
    ''' entries, so an empty list counts 0.
    ''' </summary>
    Private Shared Function RigheInLista(f As frmArticoloscarico) As Integer
        Return f.griglia.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
    End Function

    ' Apre la lista dal pulsante Scarico-Emissione doc. di frmmenu (modale) e vi esegue fai.
    Private Shared Sub DallaLista(fai As Action(Of frmArticoloscarico))
        ' The menu form is only the source of the toolbar button click that opens the list
        ' modally, and it is disposed once the list has closed.
        Dim menu As New frmmenu
        ' fatto records that the callback actually ran. The assertion at the end makes a list that
        ' never opened fail instead of passing silently.
        Dim fatto As Boolean = False
        ConMaschera(Of frmArticoloscarico)(Sub() menu.ToolStripButton4.PerformClick(), Sub(f)
                                                                                          fatto = True
                                                                                          fai(f)
                                                                                      End Sub)
        menu.Dispose()
        Assert.True(fatto)
    End Sub

    ' Esegue l'azione rispondendo a InputBox con testo e ai messaggi con Sì/OK.
    Private Shared Sub ConRisposta(testo As String, azione As Action)
        ' A 150 ms WinForms timer ticks on the UI thread while the modal loop started by azione
        ' pumps messages. That lets it answer the prompts the action opens.
        Dim t As New Timer With {.Interval = 150}
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.Cast(Of Form).ToList
                                   ' Invisible forms, non-modal forms and the program's own list,
                                   ' menu and cash forms are skipped. Only a prompt or message box
                                   ' opened on top of them gets answered.
                                   If Not f.Visible OrElse Not f.Modal OrElse TypeOf f Is frmArticoloscarico OrElse TypeOf f Is frmmenu OrElse TypeOf f Is FrmCassa Then Continue For
                                   ' Message boxes are recognised by type name. Setting
                                   ' DialogResult on a modal form closes it with Yes.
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
            ' The timer is disposed in Finally so it stops answering dialogs once the action ends,
            ' even if the action throws.
            t.Dispose()
        End Try
    End Sub

    ' L'evento del controllo come lo solleva l'utente (OnDoubleClick, OnKeyPress...).
    Private Shared Sub Evento(c As Control, metodo As String, argomento As Object)
        ' The protected On* handlers cannot be called directly, so the method is found by
        ' reflection. It must be a non-public instance method with the given name and a single
        ' parameter that accepts the argument. First throws if no overload matches.
        Dim m = c.GetType().GetMethods(BindingFlags.NonPublic Or BindingFlags.Instance).First(Function(x) x.Name = metodo AndAlso x.GetParameters().Length = 1 AndAlso x.GetParameters()(0).ParameterType.IsInstanceOfType(argomento))
        m.Invoke(c, {argomento})
    End Sub

    <Fact>
    Public Sub PannelloTouchApreLaCassaCheVendeAlBanco()
        ' These values are captured inside the callbacks while the forms are open, and they are
        ' checked only after all forms have closed.
        Dim descrizione, totale, resto As String
        DallaLista(Sub(f)
                       ConMaschera(Of FrmCassa)(Sub() f.PanellTouch.PerformClick(),
                           Sub(c)
                               c.RicercaText.Text = "8009011"
                               descrizione = c.lblArt.Text
                               c.btn_invio.PerformClick()
                               c.contanti.Text = "10"
                               ' doppio clic sulla riga: la quantità diventa 3
                               ConRisposta("3", Sub() Evento(c.Griglia, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 0)))
                               ' The total and change are read after the quantity prompt has been
                               ' answered, so they already reflect 3 units.
                               totale = c.GranTotale.Text
                               resto = c.Resto.Text
                               ' The F12 button is found by its control name inside FlowAlti and
                               ' clicked like a user would.
                               CType(c.FlowAlti.Controls("BottoniAlti_F12"), Button).PerformClick()
                           End Sub)
                   End Sub)
        Assert.Equal("ACQUA EVENTI", descrizione)
        ' The expected strings use a decimal comma because the totals are shown with the program's
        ' Italian formatting.
        Assert.Equal("4,50", totale)
        Assert.Equal("5,50", resto)
        Assert.Equal(3D, CDec(Valore("select sum(quantita) from storico where codice='SCEV01' and tipomov=1 and segno=-1 and tasto='F12'")))
        Assert.Equal(7.0, CDbl(Valore("select esistenza1 from magazz where codice='SCEV01'")))
    End Sub

    <Fact>
    Public Sub UltimeVenditeDellArticoloDellaRiga()
        DallaLista(Sub(f)
                       ConMaschera(Of FrmCassa)(Sub() f.PanellTouch.PerformClick(),
                           Sub(c)
                               c.RicercaText.Text = "SCEV01"
                               c.btn_invio.PerformClick()
                               CType(c.FlowAlti.Controls("BottoniAlti_F12"), Button).PerformClick()
                           End Sub)
                   End Sub)
        ' The list needs a row of SCEV01 so that Button3 has an article to look up.
        Riga(Cassan, 1, 1.5D)
        Dim righe As New List(Of String)
        DallaLista(Sub(f)
                       ' Setting CurrentCell selects row 0, and the command works on the article
                       ' of the current row.
                       f.griglia.CurrentCell = f.griglia.Rows(0).Cells("descrizione")
                       ConMaschera(Of FrmElenco)(Sub() Clic(f.Button3), Sub(el) righe = el.griglia.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(3).Value) & "x" & CStr(r.Cells(4).Value)).ToList)
                   End Sub)
        Assert.Equal({"1x1,50"}, righe)
    End Sub

    <Fact>
    Public Sub ScaricoFlashDaTastieraSuUnPulsanteEListaVeloceRestanoAlPc()
        DallaLista(Sub(f)
                       f.ScaricoFlash.PerformClick()
                       f.chklistaridotta.Checked = True
                   End Sub)
        Dim flash, veloce, suChiave As Boolean
        Dim chiave As String = ""
        Dim righe As Integer
        Dim aperte As New List(Of String)
        DallaLista(Sub(f)
                       flash = f.ScaricoFlash.Checked
                       veloce = f.chklistaridotta.Checked
                       ' il lettore scrive il codice mentre il cursore è sul pulsante Scarico: il primo
                       ' carattere porta in Chiave, dove arrivano gli altri; poi Invio (Ricerca)
                       f.btn_scarico.Focus()
                       ' The first character arrives as a key press on the form while the focus is
                       ' on the unload button. The handler moves the focus to Chiave, so the
                       ' assertion on ActiveControl checks that step.
                       Evento(f, "OnKeyPress", New KeyPressEventArgs("8"c))
                       suChiave = f.ActiveControl Is f.Chiave
                       f.Chiave.AppendText("009011")
                       chiave = f.Chiave.Text
                       ' MaschereAperte returns the names of the forms opened during the search.
                       ' The absence of FrmArticolovendita shows that flash mode adds the article
                       ' straight to the list with quantity 1.
                       aperte = MaschereAperte(Sub() Clic(f.ricerca))
                       righe = RigheInLista(f)
                   End Sub)
        Assert.True(flash)
        Assert.True(veloce)
        Assert.True(suChiave)
        Assert.Equal("8009011", chiave)
        Assert.DoesNotContain("FrmArticolovendita", aperte)
        Assert.Equal(1, righe)
        Assert.Equal(1D, CDec(Valore("select `quantità` from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=1 and codice='SCEV01'")))
    End Sub

    <Fact>
    Public Sub ListinoCodiceFiscaleECartaRestanoAllaCassa()
        Dim listino As String = ""
        DallaLista(Sub(f)
                       Clic(f.NPrezzo)
                       listino = f.NPrezzo.Text
                       ' The search text starts with a backslash, and the database is expected to
                       ' hold the code without it.
                       f.Chiave.Text = "\RSSMRA80A01H501U"
                       MaschereAperte(Sub() Clic(f.ricerca))
                       f.fidelity.Text = "0480000000017"
                       f.fidelity.Visible = True
                       ' After the double-click the card label is hidden, and the stored fidelity
                       ' is expected to be empty.
                       Evento(f.fidelity, "OnDoubleClick", EventArgs.Empty)
                       Assert.False(f.fidelity.Visible)
                   End Sub)
        Assert.Equal("2", listino)
        Dim filtro = " from venditeclienteattivo where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=1"
        Assert.Equal(2, CInt(Valore("select nprezzo" & filtro)))
        Assert.Equal("RSSMRA80A01H501U", CStr(Valore("select codicefiscale" & filtro)))
        Assert.Equal("", CStr(Valore("select fidelity" & filtro)))
        ' A count of one shows that the three changes update the same customer row and do not add
        ' new ones.
        Assert.Equal(1, CInt(Valore("select count(*) from venditeclienteattivo where cassan=" & Cassan)))
    End Sub

    <Fact>
    Public Sub FotoDellArticoloDellaRigaSiVedeESiChiude()
        Dim vecchio = PercorsoArchivio
        PercorsoArchivio = Path.Combine(Path.GetTempPath(), "welvovik-scev")
        Directory.CreateDirectory(Path.Combine(PercorsoArchivio, "docum"))
        ' A 4×4 bitmap is enough, since the picture box only needs an image it can load.
        Using b As New Drawing.Bitmap(4, 4)
            b.Save(Path.Combine(PercorsoArchivio, "docum", "scev01.png"), Drawing.Imaging.ImageFormat.Png)
        End Using
        Conn.Execute("update magazz set documentofile='scev01.png' where codice='SCEV01'")
        Riga(Cassan, 1, 1.5D)
        Dim vista, chiusa As Boolean
        Try
            DallaLista(Sub(f)
                           f.griglia.CurrentCell = f.griglia.Rows(0).Cells("descrizione")
                           vista = f.PictureBox1.Visible AndAlso f.PictureBox1.Image IsNot Nothing
                           Clic(f.PictureBox1)
                           chiusa = Not f.PictureBox1.Visible
                       End Sub)
        Finally
            PercorsoArchivio = vecchio
        End Try
        Assert.True(vista)
        Assert.True(chiusa)
    End Sub

    <Fact>
    Public Sub ListaDellAltroTerminaleESottocassa()
        Conn.Execute("update parametriperpc set IdentificativopcRichiamoListaVendite=" & Cassan + 1 & " where identificativopc=" & IdentificativoPc)
        Riga(Cassan + 1, 4, 1.5D)
        Dim visibile As Boolean
        Dim righe, righe2 As Integer
        Dim numero As String = ""
        Try
            DallaLista(Sub(f)
                           visibile = f.btn_lista_altro_terminale1.Visible
                           Clic(f.btn_lista_altro_terminale1)
                           righe = RigheInLista(f)
                           ConRisposta("2", Sub() Evento(f.lbl_Prog_n, "OnDoubleClick", EventArgs.Empty))
                           righe2 = RigheInLista(f)
                           numero = f.lbl_Prog_n.Text
                       End Sub)
        Finally
            ' The Finally block resets the PC parameter and the global Sottocassan, because
            ' switching subcash changes it for the tests that follow.
            Conn.Execute("update parametriperpc set IdentificativopcRichiamoListaVendite=0 where identificativopc=" & IdentificativoPc)
            Sottocassan = 1
        End Try
        Assert.True(visibile)
        Assert.Equal(1, righe)
        Assert.Equal(4D, CDec(Valore("select `quantità` from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=1")))
        Assert.Equal(0, righe2)
        Assert.Equal("2", numero)
    End Sub

    <Fact>
    Public Sub AnagraficaDocumentiENuovoArticoloDallaLista()
        Conn.Execute("delete from clienti where codice=90301")
        Conn.Execute("insert into clienti (codice, ragione) values (90301, 'CLIENTE EVENTI')")
        Dim scheda, documenti As String
        Dim articolo As Boolean
        DallaLista(Sub(f)
                       f.clienteattivo.Text = "90301"
                       ConMessaggi(Sub() ConMaschera(Of FrmAnagrafica)(Sub() Clic(f.Button1), Sub(a) scheda = a.codice.Text), DialogResult.Yes)
                       ConMaschera(Of frmFatturaRichiamaRistampa)(Sub() Clic(f.btn_modificadocumentiemessi), Sub(d) documenti = d.idcliente.Text)
                       ConMaschera(Of FrmArticolo)(Sub() Clic(f.Button2), Sub(a)
                                                                              articolo = True
                                                                              a.FlagModifica = False
                                                                          End Sub)
                   End Sub)
        Assert.Equal("90301", scheda)
        Assert.Equal("90301", documenti)
        Assert.True(articolo)
    End Sub

    <Fact>
    Public Sub RicaricaMediaDellaLista()
        ' 12,20 iva inclusa al 22% sono 10,00 netti, sul costo di 8: ricarica del 25%
        Riga(Cassan, 1, 12.2D, 8)
        Dim ricarica As String = ""
        ' Clicking Label13 fills rendimento with the list's average markup.
        DallaLista(Sub(f)
                       Clic(f.Label13)
                       ricarica = f.rendimento.Text
                   End Sub)
        Assert.Equal("25,00%", ricarica)
    End Sub
End Class
