Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Le maschere comuni: l'elenco dei risultati, la scelta con F2 e la casella TestoG.
''' </summary>
Public Class SharedFormsTests

    Public Sub New()
        ApriArchivioDiProva()
    End Sub

    ' Il doppio clic dell'utente sulla cella (colonna, riga).
    Private Shared Sub DoppioClic(griglia As DataGridView, colonna As Integer, riga As Integer)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(griglia, {New DataGridViewCellEventArgs(colonna, riga)})
    End Sub

    <Fact>
    Public Sub ElencoDoppioClicApreIlMovimentoDellaRiga()
        Dim f As New FrmElenco
        f.Flag = "storico"
        f.griglia.Columns.Add("id", "id")
        f.griglia.Columns.Add("Descrizione", "Descrizione")
        f.griglia.Rows.Add(4711, "Vite")

        ' La maschera aperta in modo modale si legge e si chiude dal suo ciclo di messaggi.
        Dim idAperto As String = Nothing
        Dim elencoAperto As FrmElenco = Nothing
        Dim t As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim aperta = Application.OpenForms.OfType(Of frmstoricomodifica).FirstOrDefault
                               If aperta Is Nothing Then Exit Sub
                               t.Stop()
                               idAperto = aperta.idstorico.Text
                               elencoAperto = aperta.Myform
                               aperta.Close()
                           End Sub
        t.Start()
        DoppioClic(f.griglia, 1, 0)
        t.Dispose()
        Assert.Equal("4711", idAperto)
        Assert.Same(f, elencoAperto)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ListaGenScriveLaSceltaInActControl()
        Dim casella As New TextBox
        ActControl = casella
        Dim f As New FrmListaGen
        f.Lista.ColumnCount = 2
        f.Lista.Rows.Add("22", "Iva 22%")
        f.Lista.Rows.Add("10", "Iva 10%")
        DoppioClic(f.Lista, 1, 1)
        Assert.Equal("10", casella.Text)
    End Sub

    <Fact>
    Public Sub TestoGFormattaIlValoreSecondoIlTipo()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        SFormato = "#,##0.00"
        Dim importo As New TestoG With {.Tipo = TestoG.TipoDato.Valuta}
        importo.Text = "1234.5"
        Assert.Equal("1.234,50", importo.Text)
        Dim descrizione As New TestoG With {.Tipo = TestoG.Tipi.Testo}
        descrizione.Text = "1234.5"
        Assert.Equal("1234.5", descrizione.Text)
    End Sub

    ' Una data scritta con otto cifre, lasciando la casella, tiene l'anno di quattro cifre.
    <Fact>
    Public Sub TestoGDataDiOttoCifreTieneLAnno()
        Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
        Dim data As New TestoG With {.Tipo = TestoG.TipoDato.Data}
        data.Text = "12052024"
        GetType(Control).GetMethod("OnLostFocus", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(data, {EventArgs.Empty})
        Assert.Equal("12/05/2024", data.Text)
    End Sub

    ' Una scheda si riempie dalla riga che ha la chiave nel campo chiave dato, qui il codice IVA.
    <Fact>
    Public Sub SchedaDallaRigaDelCampoChiave()
        Conn.Execute("delete from tab_iva where codice=9065")
        Conn.Execute("insert into tab_iva (codice, descrizione) values (9065, 'IVA SCHEDA')")
        Dim f As New Form
        Dim descrizione As New TextBox With {.Name = "descrizione"}
        f.Controls.Add(descrizione)
        LeggiCampiDaFormMySql(Of Welvovik0.CodiceIva)("tab_iva", f, "codice", 9065)
        f.Dispose()
        Assert.Equal("IVA SCHEDA", descrizione.Text)
    End Sub
End Class
