''' <summary>
''' Generazione del codice fiscale da cognome, nome, sesso, data di nascita e codice catastale
''' del comune (o dello stato estero, Znnn). Il carattere di controllo è quello di CodiceContr.
''' </summary>
Public Class FormCF_genera

    Private Sub btnGenera_Click(sender As Object, e As EventArgs) Handles btnGenera.Click
        ' All the checks are evaluated. Both names must be non-blank, the date must parse, the sex
        ' must be M or F in either case, and the trimmed code must have exactly 4 characters.
        ' Otherwise one message is shown and the old code stays.
        If Trim(Cognome.Text) = "" Or Trim(Nome.Text) = "" Or Not IsDate(DataNascita.Text) Or (UCase(Sesso.Text) <> "M" And UCase(Sesso.Text) <> "F") Or Len(Trim(CodiceComune.Text)) <> 4 Then
            MsgBox("Dati incompleti", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        CodiceFiscale.Text = CalcolaCodiceFiscale(Cognome.Text, Nome.Text, CDate(DataNascita.Text), Sesso.Text, CodiceComune.Text)
    End Sub

    Private Sub btnConferma_Click(sender As Object, e As EventArgs) Handles btnConferma.Click
        If CodiceFiscale.Text = "" Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdEsci_Click(sender As Object, e As EventArgs) Handles cmdEsci.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' For example, "Rossi", "Mario", born 5 March 1980, female, gives RSS (consonants), RMA
    ''' (consonants then vowels), 80, C for March, 45 (5+40), then the code and the check character.
    ''' </summary>
    Public Shared Function CalcolaCodiceFiscale(cognome As String, nome As String, datanascita As Date, sesso As String, codicecomune As String) As String
        Dim consonantinome As String = Consonanti(nome)
        ' il nome con più di tre consonanti prende la prima, la terza e la quarta
        If consonantinome.Length > 3 Then consonantinome = consonantinome.Substring(0, 1) & consonantinome.Substring(2, 2)
        Dim cf As String = TreLettere(Consonanti(cognome) & Vocali(cognome)) & TreLettere(consonantinome & Vocali(nome))
        cf = cf & Format(datanascita.Year Mod 100, "00") & Mid("ABCDEHLMPRST", datanascita.Month, 1)
        cf = cf & Format(datanascita.Day + IIf(UCase(sesso) = "F", 40, 0), "00") & UCase(Trim(codicecomune))
        Return cf & CodiceContr(cf)
    End Function

    Private Shared Function Consonanti(testo As String) As String
        Dim risultato As String = ""
        For Each c As Char In UCase(testo)
            ' Only unaccented A-Z count, so spaces, apostrophes and accented letters are dropped.
            If c >= "A"c And c <= "Z"c And "AEIOU".IndexOf(c) < 0 Then risultato = risultato & c
        Next
        Return risultato
    End Function

    Private Shared Function Vocali(testo As String) As String
        Dim risultato As String = ""
        For Each c As Char In UCase(testo)
            If "AEIOU".IndexOf(c) >= 0 Then risultato = risultato & c
        Next
        Return risultato
    End Function

    Private Shared Function TreLettere(lettere As String) As String
        ' Pads short results with X. For example, "Fo" gives F then O, plus X, which is "FOX".
        Return Microsoft.VisualBasic.Left(lettere & "XXX", 3)
    End Function
End Class
