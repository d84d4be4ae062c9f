Imports System.IO

''' <summary>
''' Tabelle > Parametri etichette: i valori del file dei parametri etichetta (assets\etichette.txt)
''' nell'ordine in cui li legge EtichetteStampa.RiempiParametri, uno per riga; barcode e logo sono
''' una riga di quattro valori x,y,larghezza,altezza.
''' </summary>
Public Class frmParametrietichetta

    ''' <summary>
    ''' The same path that the label-printing form checks before printing, so both forms read and
    ''' write the same file.
    ''' </summary>
    Public nomefile As String = My.Application.Info.DirectoryPath & "\assets\etichette.txt"

    ''' <summary>
    ''' Position i in this array is line i of the file. Entries containing a comma are the
    ''' four-value rows (barcode and logo); the Load and Save handlers use that comma to pick their
    ''' format.
    ''' </summary>
    Private ReadOnly voci As String() = {"Margine sinistro", "Margine superiore", "N. colonne", "N. righe", "Distanza colonne", "Distanza righe",
        "Larghezza", "Tipo", "Font riga 1", "Font riga 2", "Font riga 3", "Font riga 4", "Font riga 5", "Font riga 6", "Font riga 7", "Font riga 8",
        "Font riga 9", "Font riga 10", "X prezzo", "Y prezzo", "Dimensione prezzo", "N. righe descrizione", "Barcode x,y,l,h", "Logo x,y,l,h",
        "Larghezza etichetta preferenze", "Altezza etichetta preferenze", "X prezzo barrato", "Y prezzo barrato", "Dimensione prezzo barrato"}

    Private Sub frmParametrietichetta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim valori As String() = {}
        ' A missing file leaves the array empty, so every row takes its default below.
        If File.Exists(nomefile) Then valori = File.ReadAllLines(nomefile)
        griglia.ColumnCount = 2
        griglia.Columns(0).HeaderText = "Descrizione"
        griglia.Columns(1).HeaderText = "Valore"
        griglia.Columns(0).ReadOnly = True
        griglia.Columns(0).Width = 250
        For i As Integer = 0 To voci.Length - 1
            ' Lines missing at the end of the file get defaults: "0,0,0,0" for the four-value
            ' rows, 100 for Larghezza, 1 for Tipo and N. righe descrizione, and 0 otherwise. Lines
            ' beyond the 29 entries are not shown and are lost on save.
            Dim v As String = If(i < valori.Length, valori(i), If(voci(i).Contains(","), "0,0,0,0", If(voci(i) = "Larghezza", "100", If(voci(i) = "Tipo" Or voci(i) = "N. righe descrizione", "1", "0"))))
            griglia.Rows.Add(voci(i), v)
        Next
    End Sub

    Private Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        Dim righe As New List(Of String)
        For i As Integer = 0 To voci.Length - 1
            Dim v As String = Trim(Convert.ToString(griglia(1, i).Value))
            If voci(i).Contains(",") Then
                ' A four-value row is kept as typed only if it splits into exactly four pieces.
                ' For example "10,20,30" is written as "0,0,0,0". The pieces themselves are not
                ' checked.
                righe.Add(If(v.Split(",").Length = 4, v, "0,0,0,0"))
            Else
                ' Str always writes a period as the decimal separator and puts a leading space
                ' before positive numbers, which Trim removes. For example 12.5 becomes "12.5".
                righe.Add(Str(CdblX(v)).Trim)
            End If
        Next
        ' Creates the assets folder if it is absent; WriteAllLines then replaces the whole file.
        Directory.CreateDirectory(Path.GetDirectoryName(nomefile))
        File.WriteAllLines(nomefile, righe)
        Me.Close()
    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub
End Class
