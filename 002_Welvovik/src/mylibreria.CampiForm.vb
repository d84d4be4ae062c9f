Imports System.Data.Common
Imports System.IO
Imports Elreren

Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports MadMilkman.Ini
Imports System.Drawing.Printing
Imports FluentValidation
Imports ADODB


Partial Module mylibreria

    Public Function PulisciDaCaratteri32_125(mytesto As String) As String
        Dim risultato As String = ""
        Dim mylen As Integer = mytesto.Length
        Dim i As Integer
        For i = 1 To mylen
            Dim carattere As String = Mid(mytesto, i, 1)
            ' Each character outside codes 32 to 125 becomes a space, so the length is kept. For
            ' example, "a" & vbTab & "b~" gives "a b " because tab is 9 and ~ is 126.
            If Asc(carattere) < 32 Or Asc(carattere) > 125 Then
                carattere = " "
            End If
            risultato += carattere
        Next
        Return risultato
    End Function


    Public Function CdblV(ByVal ww As String) As Object
        ' Reads Italian-style numbers: dots are dropped as thousands separators and then the comma
        ' becomes the decimal point. For example, "1.234,5" becomes "1234.5", which Val turns into
        ' 1234.5; empty or non-numeric text gives 0.
        Dim appogg As String = Replace(ww, ".", "")
        appogg = Replace(appogg, ",", ".")
        If appogg = "" Or IsNumeric(appogg) = False Then
            CdblV = 0
            Exit Function
        End If
        CdblV = Val(appogg)
    End Function

    Public Function PrimaParola(ByVal dd As String) As String
        Dim Zz() As String
        ' Split with no delimiter cuts at spaces, so "abc def" gives "abc"; empty input returns an
        ' empty string.
        Zz = Split(dd)
        If dd <> "" Then PrimaParola = Zz(0) Else PrimaParola = ""
    End Function

    Public Sub ResetColonneGriglia(ByVal griglia As DataGridView)
        For Each colonna As DataGridViewColumn In griglia.Columns
            ' Only columns squeezed below 10 pixels are reset to 50, and wider ones keep their
            ' width.
            If colonna.Width < 10 Then colonna.Width = 50
        Next
        MsgBox("Reset colonne completato", MsgBoxStyle.Information)
    End Sub

    ' SendKeys reads + ^ % ~ ( ) { } [ ] as control codes: each is wrapped in braces, so the text
    ' is typed as it is.
    Public Function EscapeSendKeys(ByVal testo As String) As String
        If testo Is Nothing Then Return testo
        ' For example, "50%+1" becomes "50{%}{+}1".
        Return Regex.Replace(testo, "[+^%~(){}\[\]]", "{$0}")
    End Function

    ' An attachment grid stores the typed value with its dots as commas, except the description
    ' text.
    Public Function ValoreAllegato(ByVal colonna As String, ByVal valore As String) As String
        If colonna.ToUpper = "DESCRIZIONE" Then Return valore
        ' For example, "3.5" is stored as "3,5" in any column except one named Descrizione in any
        ' letter case.
        Return valore.Replace(".", ",")
    End Function

    ' Removes the grid row whose column colonna holds id (the record just deleted), so the grid
    ' need not be reloaded.
    Public Sub RimuoviRigaGriglia(ByVal griglia As DataGridView, ByVal colonna As Integer, ByVal id As Object)
        For Each r As DataGridViewRow In griglia.Rows
            ' Both sides go through CdblX, so the text "5" matches the number 5. Only the first
            ' matching row is removed, and Exit For ends the loop right after the collection
            ' changes.
            If CdblX(r.Cells(colonna).Value) = CdblX(id) Then griglia.Rows.Remove(r) : Exit For
        Next
    End Sub

    ' shift pragramatico dei file
    ' il primo bit serve per la corruzione del file
    ' il secondof bit per proteggere il file dalle operazioni in chde non si fa in tempo a correggere la situazione
    Public Sub Shift(ByVal nfile As String, nbit As Integer)
        ' The file is opened in random mode with records of one byte, so record 1 is its first
        ' byte. With nbit 1 a byte of 0 becomes 1, with any other nbit a byte of 1 becomes 0, and
        ' other byte values or a missing file leave everything unchanged.
        Dim i As Integer, mybyte As Byte
        If Not File.Exists(nfile) Then Exit Sub
        i = FreeFile()
        FileOpen(i, nfile, OpenMode.Random, , OpenShare.Shared, 1)
        FileGet(i, mybyte, 1)
        If nbit = 1 Then
            If mybyte = 0 Then
                mybyte = "1"
                FilePut(i, mybyte, 1)
            End If
        Else
            If mybyte = 1 Then
                mybyte = "0"
                FilePut(i, mybyte, 1)
            End If
        End If
        FileClose(i)
    End Sub

    ''' <summary>
    ''' Checks for a column by opening a one-row query (MySQL "limit 1" syntax) and comparing field
    ''' names in any letter case. A missing or closed myconn (State 0) is replaced by the global
    ''' Conn.
    ''' </summary>
    Public Function EsisteCampoDaTabella(ByVal mytabella As String, ByVal Campo As String, Optional myconn As ADODB.Connection = Nothing) As Boolean
        Dim rs As New ADODB.Recordset
        If IsNothing(myconn) Then myconn = Conn
        If myconn.State = 0 Then myconn = Conn
        If IsNothing(myconn) OrElse myconn.State = 0 Then
            rs.Open("Select  * from " & mytabella & "  limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            For Each f As ADODB.Field In rs.Fields
                If f.Name.ToUpper = Campo.ToUpper Then Return True
            Next
            Return False
        End If
        rs.Open("Select  * from " & mytabella & "  limit 1", myconn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        For Each f As ADODB.Field In rs.Fields
            If f.Name.ToUpper = Campo.ToUpper Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Names are compared in any letter case, and any error while reading the fields returns False.
    ''' </summary>
    Public Function EsisteCampo(ByVal Insieme As ADODB.Fields, ByVal Campo As String) As Boolean

        Try

            For Each elemento As ADODB.Field In Insieme
                If elemento.Name.ToUpper = Campo.ToUpper Then Return True
            Next

            Return False

        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Copies the current record into the controls named like its fields, with the names looked up
    ''' upper-cased; the ID field is skipped, and a recordset at BOF, as an empty one is, changes
    ''' nothing.
    ''' </summary>
    Public Sub LeggiCampiToForm(rst As ADODB.Recordset, myform As Form)
        Dim nomecampo As String = ""

        Dim c As Control
        Dim myform2 As New ControlsCollection(myform)
        If rst.BOF Then Exit Sub
        For Each f As ADODB.Field In rst.Fields
            nomecampo = UCase(f.Name)
            If nomecampo = "ID" Then Continue For
            If Not myform2.Controls.Contains(nomecampo) Then Continue For
            Dim control1 = myform2.Controls(nomecampo)
            c = control1
            Debug.Print(nomecampo)
            ' The case compares exact types, so a control derived from CheckBox or RadioButton
            ' goes to Case Else and gets its Text set instead.
            Select Case c.GetType
                Case GetType(RadioButton), GetType(CheckBox)
                    If TypeOf c Is RadioButton Then
                        Dim mioradio As RadioButton = c
                        ' A null field leaves the control unchecked; any other value is converted
                        ' to a Boolean.
                        mioradio.Checked = IIf(Not IsDBNull(f.Value), f.Value, 0)
                    Else
                        Dim miocheck As CheckBox = c
                        miocheck.Checked = IIf(Not IsDBNull(f.Value), f.Value, 0)
                    End If
                Case Else
                    On Error Resume Next
                    ' Errors from setting Text are ignored, so one unsuitable control doesn't stop
                    ' the loop.
                    c.Text = NullotoVuoto(f.Value)
                    On Error GoTo 0
            End Select
        Next
    End Sub
    ''' <summary>
    ''' The counterpart of LeggiCampiToForm: it writes control values into the fields of the open
    ''' recordset, where they stay in the record buffer until the caller updates it.
    ''' </summary>
    Public Sub ScriviCampiDaForm(rst As ADODB.Recordset, myform As Form, Optional FlagNuovo As Boolean = False)
        Dim nomecampo As String = ""
        Dim c As Control
        Dim insiemecontrolli As New ControlsCollection(myform)

        With rst
            For Each f As ADODB.Field In rst.Fields
                nomecampo = UCase(f.Name)
                ' On FRMANAGRAFICA an existing record keeps its CODICE; the code is written only
                ' when FlagNuovo is True.
                If FlagNuovo = False And myform.Name.ToUpper = "FRMANAGRAFICA" And f.Name.ToUpper = "CODICE" Then Continue For
                ' Auto-increment fields are never written, and fields with no control of the same
                ' name are left alone.
                If Not f.Properties.Item("IsAutoIncrement").Value And insiemecontrolli.Controls.Contains(nomecampo) Then
                    Dim ctrl = insiemecontrolli.Controls(nomecampo)
                    c = ctrl
                    If f.Type = DataTypeEnum.adDate Or f.Type = DataTypeEnum.adDBDate Or f.Type = DataTypeEnum.adDBTimeStamp Then
                        ' Date text goes through pdata, and anything that isn't a date then stores
                        ' null.
                        If IsDate(pdata(c.Text)) Then
                            f.Value = pdata(c.Text)
                        Else
                            f.Value = DBNull.Value
                        End If
                    ElseIf f.Type = DataTypeEnum.adNumeric Or f.Type = DataTypeEnum.adCurrency Or f.Type = DataTypeEnum.adDouble Or f.Type = DataTypeEnum.adSingle Or f.Type = DataTypeEnum.adInteger Or f.Type = DataTypeEnum.adSmallInt Then
                        f.Value = CdblX(c.Text)
                    ElseIf (f.Type = DataTypeEnum.adTinyInt Or f.Type = DataTypeEnum.adUnsignedTinyInt Or f.Type = DataTypeEnum.adBoolean) And (TypeOf c Is RadioButton Or TypeOf c Is CheckBox) Then
                        If TypeOf c Is RadioButton Then
                            Dim mioradio As RadioButton = c
                            f.Value = mioradio.Checked
                        Else
                            Dim miocheck As CheckBox = c
                            f.Value = miocheck.Checked
                        End If

                    Else
                        f.Value = c.Text
                    End If
                End If
            Next
        End With
    End Sub

    ''' <summary>
    ''' Loads the row with the given key into the controls named like its fields, skipping the key
    ''' field itself. If no row matches, the form is left unchanged.
    ''' </summary>
    Public Sub LeggiCampiToFormMySql(Mytabella As String, ByVal MyConn As ADODB.Connection, myform As Control, Optional NomeCampoChiave As String = "ID", Optional Chiave As Long = 0)
        Dim nomecampo As String = ""
        Dim c As Control
        Dim insiemecontrolli As New ControlsCollection(myform)
        Dim rst As New ADODB.Recordset
        ' The equality filter with "limit 1" returns at most one row, so the descending order has
        ' nothing to sort.
        rst.Open("Select  * from " & Mytabella & " where " & NomeCampoChiave & "=" & Chiave & " order by " & NomeCampoChiave & " desc  limit 1", MyConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If rst.BOF Then Exit Sub

        For Each f As ADODB.Field In rst.Fields
            nomecampo = UCase(f.Name)
            Try

                If nomecampo <> NomeCampoChiave.ToUpper And insiemecontrolli.Controls.Contains(nomecampo) Then
                    Dim ctrl = insiemecontrolli.Controls(nomecampo)
                    c = ctrl
                    If TypeOf c Is RadioButton Or TypeOf c Is CheckBox Then
                        If TypeOf c Is RadioButton Then
                            Dim mioradio As RadioButton = c
                            mioradio.Checked = IIf(Not IsDBNull(f.Value), f.Value, 0)
                        Else
                            Dim miocheck As CheckBox = c
                            miocheck.Checked = IIf(Not IsDBNull(f.Value), f.Value, 0)
                        End If
                    Else
                        c.Text = NullotoVuoto(f.Value)

                    End If
                End If

            Catch ex As Exception
                ' An error on one field is shown together with the field name, and the loop goes
                ' on with the next field.
                MsgBox(ex.Message & " (" & nomecampo & ")", MsgBoxStyle.Exclamation)
            End Try
        Next
    End Sub

    Public Function SeEsisteRecordMySql(Mytabella As String, ByVal MyConn As ADODB.Connection, NomeCampoChiave As String, Chiave As Object) As Boolean
        Dim rst As New ADODB.Recordset

        ' The key is concatenated as it is, so a text key has to arrive already inside quotes.
        rst.Open("Select " & NomeCampoChiave & " from " & Mytabella & " where " & NomeCampoChiave & "=" & Chiave & " limit 1", MyConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim esiste As Boolean = Not rst.BOF
        rst.Close()
        Return esiste
    End Function

    Public Function SeEsisteTabellaMySql(Mytabella As String, Nomedatabase As String, ByVal MyConn As ADODB.Connection) As Boolean
        Dim rst As New ADODB.Recordset

        ' Both names are written into string literals with backslashes and single quotes doubled;
        ' for example, the table "o'x" becomes 'o''x'.
        Dim query As String = "SELECT COUNT( * ) as t  FROM information_schema.tables WHERE table_schema =  '" & Replace(Replace(Nomedatabase, "\", "\\"), "'", "''") & "' and table_name =  '" & Replace(Replace(Mytabella, "\", "\\"), "'", "''") & "'"
        rst.Open(query, MyConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

        Dim esiste As Boolean = Nulloto0(rst.Fields("t").Value) > 0
        rst.Close()
        Return esiste

    End Function

    ''' <summary>
    ''' Reads the table list of an Access file through DAO, comparing names in any letter case and
    ''' skipping names that start with "MS". The database is closed in Finally, on Return as well.
    ''' </summary>
    Public Function SeEsisteTabella(Mytabella As String, Nomedatabase As String) As Boolean
        Dim db As New dao.DBEngine
        Dim dbconnection As dao.Database = db.OpenDatabase(Nomedatabase, False, False, ";pwd=YOUR_DB_PASSWORD")
        Dim ttable As dao.TableDef
        Try
            For Each ttable In dbconnection.TableDefs
                If Left(ttable.Name, 2) <> "MS" Then
                    If Mytabella.ToUpper = ttable.Name.ToUpper Then Return True
                End If
            Next

            Return False
        Finally
            dbconnection.Close()
        End Try
    End Function

    ''' <summary>
    ''' Writes the form into the row with the given key as a single UPDATE and returns the key of
    ''' the row written. Dates become literals, check boxes 1 or 0, numbers pass through RValuta,
    ''' and any other field goes as a text parameter.
    ''' </summary>
    Public Function ScriviCampiDaFormMySql(Mytabella As String, ByVal MyConn As ADODB.Connection, myform As Control, Optional NomeCampoChiave As String = "ID", Optional Chiave As Long = 0) As Long
        Dim rst As New ADODB.Recordset
        Dim rst_scheda As New ADODB.Recordset

        Dim nomecampo As String = ""
        Dim c As Control
        Dim insiemecontrolli As New ControlsCollection(myform)
        Dim strSQL As String = ""
        Dim valoriTesto As New List(Of String)
        rst.Open("Select  * from " & Mytabella & " where " & NomeCampoChiave & "=" & Chiave & " order by " & NomeCampoChiave & " desc  limit 1", MyConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        ' When no row matches, a blank row is created and Chiave takes its key, so the UPDATE
        ' targets it. rst stays empty, but its Fields still list the columns that the loop below
        ' reads.
        If rst.BOF Then Chiave = RecordVuotoMysql(Mytabella, MyConn, NomeCampoChiave, Chiave)
        With rst
            For Each f As ADODB.Field In rst.Fields
                nomecampo = UCase(f.Name)
                Dim quotapre As String = ""
                Dim quotasuf As String = ""
                Dim xbool As Boolean = False
                If Not f.Properties.Item("IsAutoIncrement").Value And insiemecontrolli.Controls.Contains(nomecampo) Then
                    Dim ctrl = insiemecontrolli.Controls(nomecampo)
                    c = ctrl
                    ' Only adDBDate and adDBTimeStamp fields are written as dates here; other
                    ' field types go through the branches below.
                    If f.Type = DataTypeEnum.adDBDate Or f.Type = DataTypeEnum.adDBTimeStamp Then
                        If IsDate(pdata(c.Text)) Then strSQL += "," & f.Name & "='" & DataToMySql(pdata(c.Text)) & "'" Else strSQL += "," & f.Name & "=null"
                    ElseIf TypeOf c Is RadioButton Or TypeOf c Is CheckBox Then
                        If TypeOf c Is RadioButton Then
                            Dim mioradio As RadioButton = c
                            strSQL += "," & f.Name & "=" & IIf(mioradio.Checked, 1, 0)
                        Else
                            Dim miocheck As CheckBox = c
                            strSQL += "," & f.Name & "=" & IIf(miocheck.Checked, 1, 0)
                        End If
                    ElseIf f.Type = DataTypeEnum.adNumeric Or f.Type = DataTypeEnum.adCurrency Or f.Type = DataTypeEnum.adDouble Or f.Type = DataTypeEnum.adSingle Or f.Type = DataTypeEnum.adInteger Or f.Type = DataTypeEnum.adSmallInt Then
                        ' RValuta turns a comma decimal into a dot for the SQL text. For example,
                        ' a value that prints as "1234,5" is written as 1234.5.
                        Dim valore As String = RValuta(CdblX(c.Text))
                        strSQL += "," & f.Name & "=" & valore
                    Else
                        ' Each question mark and its value are added in the same step, so
                        ' valoriTesto keeps the order the placeholders have in the statement.
                        strSQL += "," & quotapre & f.Name & quotasuf & "=?"
                        valoriTesto.Add(If(c.Text, ""))
                    End If
                End If
            Next
        End With
        Dim queryup As String = ""
        ' When no field has a matching control, no statement runs and the key is still returned.
        If strSQL <> "" Then
            ' Mid drops the leading comma; for example, ",a=1,b=?" becomes "a=1,b=?".
            queryup = "update " & Mytabella & " set " & Mid(strSQL, 2) & " where " & NomeCampoChiave & " = " & CdblX(Chiave)
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = MyConn
            cmd.CommandText = queryup
            For Each valoreTesto As String In valoriTesto
                ' The parameter size is the text length, raised to 1 for empty text so the size is
                ' never zero.
                cmd.Parameters.Append(cmd.CreateParameter("", DataTypeEnum.adVarWChar, ParameterDirectionEnum.adParamInput, Math.Max(valoreTesto.Length, 1), valoreTesto))
            Next
            cmd.Execute()
        End If

        Return Chiave
    End Function
    Public Function MyLeft(Testo As String, N As Integer) As String
        ' Returns the first N characters, or the whole text when it is shorter; for example,
        ' ("abcdef", 3) gives "abc".
        If Testo.Length < N Then Return Testo
        Dim m = Testo.Length
        Return Testo.Substring(0, N)
    End Function

    Public Function EmailAddressCheck(ByVal emailAddress As String) As Boolean
        Dim pattern As String = "^[a-zA-Z][\w\.-]*[a-zA-Z0-9]@[a-zA-Z0-9][\w\.-]*[a-zA-Z0-9]\.[a-zA-Z][a-zA-Z\.]*[a-zA-Z]$"
        Dim emailAddressMatch As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(emailAddress, pattern)
        If emailAddressMatch.Success Then
            EmailAddressCheck = True
        Else
            EmailAddressCheck = False
        End If
    End Function

    Public Function StringaRandom(Optional n As Integer = 8) As String
        Dim chars = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789"
        ' The Static Random is created once and shared by every call, so calls in quick succession
        ' draw from one sequence instead of reseeding.
        Static random As New Random()
        Dim risultato As New StringBuilder
        ' Lengths below 8 are raised to 8, so n = 4 still gives 8 characters.
        Dim len As Integer = Math.Max(n, 8)
        For i As Integer = 1 To len
            Dim c = random.Next(0, chars.Length)
            risultato.Append(chars.Substring(c, 1))
        Next
        Return risultato.ToString
    End Function

    ''' <summary>
    ''' Prepares a value for SQL text by turning a comma into a dot and doubling single quotes, so
    ''' 12,5 gives "12.5"; Nothing gives "0".
    ''' </summary>
    Public Function RValuta(ByVal testo As Object) As String

        If Not IsNothing(testo) Then
            Return testo.ToString.Replace(",", ".").Replace("'", "''")
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Makes sure a row with the key exists and returns its key. When none exists, it inserts a row
    ''' of defaults and takes the highest key; an existing row is reset as well, because every
    ''' column except the key and auto-increment columns is set to its type's empty value.
    ''' </summary>
    Public Function RecordVuotoMysql(Mytabella As String, ByVal MyConn As ADODB.Connection, Optional NomeCampoChiave As String = "ID", Optional Chiave As Long = 0) As Long
        Dim rst As New ADODB.Recordset
        Dim rst2 As New ADODB.Recordset
        Dim strSQL As String = ""
        rst.Open("Select  * from " & Mytabella & " where " & NomeCampoChiave & "=" & Chiave & " order by " & NomeCampoChiave & " desc  limit 1", MyConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        With rst
            If rst.BOF Then
                Dim aggiornato As Boolean
                aggiornato = False
                On Error Resume Next
                MyConn.Execute("insert into " & Mytabella & " values ()")
                ' The error is captured before On Error GoTo 0 clears Err, so a failed insert can
                ' still be thrown after error handling is restored.
                aggiornato = (Err.Number = 0)
                Dim erroreInserimento As Exception = Err.GetException()
                On Error GoTo 0
                If Not aggiornato Then Throw erroreInserimento
                ' The highest key after the insert is taken as the key of the new row.
                rst2.Open("Select max(" & NomeCampoChiave & ") as m  from " & Mytabella, MyConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Chiave = rst2.Fields("m").Value
                rst2.Close()
            End If
            For Each F As ADODB.Field In .Fields
                If Not F.Properties.Item("IsAutoIncrement").Value And F.Name.ToUpper <> NomeCampoChiave.ToUpper Then
                    ' Dates become null, numbers 0, tiny integers and booleans false, and
                    ' everything else an empty string.
                    If F.Type = DataTypeEnum.adDBDate Or F.Type = DataTypeEnum.adDBTimeStamp Then
                        strSQL += "," & F.Name & "=null"
                    ElseIf F.Type = DataTypeEnum.adNumeric Or F.Type = DataTypeEnum.adCurrency Or F.Type = DataTypeEnum.adDouble Or F.Type = DataTypeEnum.adSingle Or F.Type = DataTypeEnum.adInteger Or F.Type = DataTypeEnum.adSmallInt Then
                        strSQL += "," & F.Name & "=0"
                    Else
                        If F.Type = DataTypeEnum.adTinyInt Or F.Type = DataTypeEnum.adUnsignedTinyInt Or F.Type = DataTypeEnum.adBoolean Then
                            strSQL += "," & F.Name & "=false"
                        Else
                            strSQL += "," & F.Name & "=''"
                        End If
                    End If
                End If
            Next
        End With
        Dim queryup As String = ""

        ' A failing reset is ignored, and the key is still returned.
        On Error Resume Next
        queryup = "update " & Mytabella & " set " & Mid(strSQL, 2) & " where " & NomeCampoChiave & " = " & CdblX(Chiave)
        MyConn.Execute(queryup)
        On Error GoTo 0

        Return Chiave

    End Function
    ''' <summary>
    ''' Moves every row with a key of at least Chiave one key up, then blanks Chiave. For example,
    ''' with keys 5, 6 and 7, a blank row is created (say 8), CopiaRecordMySql is called with
    ''' sources 7, 6 and 5 and targets 8, 7 and 6, and finally key 5 is reset.
    ''' </summary>
    Public Sub TraslaMysql(Mytabella As String, ByVal MyConn As ADODB.Connection, NomeCampoChiave As String, Chiave As Long)
        Dim rst As New ADODB.Recordset
        Dim rst_sc As New ADODB.Recordset
        Dim mychiave As Long = Chiave
        ' The descending order makes each copy land on a key already copied out, so no row is
        ' overwritten before it has been read.
        rst.Open("select * from " & Mytabella & " where " & NomeCampoChiave & ">=" & mychiave & " order by " & NomeCampoChiave & " desc", MyConn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim NuovaChiave As Long = RecordVuotoMysql(Mytabella, MyConn, NomeCampoChiave)
        Do While Not rst.EOF
            CopiaRecordMySql(Mytabella, Mytabella, MyConn, NomeCampoChiave, rst.Fields(NomeCampoChiave).Value, NuovaChiave, "", Nothing)
            NuovaChiave = rst.Fields(NomeCampoChiave).Value
            rst.MoveNext()
        Loop
        rst.Close()

        RecordVuotoMysql(Mytabella, MyConn, NomeCampoChiave, NuovaChiave)


    End Sub

    ''' <summary>
    ''' Writes one element per control, named after the control and holding its Text as it is, and
    ''' places the result on the clipboard for IncollaCampiForm; a control whose Text raises an
    ''' error is skipped.
    ''' </summary>
    Public Sub CopiaCampiForm(Myform As Form)
        Dim insiemeControlli As New ControlsCollection(Myform)
        Dim testoXML As String = ""
        testoXML += "<?xml version=""1.0"" encoding=""utf-8"" standalone=""yes""?>" & vbCrLf
        testoXML += "<Campi>" & vbCrLf
        For Each c As Control In insiemeControlli.Controls
            Try
                testoXML += "<" & c.Name & ">" & c.Text & "</" & c.Name & ">"
                testoXML += vbCrLf
            Catch ex As Exception

            End Try
        Next
        testoXML += "</Campi>" & vbCrLf

        Clipboard.Clear()
        Clipboard.SetText(testoXML)
    End Sub

    Public Sub IncollaCampiForm(myform As Form, campidaescludere() As String)

        Dim insiemeControlli As New ControlsCollection(myform)
        Dim RecIn As Integer = 0
        Dim RecOut As Integer = 0
        Dim txmp As String = ""
        Dim testoCLIPBOARD As String = ""
        testoCLIPBOARD = Clipboard.GetText
        ' Splitting on Chr(13) alone leaves the line feed of each CrLf at the start of the next
        ' piece.
        Dim VettoreRighe As String() = testoCLIPBOARD.Split(Chr(13))
        For Each rigacorrente As String In VettoreRighe
            ' The field name is the first piece found between "</" and ">", taken from the closing
            ' tag of the line.
            Dim campodritto As List(Of String) = CampiCompresiTra(rigacorrente, "</", ">")
            Dim nomecampodritto As String = ""
            If campodritto.Count > 0 Then
                nomecampodritto = campodritto(0)
            End If
            ' The exclusion list is rebuilt for every line, and List.Contains compares names with
            ' case sensitivity.
            Dim Listadacontrollare As New List(Of String)
            For Each s As String In campidaescludere
                Listadacontrollare.Add(s)
            Next
            If Listadacontrollare.Contains(nomecampodritto) = False Then
                ' The value is the text between the opening and closing tags of that name; a line
                ' without them yields an empty value.
                Dim listacampicompresi As List(Of String) = CampiCompresiTra(rigacorrente, "<" & nomecampodritto & ">", "</" & nomecampodritto & ">")
                Dim valoredelcampo As String = ""
                If listacampicompresi.Count > 0 Then
                    valoredelcampo = listacampicompresi(0)
                End If
                If insiemeControlli.Controls.Contains(nomecampodritto) Then
                    Dim ctrl = insiemeControlli.Controls(nomecampodritto)
                    Dim c As Control = ctrl
                    Try
                        ' An error while setting Text is ignored, so a failing control doesn't
                        ' stop the rest of the paste.
                        c.Text = valoredelcampo
                    Catch ex As Exception

                    End Try
                End If
            End If
        Next

    End Sub


End Module
