Imports System.IO
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Anagrafica: la scheda FrmAnagrafica, la ricerca e l'elenco.
''' </summary>
<Collection("Anagrafica")>
Public Class AnagraficaSchedaTests

    ''' <summary>
    ''' Each test starts from the test database with parameters loaded, and codes 90001 to 90099 are
    ''' deleted so every test can create its cards again.
    ''' </summary>
    Public Sub New()
        ApriArchivioDiProva()
        CaricaParametri()
        Conn.Execute("delete from clienti where codice between 90001 and 90099")
    End Sub

    <Fact>
    Public Sub SchedaNuovaSalvataERiaperta()
        ' Setting codice before Show makes the form load the card with that code, as the reopened
        ' form below shows by reading back partitaiva.
        Dim f As New FrmAnagrafica
        f.codice.Text = "90001"
        f.Show()
        f.Ragione.Text = "ROSSI MARIO SRL"
        f.citta.Text = "MILANO"
        f.partitaiva.Text = "01234567897"
        f.nonvisibile.Checked = True
        ' Clic calls OnClick through reflection, so the save runs as if the user had pressed the
        ' button.
        Clic(f.Salvabutt)
        Assert.NotEqual("", f.id.Text)
        f.Close()
        Assert.Equal("ROSSI MARIO SRL", PrimoCampoPrimoRecord("select ragione from clienti where codice=90001").ToString)
        Assert.Equal(1L, CLng(PrimoCampoPrimoRecord("select count(*) from clienti where codice=90001 and nonvisibile=1 and tipo='C'")))

        Dim g As New FrmAnagrafica
        g.codice.Text = "90001"
        g.Show()
        Assert.Equal("01234567897", g.partitaiva.Text)
        g.Ragione.Text = "ROSSI MARIO SPA"
        Clic(g.Salvabutt)
        g.Close()
        ' A count of 1 with the new name shows that the second save updated the existing row
        ' instead of adding another with code 90001.
        Assert.Equal(1L, CLng(PrimoCampoPrimoRecord("select count(*) from clienti where codice=90001 and ragione='ROSSI MARIO SPA'")))
    End Sub

    ' La descrizione scritta nella riga di un allegato della scheda è salvata con i suoi punti.
    <Fact>
    Public Sub AllegatoSalvaLaDescrizioneConIPunti()
        AnagraficaTests.NuovaScheda(90006, "C", "ALLEGATI SCHEDA")
        Dim idScheda = CLng(Valore("select id from clienti where codice=90006"))
        ' The attachment row is inserted with an empty description, so it is row 0 of
        ' elencoaccount when the card opens.
        Conn.Execute("insert into documentiallegati (idprimario, tabellacollegata, Descrizione) values (" & idScheda & ",'clienti','')")
        Dim f As New FrmAnagrafica
        f.codice.Text = "90006"
        f.Show()
        f.TabControl1.SelectedTab = f.TabPage3
        ' BeginEdit, the editing control's Text and EndEdit reproduce typing into the cell, and
        ' the dots in the text are what the assertion checks.
        With f.elencoaccount
            .CurrentCell = .Rows(0).Cells("descrizione")
            .BeginEdit(True)
            .EditingControl.Text = "CONTRATTO N. 1.2"
            .EndEdit()
        End With
        f.Close()
        Assert.Equal("CONTRATTO N. 1.2", Valore("select Descrizione from documentiallegati where tabellacollegata='clienti' and idprimario=" & idScheda))
    End Sub

    <Fact>
    Public Sub SchedaSenzaRagioneNonSiSalva()
        Dim f As New FrmAnagrafica
        f.codice.Text = "90002"
        f.Show()
        f.Hide()
        ' With Ragione left empty, saving must show "Scheda incompleta" and write no row for
        ' 90002.
        Dim messaggio = AnagraficaTests.LeggiMessaggio(Sub() Clic(f.Salvabutt))
        f.Close()
        Assert.Equal("Scheda incompleta", messaggio)
        Assert.Equal(0L, CLng(PrimoCampoPrimoRecord("select count(*) from clienti where codice=90002")))
    End Sub

    <Fact>
    Public Sub RicercaTrovaEApreLaScheda()
        AnagraficaTests.NuovaScheda(90003, "C", "VERDI GIUSEPPE")
        Dim f As New frmanagraficaricerca
        f.Show()
        ' The partial name alone narrows the grid to the single matching card.
        f.Nominativo.Text = "VERDI GIUS"
        Assert.Equal(1, f.griglia.RowCount)
        Assert.Equal("90003", f.griglia.Item("codice", 0).Value.ToString)
        f.griglia.CurrentCell = f.griglia.Item("codice", 0)
        Dim ragione = AnagraficaTests.LeggiModale(Of FrmAnagrafica)(Sub() Clic(f.BTN_SCHEDAANAGRAFICA), Function(s) s.Ragione.Text)
        f.Close()
        Assert.Equal("VERDI GIUSEPPE", ragione)
    End Sub

    <Fact>
    Public Sub ElencoSchedeFiltraPerTipo()
        AnagraficaTests.NuovaScheda(90004, "C", "CLIENTE ELENCO")
        AnagraficaTests.NuovaScheda(90005, "F", "FORNITORE ELENCO")
        Dim f As New FrmClientiLista
        f.Show()
        ' A function, not a list, so each call reads the grid again after the filter changes.
        Dim codici = Function() f.griglia.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("codice").Value.ToString).ToList
        Assert.Contains("90004", codici())
        Assert.Contains("90005", codici())
        ' With Tipo set to "F", the client 90004 must drop out while the supplier 90005 stays.
        f.Tipo.Text = "F"
        Assert.DoesNotContain("90004", codici())
        Assert.Contains("90005", codici())
        f.Close()
    End Sub

End Class
