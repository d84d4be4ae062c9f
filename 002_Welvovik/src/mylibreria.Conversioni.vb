' Shared helper routines for a Windows Forms program: they turn database and user values into
' numbers, strings and dates, store and read keyed default values, fill DataGridView controls from
' ADODB recordsets, compute check characters for barcodes and tax codes, round amounts and wrap
' text for printing. CdblX is the central numeric parser, and Nulloto0, the zerotoVuoto family and
' the grid fillers route values through it. Many helpers first unwrap an ADODB.Field to its Value
' so callers can pass fields directly. Rp escapes each text value spliced into the SQL run on
' Conn. Defaults live either in the valoridefault table, keyed by code and PC identifier, or in a
' tab-separated assets\valoridefault.ini beside the executable.
Imports System.IO
Imports System.Drawing.Printing
Imports ADODB
Imports System.Reflection
Imports System.Net.Mail
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math

Partial Module mylibreria




    ''' <summary>
    ''' Returns 1 plus the sum of the six byte values of the MAC address of the first IP-enabled
    ''' adapter, e.g. "00:00:00:00:00:0A" gives 11. With no enabled adapter the address stays empty,
    ''' each Val("&amp;H") is 0 and the result is 1. Any WMI failure also yields 1.
    ''' </summary>
    Public Function MacAddress()
        Dim valore As Integer = 1
        Try
            Dim mc As System.Management.ManagementClass
            Dim moc As System.Management.ManagementObjectCollection
            Dim mo As System.Management.ManagementObject
            Dim indirizzo As String
            indirizzo = ""
            mc = New System.Management.ManagementClass("Win32_NetworkAdapterConfiguration")
            moc = mc.GetInstances()
            For Each mo In moc
                If mo("IPEnabled") = True Then
                    indirizzo = mo("MacAddress").ToString()
                    Exit For
                End If
            Next
            ' i takes 1, 4, 7, 10, 13, 16, so Mid reads each two-digit hex pair and skips the
            ' separator between pairs.
            For i = 1 To 16 Step 3
                valore = valore + Val("&H" + Mid(indirizzo, i, 2))
            Next

            Return valore
        Catch ex As Exception
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Each character listed in mycaratteri is replaced by an underscore, e.g. ("a/b:c", "/:")
    ''' gives "a_b_c". An empty list returns the text unchanged.
    ''' </summary>
    Public Function MultiReplace(ByVal mytesto As String, ByVal mycaratteri As String) As String
        Dim ss As Integer = mycaratteri.Length
        Dim i As Integer
        For i = 1 To ss
            mytesto = mytesto.Replace(Mid(mycaratteri, i, 1), "_")
        Next
        MultiReplace = mytesto
    End Function

    ''' <summary>
    ''' Reads the descrizione stored for a code and PC identifier, which defaults to 0. It returns
    ''' "" when no row matches, and any exception is swallowed.
    ''' </summary>
    Public Function LeggiValoredefault(ByVal codice As String, Optional MyIdentificaativopc As Integer = 0) As String
        Try
            Dim rst As New Recordset
            rst.Open("select * from valoridefault where codice='" & Rp(codice) & "' and identificativopc=" & MyIdentificaativopc, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            ' Right after Open, BOF is true only when the recordset has no rows.
            If Not rst.BOF Then
                LeggiValoredefault = rst.Fields("descrizione").Value
                rst.Close()
                Exit Function
            Else
                rst.Close()
                Return ""
            End If
        Catch ex As Exception

        End Try
    End Function

    Public Function EsisteColonnaGriglia(ByVal griglia As DataGridView, ByVal Nomecolonna As String) As Boolean
        Dim i As Integer
        For i = 0 To griglia.ColumnCount - 1
            If griglia.Columns(i).Name.ToUpper = Nomecolonna.ToUpper Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Inserts the code and PC pair when it has no row, otherwise updates its descrizione, so each
    ''' pair keeps at most one row through this routine. Errors are swallowed.
    ''' </summary>
    Public Sub ScriviValoredefault(ByVal codice As String, ByVal descrizione As String, Optional MyIdentificaativopc As Integer = 0)
        Try
            Dim rst As New Recordset
            rst.Open("select * from valoridefault where codice='" & Rp(codice) & "' and identificativopc=" & MyIdentificaativopc, Conn, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
            If rst.BOF Then
                Conn.Execute("insert into valoridefault (codice,descrizione,identificativopc) values ('" & Rp(codice) & "','" & Rp(descrizione) & "'," & MyIdentificaativopc & ")")
            Else
                Conn.Execute("update valoridefault set descrizione='" & Rp(descrizione) & "' where codice='" & Rp(codice) & "' and identificativopc=" & MyIdentificaativopc)
            End If
            rst.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid's columns from the recordset's fields, one per field with the field name
    ''' as both name and header. It then copies rows from the cursor's current position up to EOF,
    ''' leaving the recordset at EOF.
    ''' </summary>
    Public Sub RiempiGrigliaFromRst(ByVal rst As ADODB.Recordset, ByVal griglia As DataGridView)
        Dim Indice As Integer
        Dim campo As Field

        griglia.Rows.Clear()

        ' Rows are cleared before the columns are removed.
        griglia.ColumnCount = 0
        For Each campo In rst.Fields
            griglia.Columns.Add(campo.Name, campo.Name)
        Next
        ' Column widths are applied only after the new columns exist.
        LeggilarghezzaColonne(griglia)
        Indice = -1
        While Not rst.EOF
            Indice += 1
            griglia.Rows.Add()
            For Each campo In rst.Fields
                ' Date cells get the short date format, and a null date leaves the cell empty. A
                ' null adNumeric value goes through Nulloto0 and shows as formatted zero.
                If campo.Type = DataTypeEnum.adDBDate Or campo.Type = DataTypeEnum.adDBTimeStamp Then
                    If IsDate(campo.Value) Then
                        griglia.Item(campo.Name, Indice).Value = Format(campo.Value, "d")
                    End If
                ElseIf campo.Type = DataTypeEnum.adNumeric Then
                    griglia.Item(campo.Name, Indice).Value = Format(Nulloto0(campo.Value), SFormato)
                Else
                    griglia.Item(campo.Name, Indice).Value = campo.Value
                End If
            Next
            rst.MoveNext()
        End While

    End Sub

    ''' <summary>
    ''' Keeps the grid's existing columns and fills only fields whose name matches a column,
    ''' ignoring case; other fields are skipped. Here adCurrency rather than adNumeric values are
    ''' formatted with SFormato.
    ''' </summary>
    Public Sub RiempiGrigliaFromRstSuColonne(ByVal rst As ADODB.Recordset, ByVal griglia As DataGridView)
        Dim Indice As Integer
        Dim campo As Field

        griglia.Rows.Clear()
        LeggilarghezzaColonne(griglia)
        Indice = -1
        While Not rst.EOF
            Indice += 1
            griglia.Rows.Add()

            For Each campo In rst.Fields
                If EsisteColonnaGriglia(griglia, campo.Name) Then
                    If campo.Type = DataTypeEnum.adDBDate Or campo.Type = DataTypeEnum.adDBTimeStamp Then
                        If IsDate(campo.Value) Then
                            griglia.Item(campo.Name, Indice).Value = Format(campo.Value, "d")
                        End If
                    ElseIf campo.Type = DataTypeEnum.adCurrency Then
                        griglia.Item(campo.Name, Indice).Value = Format(campo.Value, SFormato)
                    Else
                        griglia.Item(campo.Name, Indice).Value = campo.Value
                    End If
                End If
            Next

            rst.MoveNext()
        End While

    End Sub

    ''' <summary>
    ''' File-based counterpart of the valoridefault table. Each line is "code&lt;TAB&gt;value" and
    ''' codes are compared ignoring case. Tipo "S" writes descrizione and returns "". Any other tipo
    ''' returns the value of the first matching line, or "" when the file or code is absent. An
    ''' empty code returns "" without touching the file.
    ''' </summary>
    Public Function Valoredefault(ByVal tipo As String, ByVal codice As String, Optional ByVal descrizione As String = "") As String
        Dim NomeFilePriorita As String = My.Application.Info.DirectoryPath & "\assets\valoridefault.ini"
        Dim Dati() As String = Nothing

        If codice = "" Then Return ""
        If tipo.ToUpper = "S" Then
            If IO.File.Exists(NomeFilePriorita) Then Dati = IO.File.ReadAllLines(NomeFilePriorita)
            Dim presente = False
            If Not IsNothing(Dati) Then
                For i = 0 To Dati.Length - 1
                    If Dati(i).Split(vbTab)(0).ToUpper = codice.ToUpper Then
                        ' The key keeps its stored spelling; only the value after the tab is
                        ' replaced.
                        Dati(i) = Dati(i).Split(vbTab)(0) & vbTab & descrizione
                        presente = True
                        Exit For
                    End If
                Next
                IO.File.WriteAllLines(NomeFilePriorita, Dati)
            End If
            ' A code not found in an existing file, or any code when the file is absent, is added
            ' with AppendAllText.
            If presente = False Then
                IO.File.AppendAllText(NomeFilePriorita, codice & vbTab & descrizione)
            End If
            Return ""
        Else
            If IO.File.Exists(NomeFilePriorita) Then Dati = IO.File.ReadAllLines(NomeFilePriorita)
            If Not IsNothing(Dati) Then
                For i = 0 To Dati.Length - 1
                    If Dati(i).Split(vbTab)(0).ToUpper = codice.ToUpper Then
                        Return Dati(i).Split(vbTab)(1)
                    End If
                Next
                Return ""
            End If
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Weighted sum over the first 40 characters: each character code minus 60, times 10 minus its
    ''' position, so the weights turn negative after the tenth character. "A" (65) gives (65-60)*9 =
    ''' 45, and 45*144556+98 = 6505118.
    ''' </summary>
    Public Function Keycode(ByVal Chiave As String) As Long
        Dim a, max, ik As Integer
        a = 0
        max = Len(Left(Chiave, 40))
        For ik = 1 To max
            a = a + (Asc(Mid(Chiave, ik, 1)) - 60) * (10 - ik)
        Next
        Keycode = (Math.Abs(a) * 144556) + 98
    End Function

    Public Function adessorovescio() As String
        ' Builds year_month_day_hour_minute_second with every part after the year zero-padded to
        ' two digits by giust, so such strings sort chronologically as plain text.
        adessorovescio = Now.Year & "_" & giust(Now.Month, "0", 2) & "_" & giust(Now.Day, "0", 2) & "_" & giust(Now.Hour, "0", 2) & "_" & giust(Now.Minute, "0", 2) & "_" & giust(Now.Second, "0", 2)
    End Function

    Public Function zerotoVuoto(ByVal Testo As Object) As String
        ' Null, zero and non-numeric text all give 0 through CdblX, so each of them becomes "".
        ' Other values are returned as they came.
        If CdblX(Nulloto0(Testo)) = 0 Then
            Return ""
        Else
            Return Testo
        End If
    End Function

    Public Function zerotoVuotoCurrency(ByVal Testo As Object) As String
        If CdblX(Nulloto0(Testo)) = 0 Then
            Return ""
        Else
            ' Nonzero values are returned formatted with SFormato.
            Return Format(CdblX(Nulloto0(Testo)), SFormato)
        End If
    End Function

    Public Function zerotoVuotof(ByVal Testo As Object) As String
        If CdblX(Nulloto0(Testo)) = 0 Then
            Return ""
        Else
            Return Format(CdblX(Testo), SFormato)
        End If
    End Function

    Public Function NullotoVuoto(ByVal Testo As Object) As String
        ' Unwrapping the Field lets the DBNull test see the stored value. A value that fails
        ' string conversion is caught and also becomes "".
        If TypeOf Testo Is ADODB.Field Then Testo = Testo.Value
        Try
            If IsDBNull(Testo) Or IsNothing(Testo) Then
                NullotoVuoto = ""
            Else
                NullotoVuoto = Testo
            End If
        Catch ex As Exception
            NullotoVuoto = ""
        End Try
    End Function

    Public Function Nulloto0(ByVal Testo As Object) As Decimal
        If TypeOf Testo Is ADODB.Field Then Testo = Testo.Value
        If IsDBNull(Testo) Then
            Nulloto0 = 0
        Else
            Nulloto0 = CdblX(Testo)
        End If
    End Function

    Public Function FormatoData(ByVal mydata) As String
        If TypeOf mydata Is ADODB.Field Then mydata = mydata.Value
        If IsDate(mydata) Then
            Return Format(mydata, "d")
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' EAN check digit for 12 or 13 characters (LL=13) or 7 or 8 (LL=8). The digit at LL-1 and
    ''' every second one leftward are weighted 3, the rest 1, and the result is the distance up to
    ''' the next multiple of 10. For "400638133393": 23*3 + 20 = 89, (Int(88/10)+1)*10 - 89 = 1.
    ''' With 13 or 8 characters the last one is ignored. Other lengths leave LL at 0 and return "0".
    ''' </summary>
    Public Function CheckBar(ByVal f As Object) As String
        Dim parit As Integer
        Dim LL As Integer
        Dim r As Integer
        Dim ean As String
        ean = RTrim(f)
        If Len(ean) = 12 Or Len(ean) = 13 Then
            LL = 13
        End If ' controllo su EAN 13
        If Len(ean) = 7 Or Len(ean) = 8 Then
            LL = 8
        End If ' controllo su EAN 8
        parit = 0
        For r = LL - 1 To 1 Step -2 ' lavora da destra a sinistra saltando un carattere
            parit = parit + CdblX(Mid(ean, r, 1))
        Next
        parit = parit * 3
        For r = LL - 2 To 1 Step -2 ' lavora da destra a sinistra saltando un carattere (partendo dal successivo)
            parit = parit + CdblX(Mid(ean, r, 1))
        Next
        ' Str adds a leading space to non-negative numbers and LTrim removes it.
        CheckBar = LTrim(Str((Int((parit - 1) / 10) + 1) * 10 - parit))
        'esegue il modulo
    End Function

    ''' <summary>
    ''' A valid date string is returned unchanged. Otherwise the text is padded with six spaces and
    ''' cut into 2-2-2 parts, so "010203" becomes "01/02/03". When that is not a date either, the
    ''' placeholder "  /  /  " is returned.
    ''' </summary>
    Public Function pdata(ByVal da As String) As String
        If IsDate(da) Then
            pdata = da
        Else
            da = da & Space(6)
            pdata = Left(da, 2) & "/" & Mid(da, 3, 2) & "/" & Mid(da, 5, 2)
            If Not IsDate(pdata) Then pdata = "  /  /  "
        End If
    End Function

    ''' <summary>
    ''' Rounds Numero to a multiple of Lire. p=0 adds 0.499999 (round half up), p=1 adds 0.999999
    ''' (round up), p=-1 adds 0.001 (round down except within 0.001 below a step), and any other p
    ''' truncates. Example: (12.34, 0.05, 0) gives 246.8+0.499999 → 247 → 12.35. Errors return 0.
    ''' </summary>
    Public Function Arrot(ByVal Numero As Double, ByVal Lire As Decimal, Optional ByVal p As Integer = 0) As Double

        Dim correzione As Single
        Try
            Select Case p
                Case -1
                    correzione = 0.001
                Case 0
                    correzione = 0.499999
                Case 1
                    correzione = 0.999999
            End Select
            ' Above one million, only the part beyond whole millions is rounded and the millions
            ' are added back unchanged.
            If Numero > 1000000 Then
                Dim Migliaia As Long
                Migliaia = Int(Numero / 1000000)
                Arrot = (Int(((Numero - (Migliaia * 1000000)) / Lire) + correzione) * Lire) + (Migliaia * 1000000)
            Else
                If IsDBNull(Numero) Then Numero = 0
                Arrot = Int(Numero / Lire + correzione) * Lire
            End If
        Catch ex As Exception
            Arrot = 0
        End Try
    End Function

    ''' <summary>
    ''' Turns any value into a Double and never fails on text: DBNull, empty or non-numeric input
    ''' gives 0. When both "," and "." appear, dots are thousands separators and the comma is the
    ''' decimal mark, so "1.234,56" gives 1234.56. A lone comma is a decimal mark: "3,5" gives 3.5.
    ''' </summary>
    Public Function CdblX(ByVal ww As Object) As Double
        If TypeOf ww Is ADODB.Field Then ww = ww.Value
        Dim a As String
        If IsDBNull(ww) Then
            CdblX = 0
        Else
            a = ww
            If InStr(a, ",") > 0 And InStr(a, ".") > 0 Then
                a = Trim(Replace(NullotoVuoto(a), ".", ""))
                a = Trim(Replace(NullotoVuoto(a), ",", "."))
            Else
                a = Trim(Replace(NullotoVuoto(a), ",", "."))
            End If
            ' A leading "0" turns ".5" into "0.5" before the numeric test.
            If Left(a, 1) = "." Then a = "0" & a
            If a = "" Or Not IsNumeric(a) Then
                CdblX = 0
            Else
                CdblX = Val(a)
            End If
        End If
    End Function

    ''' <summary>
    ''' Empty input is accepted. Sixteen characters are checked by CodiceContr on the first 15.
    ''' Codes over five characters starting with two non-digits other than "IT" are accepted
    ''' unchecked. Otherwise 11 digits are required, after stripping a two-letter prefix from 13
    ''' characters.
    ''' </summary>
    Public Function CON_CF_PI(ByVal FRASE As String) As Boolean
        Dim codice As String
        Dim a As Short
        Dim b, c As Short

        a = 0
        codice = UCase(FRASE)

        If codice = "" Then Return True ' tale esce comunque senza controllo

        If Len(codice) = 16 Then ' esegue la verifica di codice fiscale errato
            If Right(codice, 1) = CodiceContr(Left(codice, 15)) Then
                Return True
            Else
                Return False
            End If
        End If
        If (Len(codice) > 5) Then
            If Not IsNumeric(Mid(codice, 1, 2)) Then
                If codice.Substring(0, 2).ToUpper <> "IT" Then
                    Return True
                End If
            End If
        End If
        If Len(codice) <> 11 And Len(codice) <> 13 Then Return False

        If Len(codice) = 13 Then
            If Not IsNumeric(Left(codice, 2)) Then
                codice = Mid(codice, 3)
            End If
        End If

        If Not IsNumeric(codice) Then
            Return False
        End If
        b = 0
        ' Digits at odd positions 1-9 are added as they are, digits at even positions 2-10 are
        ' doubled with the two digits of a result of 10 or more summed, and the check is (10 -
        ' last digit of the total) mod 10. For "12345678903": 25 + 22 = 47, and 10 - 7 = 3 matches
        ' the last digit.
        For a = 1 To 9 Step 2
            b = b + CdblX(Mid(codice, a, 1))
        Next a
        c = 0
        For a = 2 To 10 Step 2
            c = CdblX(Mid(codice, a, 1)) * 2
            If c < 10 Then
                b = b + c
            Else
                b = b + CdblX(Mid(LTrim(Str(c)), 1, 1)) + CdblX(Mid(LTrim(Str(c)), 2, 1))
            End If
        Next a
        Dim d As Short = CdblX(Right(LTrim(Str(b)), 1))
        Dim e As Short
        If d = 0 Then
            e = 0
        Else
            e = 10 - d
        End If
        If e = CdblX(Right(codice, 1)) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Doubles single quotes and backslashes so text can sit inside a quoted SQL literal, e.g.
    ''' "l'uno" becomes "l''uno". Nothing becomes "".
    ''' </summary>
    Public Function Rp(ByVal testo As String) As String
        If Not IsNothing(testo) Then
            Return testo.Replace("'", "''").Replace("\", "\\")
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Computes the check letter for a 15-character code after trimming and upper-casing; any other
    ''' length returns "". The result is "A" plus the total mod 26.
    ''' </summary>
    Public Function CodiceContr(ByVal t1 As String) As String

        Dim c, lun As Short
        Dim Codice As String
        'dichiara una variabile Codice come stringa
        Dim vv As Short
        Dim rr, xx As Short
        Codice = UCase(LTrim(RTrim(t1)))
        lun = Len(Codice)
        'verifica che il codice fiscale non sia gia' scritto
        If lun <> 15 Then
            Return ""
        End If
        vv = 0 'lo rende inizialmente uguale a zero

        ' At each even position a letter adds its offset from "A" (0 to 25) and the GoTo skips the
        ' digit branch; a digit adds its own value.
        For c = 2 To 14 Step 2

            For rr = 65 To 90
                If Mid(Codice, c, 1) = Chr(rr) Then
                    vv = CShort(vv + rr) - 65
                    GoTo chi
                End If
            Next rr
            vv = vv + CdblX(Mid(Codice, c, 1))
chi:
        Next c
        'registra era in dati
        Dim Era, Dispari As String
        Era = "BAKPLCQDREVOSFTGUHMINJWZYX"
        Dispari = "10---2-3-4---5-6-7-8-9"
        ' At each odd position the character adds its 1-based position minus one in Era and in
        ' Dispari, for whichever string contains it.
        For c = 1 To 15 Step 2
            'rende stringa
            If InStr(Era, Mid(Codice, c, 1)) Then vv = vv + (InStr(Era, Mid(Codice, c, 1)) - 1)
            'esegue l'instr del carattere su dati
            If InStr(Dispari, Mid(Codice, c, 1)) Then vv = vv + (InStr(Dispari, Mid(Codice, c, 1)) - 1)
            '-1 poichè con i valori A = 0, C = 2 ed E = 4 non funzionerebbe
        Next c
        xx = vv Mod 26
        Return Chr(xx + 65)
    End Function

    ''' <summary>
    ''' Left-pads a value with the first character of CR (default space) to nn characters (default
    ''' 10), e.g. (7, "0", 2) gives "07". Longer text is returned whole. Non-strings go through Str,
    ''' whose leading space is removed by LTrim.
    ''' </summary>
    Public Function giust(ByVal at As Object, Optional ByVal CR As String = "", Optional ByVal nn As Integer = 0) As String
        If TypeOf at Is ADODB.Field Then at = at.Value
        Dim k

        If CR = "" Then CR = " "
        If nn = 0 Then nn = 10
        If VarType(at) <> vbString Then
            k = Str(at)
        Else
            k = at
        End If
        k = NullotoVuoto(LTrim(k))
        If Len(k) >= nn Then
            Return k
        Else
            Return StrDup(nn - Len(k), CR) + k
        End If
    End Function


    '''<summary>
    ''' Crea una stringa giustificata per la stampa
    ''' </summary>
    Public Function TestoGiustificato(ByVal MyTesto As String, ByVal e As System.Drawing.Printing.PrintPageEventArgs, carattereStampa As Font, AreaWidth As Short) As String
        ' Words are gathered into ss until adding the next one would reach AreaWidth-1. The line
        ' is then widened by doubling spaces, left to right, until its measured width reaches
        ' AreaWidth-BB or it has no spaces. Filled lines are joined to the result with a single
        ' space, and the last line is left unpadded.
        Dim a As String = ""
        Dim vv As String() = Split(MyTesto, Space(1))
        Dim ss As String = ""
        Dim cc As Short
        Dim BB As Short = 5
        For Each i In vv
            cc = e.Graphics.MeasureString(ss & IIf(ss <> "", " ", "") & i, carattereStampa).Width
            If cc >= AreaWidth - 1 Then ' passiamo a capo
                Dim pp As String() = Split(ss, Space(1))

                ss = RTrim(ss)
                cc = 0
                While cc < AreaWidth - BB AndAlso InStr(ss, " ") > 0
                    Dim iii As Short
                    For iii = 1 To Len(ss)
                        If Mid(ss, iii, 1) = " " Then
                            ss = Strings.Left(ss, iii) & Mid(ss, iii)
                            ' Steps past the inserted space so the next gap, not the same one, is
                            ' widened.
                            iii += 1
                        End If
                        cc = e.Graphics.MeasureString(ss, carattereStampa).Width
                        If cc >= AreaWidth - BB Then Exit For
                    Next
                End While
                a = a & ss & " "
                ss = ""
            End If
            ss = ss & IIf(ss <> "", " ", "") & i
        Next
        Return a & ss
    End Function

    ''' <summary>
    ''' Works on character positions and assumes a dd/mm/yyyy text layout: it returns mm/dd/yy,
    ''' keeping only the last two characters of the year.
    ''' </summary>
    Public Function DataItToUs(ByVal da) As String
        If TypeOf da Is ADODB.Field Then da = da.Value
        If IsDate(da) Then
            Return Mid(da, 4, 2) & "/" & Strings.Left(da, 2) & "/" & Strings.Right(da, 2)
        Else
            Return ""
        End If
    End Function

    Public Function DataToMySql(ByVal da) As String
        If TypeOf da Is ADODB.Field Then da = da.Value
        If IsDate(da) Then
            ' Year, month and day are joined with slashes and are not zero-padded.
            Return CDate(da).Year & "/" & CDate(da).Month & "/" & CDate(da).Day
        Else
            Return ""
        End If
    End Function

    Public Function str_to_date(ByVal mydata As String) As String
        ' Builds a SQL str_to_date expression that parses day/month/four-digit-year text; Rp
        ' escapes the quotes.
        Return "str_to_date('" & Rp(mydata) & "','%d/%m/%Y') "
    End Function

    ''' <summary>
    ''' Object overload of pdata: it unwraps an ADODB.Field, then applies the same valid-date or
    ''' 2-2-2 split rule.
    ''' </summary>
    Public Function pdata(ByVal da) As String
        If TypeOf da Is ADODB.Field Then da = da.Value
        If IsDate(da) Then
            pdata = da
        Else
            da = da + Space(6)
            pdata = Strings.Left(da, 2) & "/" & Mid(da, 3, 2) & "/" & Mid(da, 5, 2)
            If Not IsDate(pdata) Then pdata = "  /  /  "
        End If
    End Function

End Module
