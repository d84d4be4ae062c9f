Imports System.IO
Imports Welvovik

''' <summary>
''' Le query sugli articoli della lista di vendita e del carico, come le esegue EF6 su MariaDB:
''' confronti con NULL falsi, testi senza distinzione di maiuscole, navigazioni Overridable lette
''' al bisogno. Articoli G6TEST1-3, aliquota 922.
''' </summary>
Public Class QueryArticoliTests

    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
        TipoUtente = 1
        Sottocassan = 1
        SottocassaCn = 1
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        Conn.Execute("delete from storico where codice like 'G6TEST%' or descrizione='CONSEGNA G6'")
        Conn.Execute("delete from magazz where codice like 'G6TEST%'")
        Conn.Execute("delete from tab_iva where codice=922")
        Conn.Execute("insert into tab_iva (codice, descrizione, aliquota) values (922,'IVA 22',22)")
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, prezzo2, prezzo3, costo, codiceiva) values " &
                     "('G6TEST1', 'ARTICOLO G6', 'PZ', 5, 10, 10, 10, 4, 922), ('G6TEST2', 'PASTAG6 FUSILLI', 'PZ', 5, 2, 2, 2, 1, 922), " &
                     "('G6TEST3', 'RICARICA G6', 'PZ', 5, 15.86, 14.64, 13.42, 10, 922)")
    End Sub

    ' Il codice dell'articolo nella finestra di riga aperta dalla lista di vendita con la chiave data.
    Private Shared Function RigaAperta(chiave As String) As String
        Dim codice As String = ""
        DallaLista(Sub(f)
                       f.Chiave.Text = chiave
                       ConMaschera(Of FrmArticolovendita)(Sub() Clic(f.ricerca), Sub(v) codice = v.CODICE.Text)
                   End Sub)
        Return codice
    End Function

    ' Una vendita con una riga di testo lascia nello storico un movimento senza articolo;
    ' poi la finestra di riga di un articolo si apre.
    <Fact>
    Public Sub DopoUnaVenditaConRigaDiTestoLaRigaDellArticoloSiApre()
        Conn.Execute("insert into storico (idarticolo, codice, descrizione, data, segno, quantita, prezzou, codclifor, magazzino, tipomov) values (NULL, '', 'CONSEGNA G6', curdate(), -1, 1, 5, 0, 1, 1)")
        Assert.Equal("G6TEST1", RigaAperta("G6TEST1"))
    End Sub

    ' La ricerca della lista trova codice e descrizione scritti in minuscolo.
    <Fact>
    Public Sub LaRicercaDellaListaNonDistingueLeMaiuscole()
        Assert.Equal("G6TEST2", RigaAperta("g6test2"))
        Assert.Equal("G6TEST2", RigaAperta("pastag6"))
    End Sub

    ' Il carico con ricarica bloccata ricalcola i prezzi sul costo ivato (IVA 22, ricariche
    ' 30/20/10 dai prezzi, fascia 0-1000 arrotondata a 1): costo 12 dà 20/18/17.
    <Fact>
    Public Sub CaricoConRicaricaBloccataTieneContoDellIva()
        Dim fasce = Valore("select RicaricheFisseRange from parametrigenerali where id=" & ParametriObj.id)
        Conn.Execute("update parametrigenerali set RicaricheFisseRange='[{""DalPrezzo"":0,""AlPrezzo"":1000,""CifreArrotondamento"":1,""Categoria"":""""}]' where id=" & ParametriObj.id)
        Try
            CaricaParametri()
            Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, prezzo_unitario, costo, taglia, bloccoricarica) values (2," &
                         Cassan & ",1," & Valore("select id from magazz where codice='G6TEST3'") & ",'G6TEST3','RICARICA G6','PZ',1,12,12,'',1)")
            DallaLista(Sub(f) ConMaschera(Of FrmArticoloCaricoUscita)(Sub() Clic(f.btn_scarico),
                Sub(u)
                    u.codmovimento.Text = "2"
                    u.chk_partita.Checked = False
                    ConMessaggi(Sub() Clic(u.btn_scarico))
                End Sub), True)
        Finally
            Conn.Execute("update parametrigenerali set RicaricheFisseRange=" & If(fasce Is Nothing OrElse IsDBNull(fasce), "NULL", "'" & Rp(fasce) & "'") & " where id=" & ParametriObj.id)
            CaricaParametri()
        End Try
        Assert.Equal("30|20|10", Valore("select concat_ws('|', ricaricafissa1, ricaricafissa2, ricaricafissa3) from magazz where codice='G6TEST3'"))
        Assert.Equal({20D, 18D, 17D}, {CDec(Valore("select prezzo1 from magazz where codice='G6TEST3'")), CDec(Valore("select prezzo2 from magazz where codice='G6TEST3'")), CDec(Valore("select prezzo3 from magazz where codice='G6TEST3'"))})
    End Sub

End Class
