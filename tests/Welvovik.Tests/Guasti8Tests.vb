Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Guasti visti dall'avvio (issue 39 punto 6): preventivi e ordini dalla barra di frmmenu, sul
''' database di prova in modalità demo.
''' </summary>
Public Class Guasti8Tests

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
        Dim leggi = Sub(o As FrmOrdine) righe.AddRange(o.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value & " " & r.Cells(2).Value)))
        ConMaschera(Of FrmOrdine)(Sub() menu.ToolStripButton1.PerformClick(),
            Sub(o)
                o.Note.Text = "G8PREV"
                ConMaschera(Of frmOrdineSelezionaArticoli)(Sub() Clic(o.btn_articoli),
                    Sub(p)
                        p.codice.Text = "G8ORD1"
                        With p.griglia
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
        Dim numero = CStr(Valore("select numero from ordini where note='G8PREV' and tipo=3"))
        ConMaschera(Of FrmOrdine)(Sub() menu.ToolStripButton1.PerformClick(),
            Sub(o)
                o.numero.Text = numero
                GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(o.numero, {EventArgs.Empty})
                leggi(o)
                righe.Add(o.Note.Text)
            End Sub)
        menu.Dispose()
        Assert.Equal({"G8ORD1 2", "G8ORD1 2", "G8PREV"}, righe)
    End Sub
End Class
