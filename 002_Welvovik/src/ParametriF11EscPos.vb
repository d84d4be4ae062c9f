''' <summary>
''' Holds the settings for a printed header-and-footer document on a serial ESC/POS printer: header
''' lines, footer text, switches for date, time, code and barcode, port and baud rate, and line
''' widths. The defaults are placeholder shop details, 32 characters per line and 22 for
''' descriptions.
''' </summary>
Public Class ParametriF11EscPos
    Property Intestazione As String = "Test Snc"
    Property Indirizzo As String = "Via Verdi 123"
    Property Citta As String = "00100 Roma (RM)"
    Property PartitaIva As String = "PI. 00000000000"
    Property Telefono As String = "Tel. 00000000000||Non fiscale"
    Property TestoPiede As String = "DOCUMENTO COMMERCIALE||Grazie e arrivederci"
    Property DataSiNo As Boolean = True
    Property OraSiNo As Boolean = True
    Property CodiceSiNo As Boolean = False
    Property CodiceBarreSiNo As Boolean = False
    Property PortaCom As String = "COM3"
    Property BaudRate As Integer = 9600
    Property NCaratteriRiga As Integer = 32
    Property NCaratteriRigaBig As Integer = 16
    Property nCaratteriDescrizione As Integer = 22
    Property NrigheVuoteSotto As Integer = 0
End Class
