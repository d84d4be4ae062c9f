Imports System.Data.Entity

''' <summary>
''' Righe di un documento (fatturearticoli) come righe di vendita da gestire, con articolo e
''' codice iva, nell'ordine di idpos.
''' </summary>
Public Module ListCreator
    Public Function getListaVenditeGestione(ctx As Welvovik0.DBWelvovik, idFattura As Integer) As List(Of Welvovik0.Vendita)
        Dim lista = Funzioni.CreateDeepCopy(Of List(Of Welvovik0.Vendita))(ctx.FatturaDetts.Where(Function(x) x.NumRecdati = idFattura).Include(Function(x) x.CodiceIva).Include(Function(x) x.Magazz).OrderBy(Function(x) x.Idpos).ToList())
        For Each riga As Welvovik0.Vendita In lista
            riga.Magazz = ctx.Magazzs.FirstOrDefault(Function(x) x.Id = riga.IdArticolo)
            riga.CodiceIva = ctx.CodiceIvas.FirstOrDefault(Function(x) x.Codice = riga.Aliquota)
        Next
        Return lista
    End Function
End Module
