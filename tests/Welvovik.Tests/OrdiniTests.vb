Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Preventivi e ordini dalla barra di frmmenu, sul database di prova in modalità demo.
''' </summary>
Public Class OrdiniTests

    ''' <summary>
    ''' The it-IT culture fixes the number and date formats these tests rely on. The constructor
    ''' runs before each test.
    ''' </summary>
    Public Sub New()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        ApriArchivioDiProva()
        CaricaParametri()
        TipoUtente = 1
        Sottocassan = 1
    End Sub

    ' Gestione preventivi: un preventivo nuovo riceve una riga da "Articoli"
    ' (frmOrdineSelezionaArticoli), la mostra, e richiamato per numero la mostra ancora.
    <Fact>
    Public Sub PreventivoConRigaRichiamatoPerNumero()
        Conn.Execute("delete from magazz where codice='G8ORD1'")
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, costo) values ('G8ORD1', 'ARTICOLO PREVENTIVO', 'PZ', 10, 7, 3)")
        Dim menu As New frmmenu
        Dim righe As New List(Of String)
        ' Each call appends one entry per grid row, made of column 0 (code) and column 2
        ' (quantity). This is why the expected list holds the row once after adding it and once
        ' after the recall.
        Dim leggi = Sub(o As FrmOrdine) righe.AddRange(o.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value & " " & r.Cells(2).Value)))
        ConMaschera(Of FrmOrdine)(Sub() menu.ToolStripButton1.PerformClick(),
            Sub(o)
                o.Note.Text = "G8PREV"
                ConMaschera(Of frmOrdineSelezionaArticoli)(Sub() Clic(o.btn_articoli),
                    Sub(p)
                        p.codice.Text = "G8ORD1"
                        With p.griglia
                            ' Typing into the editing control and ending the edit commits 2 to
                            ' QUANTITA as a user would.
                            .CurrentCell = .Rows(0).Cells("QUANTITA")
                            .BeginEdit(True)
                            .EditingControl.Text = "2"
                            .EndEdit()
                        End With
                        ConMessaggi(Sub() Clic(p.Button1))
                    End Sub)
                leggi(o)
                Clic(o.btn_salva)
            End Sub)
        ' The saved quote is found by its note and tipo 3, and its number is then used to recall
        ' it.
        Dim numero = CStr(Valore("select numero from ordini where note='G8PREV' and tipo=3"))
        ConMaschera(Of FrmOrdine)(Sub() menu.ToolStripButton1.PerformClick(),
            Sub(o)
                o.numero.Text = numero
                ' Losing focus on numero is what loads the quote with that number.
                PerdeFuoco(o.numero)
                leggi(o)
                righe.Add(o.Note.Text)
            End Sub)
        menu.Dispose()
        Assert.Equal({"G8ORD1 2", "G8ORD1 2", "G8PREV"}, righe)
    End Sub

    ' Articoli con "Seleziona tutti": Aggiungi mette nel preventivo ogni articolo della griglia.
    <Fact>
    Public Sub SelezionaTuttiAggiungeGliArticoli()
        Conn.Execute("delete from magazz where codice like 'G8TUT%'")
        Conn.Execute("insert into magazz (codice, descrizione, um1, esistenza1, prezzo1, costo) values ('G8TUT1', 'ARTICOLO TUTTI UNO', 'PZ', 10, 7, 3), ('G8TUT2', 'ARTICOLO TUTTI DUE', 'PZ', 10, 7, 3)")
        Dim menu As New frmmenu
        Dim righe As New List(Of String)
        ConMaschera(Of FrmOrdine)(Sub() menu.ToolStripButton1.PerformClick(),
            Sub(o)
                ConMaschera(Of frmOrdineSelezionaArticoli)(Sub() Clic(o.btn_articoli),
                    Sub(p)
                        p.codice.Text = "G8TUT"
                        p.selezionatutti.Checked = True
                        ConMessaggi(Sub() Clic(p.Button1))
                        righe.AddRange(p.grigliaOrdine.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("codice").Value & " " & r.Cells("Quantità").Value)))
                    End Sub)
            End Sub)
        menu.Dispose()
        ' Select-all adds both articles with quantity 1, and the order grid lists G8TUT2 first.
        Assert.Equal({"G8TUT2 1", "G8TUT1 1"}, righe)
    End Sub

    ' Gestione ordini: richiamato un ordine salvato (901, con una riga), un numero senza ordine
    ' salvato (902) ne avvia uno nuovo senza righe, e Salva lo inserisce lasciando com'era il 901.
    <Fact>
    Public Sub NumeroSenzaOrdineSalvatoNeAvviaUnoNuovo()
        ' Clearing 901 and 902 first lets the final check see only what this run wrote.
        Conn.Execute("delete from ordini where tipo=4 and numero in (901, 902)")
        Conn.Execute("insert into ordini (tipo, data, anno, numero, note) values (4, curdate(), year(curdate()), 901, 'G8ORD901')")
        ' The detail row gets its idordine by insert-select from the 901 order just inserted.
        Conn.Execute("insert into ordinidett (idordine, idarticolo, codice, descrizione, `quantità`) select id, 0, 'G8X', 'RIGA 901', 1 from ordini where note='G8ORD901'")
        Dim menu As New frmmenu
        Dim visto As String = ""
        ConMaschera(Of FrmOrdine)(Sub() menu.ToolStripButton11.PerformClick(),
            Sub(o)
                ' Typing 901 loads the saved order and its row. Typing 902 then replaces it with
                ' an empty new order, giving the snapshot "0|": no rows and an empty note.
                For Each n In {"901", "902"}
                    o.numero.Text = n
                    PerdeFuoco(o.numero)
                Next
                visto = o.griglia.Rows.Count & "|" & o.Note.Text
                Clic(o.btn_salva)
            End Sub)
        menu.Dispose()
        Assert.Equal("0|", visto)
        ' MySQL group_concat skips rows with a NULL argument. So "902 " with its trailing space
        ' appears only if the new order is saved with an empty note rather than NULL, and 901 must
        ' keep G8ORD901.
        Assert.Equal("901 G8ORD901,902 ", CStr(Valore("select group_concat(numero, ' ', note order by numero) from ordini where tipo=4 and numero in (901, 902)")))
    End Sub

    ' Una riga di testo della lista (Inserisci riga, senza articolo) mandata con "Inserisci in
    ' preventivo": il preventivo richiamato apre "Articoli" e vi mostra la riga.
    <Fact>
    Public Sub RigaDiTestoDallaListaNelPreventivoApreArticoli()
        ' The sales list of this Cassan is emptied and given one text line with no article id, an
        ' empty code and quantity 0.
        Conn.Execute("delete from vendite where cassan=" & Cassan)
        Conn.Execute("insert into vendite (tipooperazione, cassan, sottocassan, idarticolo, codice, descrizione, um, `quantità`, aliquota) values (1, " & Cassan & ", 1, null, '', 'G8 RIGA DI TESTO', '', 0, 0)")
        DallaLista(Sub(l) ConMaschera(Of FrmOrdine)(Sub() l.InPreventivoToolStripMenuItem.PerformClick(),
            Sub(o)
                o.Note.Text = "G8TESTO"
                Clic(o.btn_salva)
            End Sub))
        Dim numero = CStr(Valore("select numero from ordini where note='G8TESTO' and tipo=3"))
        Dim menu As New frmmenu
        Dim righe As New List(Of String)
        ConMaschera(Of FrmOrdine)(Sub() menu.ToolStripButton1.PerformClick(),
            Sub(o)
                o.numero.Text = numero
                PerdeFuoco(o.numero)
                ' Opening Articoli on the recalled quote must list only the text line in
                ' grigliaOrdine.
                ConMaschera(Of frmOrdineSelezionaArticoli)(Sub() Clic(o.btn_articoli),
                    Sub(p) righe.AddRange(p.grigliaOrdine.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("descrizione").Value))))
            End Sub)
        menu.Dispose()
        Assert.Equal({"G8 RIGA DI TESTO"}, righe)
    End Sub
End Class
