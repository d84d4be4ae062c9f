Imports System.IO
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Il giro di un nuovo utente dall'avvio: frmmenu → Scarico-Emissione doc. → Fattura immediata →
''' Salva documento. Cliente 90161, articolo AVVGIRO1, aliquota 90162, causale di vendita 90163.
''' </summary>
<Collection("Vendita")>
Public Class AvvioGiroTests

    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
        Sottocassan = 1
        TipoUtente = 1
        IdCausaleVenditaMain = 90163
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
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, aliquota, taglia) values (1," &
                     Cassan & ",1," & CInt(Valore("select id from magazz where codice='AVVGIRO1'")) & ",'AVVGIRO1','PENNA BLU','PZ',2,2.5,90162,'')")
    End Sub

    ' La fattura immediata, che non indica una causale, scarica la lista con la causale di vendita dell'utente.
    <Fact>
    Public Sub FatturaImmediata_ScaricaLaLista()
        Dim menu As New frmmenu
        ConMaschera(Of frmArticoloscarico)(Sub() menu.ToolStripButton4.PerformClick(),
            Sub(l)
                l.clienteattivo.Text = "90161"
                ConMaschera(Of frmfattura)(Sub() Clic(l.btn_fattura), Sub(f) ConMessaggi(Sub() Clic(f.btn_salvanonstampa)))
            End Sub)
        menu.Dispose()
        Assert.Equal(8D, CDec(Valore("select esistenza1 from magazz where codice='AVVGIRO1'")))
        Assert.Equal(0, CInt(Valore("select count(*) from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=1")))
    End Sub

End Class
