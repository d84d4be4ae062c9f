''' <summary>
''' Carta fidelity ad importo: legge dalla tabella fidelity (una riga per scontrino, scritta da
''' ECR.vb) la spesa del mese corrente della carta e il saldo punti.
''' </summary>
Public Class ClasseFidelity
    Public Property PartitaIva As String
    Public Property Card As String

    Public Class Fidelity
        Public Property barcode As String
        Public Property importo As Decimal
        Public Property puntiaggiunti As Integer
    End Class

    Public Sub New(partitaIva As String, card As String)
        Me.PartitaIva = partitaIva
        Me.Card = card
    End Sub

    ''' <summary>
    ''' Riempie datiFid (carta, spesa del mese, punti non ancora utilizzati) e restituisce la
    ''' spesa del mese.
    ''' </summary>
    Public Function FidelityLeggiTotale(datiFid As Fidelity) As Decimal
        Dim inizioMese As Date = DateSerial(Today.Year, Today.Month, 1)
        Dim carta As String = Card
        Using db As New Welvovik0.DBWelvovik
            Dim righe = db.Fidelitys.AsNoTracking.Where(Function(x) x.barcode = carta).ToList
            datiFid.barcode = carta
            datiFid.importo = righe.Where(Function(x) x.data >= inizioMese).Sum(Function(x) CDec(x.importo))
            datiFid.puntiaggiunti = righe.Sum(Function(x) x.punti - x.puntiutilizzati)
        End Using
        Return datiFid.importo
    End Function
End Class
