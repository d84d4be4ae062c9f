Imports System.IO
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Il giro di un nuovo utente dall'avvio: frmmenu → Scarico-Emissione doc. → Fattura immediata →
''' Salva documento; la prima vendita dopo il login. Cliente 90161, articolo AVVGIRO1, aliquota 90162,
''' causale di vendita 90163.
''' </summary>
<Collection("Vendita")>
Public Class AvvioGiroTests

    ''' <summary>
    ''' Each test gets a fresh instance, so this constructor runs before every test. It opens the
    ''' test archive, sets the sales context and rebuilds the fixture: AVVGIRO1 with stock 10, and
    ''' one list line selling 2 of it at 2.5.
    ''' </summary>
    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
        Sottocassan = 1
        TipoUtente = 1
        IdCausaleVenditaMain = 90163
        ' Leftover rows with the same codes are deleted before the inserts, so a rerun starts from
        ' the same state.
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        Conn.Execute("delete from storico where codice='AVVGIRO1'")
        Conn.Execute("delete from magazz where codice='AVVGIRO1'")
        Conn.Execute("delete from clienti where codice=90161")
        Conn.Execute("delete from causalimovimenti where id=90163")
        Conn.Execute("delete from tab_iva where codice=90162")
        Conn.Execute("insert into clienti (codice, tipo, ragione, citta) values (90161,'C','CLIENTE GIRO','MILANO')")
        Conn.Execute("insert into causalimovimenti (id, descrizione, tipomovimento, magazzino1, segno1, tipovendita) values (90163, 'VENDITA', 'S', 1, -1, 1)")
        Conn.Execute("insert into tab_iva (codice, descrizione, aliquota) values (90162, 'IVA 22', 22)")
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, codiceiva) values ('AVVGIRO1', 'PENNA BLU', 'PZ', 10, 2.5, 90162)")
        ' The line's idarticolo is read back from the magazz row inserted just above, so that
        ' insert must come first. The aliquota matches the tab_iva row 90162.
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, aliquota, taglia) values (1," &
                     Cassan & ",1," & CInt(Valore("select id from magazz where codice='AVVGIRO1'")) & ",'AVVGIRO1','PENNA BLU','PZ',2,2.5,90162,'')")
    End Sub

    ' La fattura immediata, che non indica una causale, scarica la lista con la causale di vendita dell'utente.
    <Fact>
    Public Sub FatturaImmediata_ScaricaLaLista()
        Dim menu As New frmmenu
        ' The list is opened from the toolbar button, and the client is typed before the invoice
        ' is started. The invoice is then saved without printing from inside the invoice form.
        ConMaschera(Of frmArticoloscarico)(Sub() menu.ToolStripButton4.PerformClick(),
            Sub(l)
                l.clienteattivo.Text = "90161"
                ConMaschera(Of frmfattura)(Sub() Clic(l.btn_fattura), Sub(f) ConMessaggi(Sub() Clic(f.btn_salvanonstampa)))
            End Sub)
        menu.Dispose()
        ' Stock 10 minus the 2 pieces on the list line leaves 8.
        Assert.Equal(8D, CDec(Valore("select esistenza1 from magazz where codice='AVVGIRO1'")))
        ' After saving, no list line is left for this cassan and sottocassan 1.
        Assert.Equal(0, CInt(Valore("select count(*) from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=1")))
    End Sub

    ' Sul database nuovo l'amministratore ha il magazzino 1 e le causali di vendita e di
    ' carico; la prima vendita dalla lista si chiude con la causale proposta e scarica il magazzino 1.
    <Fact>
    Public Sub PrimaVenditaDelDatabaseNuovoConLaCausaleDellUtente()
        Using l As New frmLogin
            ' Logging in as admin sets the user's context, including the sales causale that the
            ' exit form later proposes.
            Assert.True(l.Accedi("admin", "admin"))
        End Using
        ' The subcash values are set again after login, so the cleanup and the list both use
        ' subcash 1.
        Sottocassan = 1
        SottocassaCn = 1
        Conn.Execute("delete from vendite where cassan=" & Cassan & " and sottocassan=1")
        Conn.Execute("delete from storico where codice='VEN32'")
        Conn.Execute("delete from magazz where codice='VEN32'")
        Conn.Execute("insert into magazz (codice,descrizione,um1,esistenza1,prezzo1,costo) values ('VEN32','ACQUA MINERALE','PZ',10,0.5,0.2)")
        Dim menu As New frmmenu
        Dim causale As String = ""
        Dim messaggi = Aiuti.ConMessaggi(Sub() Aiuti.ConMaschera(Of frmArticoloscarico)(Sub() menu.ScaricoToolStripMenuItem.PerformClick(),
            Sub(l)
                Using db As New Welvovik0.DBWelvovik
                    l.ScaricoFlash.Checked = True
                    ' Trovato is called directly with the VEN32 entity read through a separate
                    ' DBWelvovik context. This happens after ScaricoFlash is checked.
                    l.Trovato(db.Magazzs.First(Function(x) x.Codice = "VEN32"), True, False, "", 0)
                End Using
                Aiuti.ConMaschera(Of FrmArticoloScaricoUscita)(Sub() Clic(l.btn_scarico),
                    Sub(u)
                        ' The proposed causale is read before the click, so the test keeps what
                        ' the form offered rather than what it saved.
                        causale = u.codmovimento.Text
                        Clic(u.btn_scarico)
                    End Sub)
            End Sub))
        menu.Dispose()
        Assert.Equal("1", causale)
        Assert.DoesNotContain("Operazione non ammessa", messaggi)
        ' Stock 10 minus the one piece sold leaves 9. The sale writes a storico row of tipomov 1
        ' with segno -1.
        Assert.Equal(9D, CDec(Valore("select esistenza1 from magazz where codice='VEN32'")))
        Assert.Equal(-1, CInt(Valore("select segno from storico where codice='VEN32' and tipomov=1")))
    End Sub
End Class
