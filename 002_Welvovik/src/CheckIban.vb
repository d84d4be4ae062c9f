''' <summary>
''' Controllo dell'IBAN (regola ISO 13616: il numero riordinato, con le lettere convertite in
''' 10..35, diviso per 97 deve dare resto 1) e calcolo del CIN italiano da ABI, CAB e conto.
''' Un IBAN valido riempie Paese e, se italiano, Abi, Cab e ContoCorrente.
''' </summary>
Public Class CheckIban
    Public Property Paese As String = ""
    Public Property Abi As String = ""
    Public Property Cab As String = ""
    Public Property ContoCorrente As String = ""

    ' Valori dei caratteri in posizione dispari per il CIN (cifre 0-9 come le lettere A-J)
    Private Shared ReadOnly ValoriDispari() As Integer = {1, 0, 5, 7, 9, 13, 15, 17, 19, 21, 2, 4, 18, 20, 11, 3, 6, 8, 12, 14, 16, 10, 22, 25, 24, 23}

    Public Function CheckIBAN(iban As String) As Boolean
        If iban Is Nothing Then Return False
        iban = iban.Replace(" ", "").ToUpper
        If iban.Length < 15 Or iban.Length > 34 Then Return False
        If Not (Char.IsLetter(iban(0)) And Char.IsLetter(iban(1)) And Char.IsDigit(iban(2)) And Char.IsDigit(iban(3))) Then Return False
        If iban.StartsWith("IT") And iban.Length <> 27 Then Return False

        Dim riordinato As String = iban.Substring(4) & iban.Substring(0, 4)
        Dim resto As Integer = 0
        For Each c As Char In riordinato
            If c >= "0"c And c <= "9"c Then
                resto = (resto * 10 + AscW(c) - 48) Mod 97
            ElseIf c >= "A"c And c <= "Z"c Then
                resto = (resto * 100 + AscW(c) - 55) Mod 97
            Else
                Return False
            End If
        Next
        If resto <> 1 Then Return False

        Paese = iban.Substring(0, 2)
        If Paese = "IT" Then
            Abi = iban.Substring(5, 5)
            Cab = iban.Substring(10, 5)
            ContoCorrente = iban.Substring(15)
        End If
        Return True
    End Function

    ''' <summary>
    ''' CIN: i 22 caratteri ABI+CAB+conto; in posizione dispari valgono secondo la tabella, in
    ''' posizione pari la cifra o l'indice della lettera (A=0). La somma modulo 26 dà la lettera.
    ''' </summary>
    Public Function CalcolaCin() As String
        Dim stringa As String = (Abi & Cab & ContoCorrente).ToUpper
        Dim somma As Integer = 0
        For i As Integer = 0 To stringa.Length - 1
            Dim c As Char = stringa(i)
            Dim indice As Integer
            If Char.IsDigit(c) Then
                indice = AscW(c) - 48
            ElseIf c >= "A"c And c <= "Z"c Then
                indice = AscW(c) - 65
            Else
                Return ""
            End If
            ' i parte da 0: le posizioni dispari (1, 3, ...) sono quelle con i pari
            If i Mod 2 = 0 Then
                somma += ValoriDispari(indice)
            Else
                somma += indice
            End If
        Next
        Return ChrW(65 + somma Mod 26)
    End Function
End Class
