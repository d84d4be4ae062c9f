Imports System.IO
Imports System.Windows.Forms
Imports Welvovik

''' <summary>
''' Archivio documenti (issue 14, J52): frmFatturaRichiamaRistampa come la apre il menu Ristampa
''' documenti, sulla fattura salvata dal test della fattura elettronica (cliente 90301).
''' </summary>
<Collection("Documenti")>
Public Class ArchivioTests

    Public Sub New()
        FatturaElettronicaTests.Prepara()
    End Sub

    <Fact>
    Public Sub J52_ArchivioMostraIDocumentiEFiltra()
        Dim id = FatturaElettronicaTests.FatturaSalvata()
        Dim f As New frmFatturaRichiamaRistampa
        f.Show()
        Assert.Contains("IMMEDIATA/DIFFERITA", f.tipodocumento.Items.Cast(Of Object).Select(Function(x) x.ToString))
        Assert.Contains("IMMEDIATA", f.tipodocumento.Items.Cast(Of Object).Select(Function(x) x.ToString))
        f.dalladata.Text = "01/01/2024"
        f.idcliente.Text = "90301"
        AnagraficaTests.Clic(f.btn_ok)
        Application.DoEvents()
        Dim righe = f.griglia.Rows.Cast(Of DataGridViewRow).Where(Function(r) CdblX(r.Cells("idnumber").Value) = id).ToList
        Assert.Single(righe)
        Assert.StartsWith("IMMEDIATA", righe(0).Cells("tipodocumento").Value.ToString)
        f.Close()
        f.Dispose()
    End Sub
End Class
