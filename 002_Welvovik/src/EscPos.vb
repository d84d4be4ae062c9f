Imports System.Text
''' <summary>
''' Builds raw ESC/POS sequences. The strings mix control characters with ASCII letters, so they
''' must reach the printer byte for byte.
''' </summary>
Public Class EscPos
    Public Const ESC As Char = ChrW(27)
    Public Const FS As Char = ChrW(28)
    Public Const GS As Char = ChrW(29)

    Public Const BARCODE_TYPE_EAN13 As Byte = 2
    Public Const BARCODE_WIDTH As Byte = 3          ' Larghezza del modulo barcode       (def.3) 
    Public Const BARCODE_HEIGHT As Byte = 100        ' Altezza barcode larghezza in punti (def.40) 

    Public Shared ByteCommands As Byte()()

    Public Shared ByteCodebar As Byte()()


    'ApriCassetto     2    27  64  27  112  0  46   125 
    'taglioparziale 2 escape i
    'taglio Finale 3 GS V 0
    'Sottolineato 2 25 45 27 33 2
    'Sottolineato_off 2 25 45 27 33 0
    'Sottolineato             escp !\n
    'grassetto                esc+ " E " \N
    'grassetto_off            esc+ " F " \N
    'dimenzione doupio largo  esc+ "! 16" \N
    'dimenzione doupio alto   esc+ "! 8" \N
    'dimenzione normale       esc+ "! 0" \N
    'X w n
    'w  (0x79, 0x77, n --> GS  w n --> Barcode width 
    'Seleziona la larghezza Barcode nel range 2-6 [2022-04-26] n 2 <= n <= 6 2 • Default: 3 
    'x f n
    'x f n Specifica la posizione da caratteri HRI (Human Readable Interpretation) quando barcode di cstampa 
    'di stampa n = 0, 48 n= 1, 49 Nessuna HRI è stampata n = 2, 50 n= 3, 51 Valori di Default n = 0, 48
    'Note: n = 0, 1, 2, 3 significa che il valore del parametro n è 0, 1, 2, e 3 
    '(0x1D, 0x68, n) --> GS h n --> Barcode height.
    'Imposta l'altezza del barcode n 1<= n <= 255 n specifica le altezze barcode in punti ( 1poit = 0.125 mm.). Per esempio, n = 24 • Default: 50 
    'Barcode Width
    '(0x1D, 0x66, n) --> GS f n -->
    'Seleziona il tipo di font per caratteri di interpretazione leggibile(HRI) quando il barcode viene stampato. n = 0, 48, n = 1, 49 Selezionare il font A n = 2, 50 Selezionare il font B n = 3, 51 Selezionare un font specificato per l'utente • Default: shipped with font A (12 ×
    ' 24) 
    'Barcode Height

    Shared Sub New()
        ' Callers pick entries by position. There are 28 entries, indices 0–27, and inserting or
        ' reordering one shifts every later index.
        ByteCommands = New Byte(27)() {New Byte(2) {27, 64, 10}, New Byte(0) {10}, New Byte(2) {27, 77, 0}, New Byte(2) {27, 77, 1}, New Byte(2) {29, 33, 0}, New Byte(2) {29, 33, 17}, New Byte(2) {29, 33, 34}, New Byte(2) {29, 33, 51},
            New Byte(2) {27, 69, 0}, New Byte(2) {27, 69, 1}, New Byte(2) {27, 123, 0}, New Byte(2) {27, 123, 1}, New Byte(2) {29, 66,
            0}, New Byte(2) {29, 66, 1}, New Byte(2) {27, 86, 0}, New Byte(2) {27, 86, 1}, New Byte(5) {10, 29, 86, 66, 1, 10}, New Byte(3) {27, 66, 3, 3}, New Byte(4) {27, 112, 0, 80, 80},
            New Byte(4) {16, 20, 0, 5, 5}, New Byte(1) {28, 46}, New Byte(1) {28, 38}, New Byte(2) {31, 17, 4}, New Byte(3) {27, 99,
            53, 1}, New Byte(3) {27, 99, 53, 0}, New Byte(5) {27, 45, 2, 28, 45, 2}, New Byte(5) {27, 45, 0, 28, 45, 0}, New Byte(2) {31, 17, 3}}

        ' Ten identical entries, indices 0–9.
        ByteCodebar = New Byte(9)() {New Byte(1) {27, 64}, New Byte(1) {27, 64}, New Byte(1) {27, 64}, New Byte(1) {27, 64}, New Byte(1) {27,
            64}, New Byte(1) {27, 64}, New Byte(1) {27, 64}, New Byte(1) {27, 64}, New Byte(1) {27, 64}, New Byte(1) {27,
            64}}

    End Sub

    Public Shared newLine As String = Microsoft.VisualBasic.vbLf
    Public Shared eClear As String = ESC.ToString & "@"
    Public Shared eCentre As String = ESC.ToString & "a" & ChrW(1).ToString
    Public Shared eLeft As String = ESC.ToString & "a" & ChrW(0).ToString

    Public Shared eBold1 As String = ESC.ToString & "E" + "1"
    Public Shared eBold0 As String = ESC.ToString & "E" + "0"
    Public Shared eRight As String = ESC & "a" & ChrW(2)

    ''' <summary>
    ''' Starts with ESC @, which resets the printer. Any bold, size or alignment set earlier is lost
    ''' before the drawer pulse.
    ''' </summary>
    Public Shared eDrawer As String = ESC.ToString & "@" & ESC.ToString & "p" & ChrW(0).ToString & "." & "}"

    Public Shared eCut As String = ESC.ToString & "i" + ChrW(13) + ChrW(10)
    Public Shared eFeedCut As String = GS.ToString & "V" & ChrW(0).ToString

    Public Shared eSmlText As String = ESC.ToString & "!" & ChrW(1).ToString
    Public Shared eNmlText As String = ESC.ToString & "!" & ChrW(0).ToString
    Public Shared eInit As String = ESC.ToString & "!" & ChrW(0).ToString + ChrW(13) + ESC.ToString & "c6" & ChrW(1).ToString & ESC.ToString & "R3" & vbCrLf
    ''' <summary>
    ''' 56 = 8 + 16 + 32, which sets the emphasized, double-height and double-width bits together.
    ''' </summary>
    Public Shared eBigCharOn As String = ESC.ToString & "!" & ChrW(56)
    Public Shared eBigCharOff As String = ESC.ToString & "!" & ChrW(0)
    Public Shared Function GetCodeBarCommand(str As String, nType As Integer, nWidthX As Integer, nHeight As Integer, nHriFontType As Integer, nHriFontPosition As Integer) As Byte()

        Dim byDatos As Byte()

        ' Returns Nothing for a type outside 65–73, a module width outside 2–6, a height outside
        ' 1–255, or an empty string. A Nothing string throws on .Length and is not caught.
        If Not (nType >= 65 AndAlso nType <= 73 AndAlso nWidthX >= 2 AndAlso nWidthX <=
            6 AndAlso nHeight >= 1 AndAlso nHeight <= 255) OrElse str.Length = 0 Then
            Return Nothing
        End If

        Try
            byDatos = Encoding.UTF8.GetBytes(str)
        Catch e As EncoderFallbackException
            Return Nothing
        End Try

        ' 16 header bytes come before the data, so a 13-digit code gives a 29-byte array.
        Dim byDatos2 As Byte() = New Byte(byDatos.Length + 16 - 1) {}
        byDatos2(0) = AscW(GS)
        byDatos2(1) = AscW("w"c)
        byDatos2(2) = CByte((nWidthX)) '078 Larghezza barcode in punti 
        byDatos2(3) = AscW(GS)
        byDatos2(4) = AscW("h"c)
        byDatos2(5) = CByte((nHeight)) '048 Altezza Barcode in punti 
        byDatos2(6) = AscW(GS)
        byDatos2(7) = AscW("f"c)
        ' Only the low bit is kept, so 48 and 49 (ASCII "0" and "1") act as 0 and 1.
        byDatos2(8) = CByte((nHriFontType And 1))
        byDatos2(9) = AscW(GS)
        byDatos2(10) = AscW("H"c)
        ' And 3 maps 48–51 onto 0–3; for example, 50 becomes 2.
        byDatos2(11) = CByte((nHriFontPosition And 3))
        byDatos2(12) = AscW(GS)
        byDatos2(13) = AscW("k"c)
        byDatos2(14) = CByte((nType))
        ' A single length byte holds the size, so data over 255 UTF-8 bytes makes CByte throw
        ' OverflowException.
        byDatos2(15) = CByte((byDatos.Length))
        Array.Copy(byDatos, 0, byDatos2, 16, byDatos.Length)
        Return byDatos2

    End Function

    Public Shared Function GetBarCommand(str As String, nVersion As Integer, nErrorCorrectionLevel As Integer, nMagnification As Integer) As Byte()

        Dim byDatos As Byte()

        ' Accepts version 0–19, correction level 0–3 and magnification 1–8. Unlike
        ' GetCodeBarCommand, an empty string is allowed here.
        If Not (nVersion >= 0 AndAlso nVersion <= 19 AndAlso nErrorCorrectionLevel >= 0 AndAlso nErrorCorrectionLevel <= 3 AndAlso nMagnification >= 1) OrElse nMagnification >
2 * 4 Then
            Return Nothing
        End If

        Try
            byDatos = Encoding.UTF8.GetBytes(str)
        Catch e As EncoderFallbackException
            Return Nothing
        End Try

        ' An upper bound of Length + 6 gives Length + 7 elements: 7 header bytes followed by the
        ' data.
        Dim byDatos2 As Byte() = New Byte(byDatos.Length + 6) {}
        byDatos2(0) = AscW(ESC)
        byDatos2(1) = AscW("Z"c)
        byDatos2(2) = CByte((nVersion))
        byDatos2(3) = CByte((nErrorCorrectionLevel))
        byDatos2(4) = CByte((nMagnification))
        ' The length is written low byte first, so 300 bytes gives 44 then 1. Bits above 16 are
        ' dropped.
        byDatos2(5) = CByte((byDatos.Length And 255))
        byDatos2(6) = CByte(((byDatos.Length And 65280) >> 8))
        Array.Copy(byDatos, 0, byDatos2, 7, byDatos.Length)
        Return byDatos2

    End Function

End Class
