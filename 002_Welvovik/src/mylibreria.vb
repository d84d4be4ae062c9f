' Shared helper routines that move data between database results, objects, XML files and form
' controls, and that handle string, date and filter formatting, column cleanup, machine checks and
' barcode images. MapCollectionToObject builds a name-keyed collection with
' ConvertFieldsToCollection before setting properties from it, while DaRstToObject copies the
' current ADODB row into an object through FastMember. EliminaNullTabella works on the shared Conn
' connection and NomeSchemaMySql schema name, which must be set before it is called. Barcodeean13
' turns a 13-digit code into a bar pattern by converting hex table entries to binary with binario,
' then draws the pattern one pixel per bar.
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net.Mail
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml
Imports System.Xml.Serialization
Imports Elreren
Imports System.Data.OleDb
Imports System.Security.Cryptography.X509Certificates
Imports ADODB
Imports FastMember
Imports System.Management
Imports Renci.SshNet
Imports System.Security.Cryptography

Partial Module mylibreria
    Public Flag As Short
    ''' <summary>
    ''' Any failure, including a query that returns no table so that Tables(0) is missing, is
    ''' swallowed and reported only as False.
    ''' </summary>
    Public Function DaQueryToXml(myquery As String, NomeFile As String, mysqlconnTemp As MySqlConnection) As Boolean
        'ritorna vero se riesce a generare il xml
        Try
            Dim mysqlcmd1 As New MySqlCommand(myquery, mysqlconnTemp)
            Dim mySqlAdp As New MySqlDataAdapter(mysqlcmd1)
            Dim dsUtenteLogin As New DataSet
            mySqlAdp.Fill(dsUtenteLogin)
            dsUtenteLogin.Tables(0).WriteXml(NomeFile)
            dsUtenteLogin.Dispose()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Copies by serializing to XML in memory and reading it back, so only members the
    ''' XmlSerializer handles survive, and a Nothing argument fails at GetType.
    ''' </summary>
    Public Function CreateDeepCopy(Of T)(obj As T) As T
        Using ms As New MemoryStream()
            Dim formatter As New XmlSerializer(obj.GetType())
            formatter.Serialize(ms, obj)

            ' The stream must be rewound after writing, or Deserialize would start reading at its
            ' end.
            ms.Seek(0, SeekOrigin.Begin)
            Return CType(formatter.Deserialize(ms), T)
        End Using
    End Function

    ''' <summary>
    ''' For each public property, the first control from ControlsCollection whose name matches
    ''' case-insensitively receives the value, and later controls with the same name are ignored.
    ''' </summary>
    Public Sub ScriviCampiDaFormApi(Of T As {Class, New})(oggetto As T, myForm As Form)
        Dim Controllo As New ControlsCollection(myForm)
        ' A Nothing object leaves the form untouched.
        If IsNothing(oggetto) Then Exit Sub
        Dim myProperty As PropertyInfo
        Dim nome As String
        Dim pp As PropertyInfo() = oggetto.GetType().GetProperties()
        For i = 0 To pp.Length - 1
            myProperty = pp(i)

            nome = UCase(myProperty.Name)
            For Each Ctrl3 As Control In Controllo.Controls
                If UCase(Ctrl3.Name) = nome Then
                    With Ctrl3
                        ' A Boolean property must be bound to a CheckBox, because the control is
                        ' cast to one before Checked is set.
                        If myProperty.PropertyType.Name = "Boolean" Then
                            Dim ck As CheckBox = New CheckBox
                            ck = Ctrl3
                            ck.Checked = myProperty.GetValue(oggetto, Nothing)
                        Else
                            .Text = RTrim(NullotoVuoto(myProperty.GetValue(oggetto, Nothing)))
                        End If
                    End With
                    Exit For
                End If
            Next Ctrl3
        Next i
    End Sub

    ''' <summary>
    ''' Field names become the collection keys, so two fields with the same name make Add throw.
    ''' </summary>
    Public Function ConvertFieldsToCollection(fields As ADODB.Fields) As Microsoft.VisualBasic.Collection
        Dim collection As New Microsoft.VisualBasic.Collection()
        For Each field As ADODB.Field In fields
            collection.Add(field.Value, field.Name)
        Next
        Return collection
    End Function
    ''' <summary>
    ''' Properties are found by exact field name, and each value is converted to the property's
    ''' type, so a null or DBNull value going to a value-type property makes ChangeType throw out of
    ''' this method.
    ''' </summary>
    Public Function MapCollectionToObject(rst As ADODB.Fields, obj As Object) As Object
        Dim objectType As Type = obj.GetType()
        Dim collection As Microsoft.VisualBasic.Collection = ConvertFieldsToCollection(rst)

        For Each fld As ADODB.Field In rst
            Dim propertyInfo As PropertyInfo = objectType.GetProperty(fld.Name)
            If propertyInfo IsNot Nothing Then
                Dim propertyValue As Object = collection.Item(fld.Name)
                propertyInfo.SetValue(obj, Convert.ChangeType(propertyValue, propertyInfo.PropertyType))
            End If
        Next

        Return obj
    End Function

    ''' <summary>
    ''' Fills members of newObject from the current row of rst, matching field names to member names
    ''' without regard to case and leaving members with no matching field as they were.
    ''' </summary>
    Public Sub DaRstToObject(Of T As {Class, New})(newObject As T, rst As ADODB.Recordset)
        Dim i As Short
        Dim k As Type
        Dim tc As TypeAccessor
        Dim proprieta As String
        proprieta = ""
        ' Every exception, including the null-argument one thrown just below, ends in a message
        ' box naming the last matched member, so nothing is thrown to the caller and members set
        ' before the error keep their values.
        Try
            If IsNothing(newObject) Then
                Throw New ArgumentNullException("newObject")
            End If

            ' An empty recordset, or one positioned before its first row, leaves the object
            ' unchanged.
            If rst.BOF Then Exit Sub 'non è stato trovato nulla


            k = newObject.GetType()
            tc = FastMember.TypeAccessor.Create(k)

            ' Utilizza FastMember per ottenere i membri dell'oggetto
            Dim members As FastMember.MemberSet = tc.GetMembers()
            Dim memberNames = members.Select(Function(mp) mp.Name)
            For i = 0 To rst.Fields.Count - 1
                Dim field As ADODB.Field = rst.Fields(i)

                ' Usa LINQ per trovare la prima corrispondenza tra il nome del campo e i membri
                proprieta = memberNames.FirstOrDefault(Function(fc) String.Equals(fc, rst.Fields(i).Name, StringComparison.OrdinalIgnoreCase))

                ' Fields with no matching member, and fields whose value is Nothing or DBNull, are
                ' skipped, so the member keeps its earlier value.
                If Not String.IsNullOrEmpty(proprieta) Then
                    ' Assegna il valore al campo corrispondente

                    If Not (IsNothing(rst.Fields(i).Value)) Then
                        If Not (IsDBNull(rst.Fields(i).Value)) Then
                            ' Tiny-integer and boolean fields become True for any nonzero value;
                            ' for example, a field holding 2 stores True.
                            If (field.Type = DataTypeEnum.adTinyInt) Or (field.Type = DataTypeEnum.adTinyInt) Or (field.Type = DataTypeEnum.adBoolean) Then
                                tc(newObject, proprieta) = rst.Fields(i).Value <> 0
                            ElseIf (field.Type = DataTypeEnum.adNumeric) Or (field.Type = DataTypeEnum.adNumeric) Or (field.Type = DataTypeEnum.adCurrency) Then
                                tc(newObject, proprieta) = CDec(rst.Fields(i).Value)
                            ElseIf (field.Type = DataTypeEnum.adDouble) Then
                                tc(newObject, proprieta) = Convert.ToDecimal(CdblX(rst.Fields(i).Value))
                            ElseIf field.Type = DataTypeEnum.adSingle Then
                                tc(newObject, proprieta) = CSng(rst.Fields(i).Value)
                            Else
                                tc(newObject, proprieta) = IIf(IsNothing(rst.Fields(i).Value), Nothing, rst.Fields(i).Value)
                            End If

                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message + " - " + proprieta)
        End Try
    End Sub
    ''' <summary>
    ''' Negative lengths are made positive, and Nothing or empty input comes back unchanged;
    ''' Left("ABC", -2) gives "AB", and a length over the string's length returns the whole string.
    ''' </summary>
    Public Function Left(value As String, maxLength As Integer) As String
        If String.IsNullOrEmpty(value) Then
            Return value
        End If
        maxLength = Math.Abs(maxLength)

        Return value.Substring(0, If(value.Length <= maxLength, value.Length, maxLength))
    End Function
    Public Function Right(value As String, maxLength As Integer) As String
        If String.IsNullOrEmpty(value) Then
            Return value
        End If
        maxLength = Math.Abs(maxLength)

        ' The start index is clamped to 0 when maxLength covers the string; Right("ABCDE", 2)
        ' starts at 3 and returns "DE".
        Return value.Substring(If(value.Length <= maxLength, 0, value.Length - maxLength), If(value.Length <= maxLength, value.Length, maxLength))
    End Function
    Public Function AggiungiSlash(lettera As String) As String
        ' "A" becomes "/A", while an empty value gets no slash and stays "".
        Return IIf(lettera <> "", "/", "") & lettera
    End Function
    Public Function SeEsisteMicrosoftPrinttoPDF() As Boolean
        For Each myPrinter As Object In System.Drawing.Printing.PrinterSettings.InstalledPrinters
            ' The installed printer name must equal this text exactly for the check to succeed.
            If myPrinter = "Microsoft Print to PDF" Then
                Return True

            End If
        Next myPrinter
        Return False

    End Function
    Public Function SeEsisteBullzipPDFPrinter() As Boolean
        Return False
    End Function
    ''' <summary>
    ''' The key is the text before the first "=", compared case-insensitively but not trimmed, so
    ''' "Server = x" only matches the key "Server ".
    ''' </summary>
    Public Function LeggiFileIni(Linee() As String, chiave As String) As String
        Dim Riga, s1 As String
        Dim p As Integer
        For Each Riga In Linee
            s1 = Riga.Split("=")(0)
            If s1.ToLower = chiave.ToLower Then
                p = InStr(Riga, "=")
                If p = 0 Then
                    Return ""
                Else
                    ' Everything after the first "=" is returned, so "Server=a=b" with key
                    ' "server" gives "a=b"; the first matching line wins, and a missing key gives
                    ' "".
                    Return Mid(Riga, p + 1)
                End If

            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Builds a condition meant to be appended after an existing WHERE; "a,b" on field F gives "
    ''' and (false or F='a' or F='b')", and the leading false keeps the OR chain valid.
    ''' </summary>
    Public Function QueryOrMultiFiltro(Nomecampo As String, Mytesto As String) As String
        QueryOrMultiFiltro = ""
        QueryOrMultiFiltro += " and (false"
        ' An empty Mytesto still splits into one empty item, which yields " or F=''".
        For Each Riga As String In Mytesto.Split(",") '$,€
            QueryOrMultiFiltro += " or " & Nomecampo & "='" & Rp(Riga) & "'"
        Next
        QueryOrMultiFiltro += ")"
    End Function
    ''' <summary>
    ''' Reads the volume serial of the drive holding the Desktop folder through late-bound
    ''' Scripting.FileSystemObject and returns it as hex, at least two digits, so 10 gives "0A".
    ''' </summary>
    Public Function GetDriveSerialNumber() As String
        Dim objDrive As Object = CreateObject("Scripting.FileSystemObject", "")
        Dim mydrive = objDrive.GetDrive(objDrive.GetDriveName("" + Environment.GetFolderPath(Environment.SpecialFolder.Desktop)))
        Dim d = mydrive
        Dim Serial As Integer
        If d.IsReady = True Then
            Serial = d.SerialNumber
        Else
            ' A drive that is not ready reports -1, which formats as "FFFFFFFF".
            Serial = -1
        End If
        Return Serial.ToString("X2")
    End Function
    ''' <summary>
    ''' Runs in two passes over the table's columns, reading only the schema, which is why one row
    ''' is enough. The first pass renames known space-named columns, and the recordset is then
    ''' reopened so that the second pass sees the new names when filling NULLs by type.
    ''' </summary>
    Public Sub EliminaNullTabella(nometabella As String)
        Dim rstz As New ADODB.Recordset
        ' This Open sits outside the Try, so if it fails there is no recordset to close.
        rstz.Open("select * from `" & nometabella & "` limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Try
        For Each fld As ADODB.Field In rstz.Fields
            ' Auto-increment columns are skipped in both passes except for the tinyint change at
            ' the end.
            If Not (fld.Properties("IsAutoIncrement").Value) Then
                If fld.Name.ToLower = "prezzo unitario" Then
                    Conn.Execute("ALTER TABLE `" & NomeSchemaMySql & "`.`" & nometabella & "` CHANGE COLUMN `" & fld.Name & "` `" & fld.Name.Replace(" ", "_") & "` decimal(19,4) DEFAULT 0 ;")
                End If
                If fld.Name.ToLower = "documento madre" Then
                    Conn.Execute("ALTER TABLE `" & NomeSchemaMySql & "`.`" & nometabella & "` CHANGE COLUMN `" & fld.Name & "` `" & fld.Name.Replace(" ", "_") & "` int(11) DEFAULT 0 ;")
                End If
                If fld.Name.ToLower = "documenti collegati" Then
                    Conn.Execute("ALTER TABLE `" & NomeSchemaMySql & "`.`" & nometabella & "` CHANGE COLUMN `" & fld.Name & "` `" & fld.Name.Replace(" ", "_") & "` longtext  ;")
                End If
                ' This rename runs only when no underscore-named column already exists, so running
                ' it again does not collide with an earlier rename.
                If Not (EsisteCampo(rstz.Fields, fld.Name.Replace(" ", "_"))) And fld.Name.ToLower = "dati documento" Then
                    Conn.Execute("ALTER TABLE `" & NomeSchemaMySql & "`.`" & nometabella & "` CHANGE COLUMN `" & fld.Name & "` `" & fld.Name.Replace(" ", "_") & "` longtext  ;")
                End If
            End If
        Next
        rstz.Close()
        ' Reopening picks up the columns renamed above; the old field list would still hold the
        ' spaced names.
        rstz.Open("select * from `" & nometabella & "` limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        For Each fldz As ADODB.Field In rstz.Fields
            If Not (fldz.Properties("IsAutoIncrement").Value) Then
                ' Numeric and integer NULLs become 0, tiny-integer and boolean NULLs become false,
                ' timestamps are left as they are, and every other type gets an empty string.
                If (fldz.Type = DataTypeEnum.adNumeric) Or (fldz.Type = DataTypeEnum.adCurrency) Or (fldz.Type = DataTypeEnum.adDouble) Or (fldz.Type = DataTypeEnum.adSingle) Or (fldz.Type = DataTypeEnum.adInteger) Or (fldz.Type = DataTypeEnum.adSmallInt) Then
                    Conn.Execute("update  `" & NomeSchemaMySql & "`.`" & nometabella & "` set `" & fldz.Name & "`=0 where `" & fldz.Name & "`  is null")
                ElseIf (fldz.Type = DataTypeEnum.adTinyInt) Or (fldz.Type = DataTypeEnum.adTinyInt) Or (fldz.Type = DataTypeEnum.adBoolean) Then
                    Conn.Execute("update  `" & NomeSchemaMySql & "`.`" & nometabella & "` set `" & fldz.Name & "`=false where `" & fldz.Name & "`  is null")
                ElseIf fldz.Type = DataTypeEnum.adDBTimeStamp Then
                Else
                    ' Errors while blanking other column types are ignored, so one column that
                    ' rejects '' does not stop the remaining columns.
                    Try
                        Conn.Execute("update  `" & NomeSchemaMySql & "`.`" & nometabella & "` set `" & fldz.Name & "`='' where `" & fldz.Name & "`  is null")
                    Catch ex As Exception
                    End Try
                End If
            End If
            ' Tiny-integer columns whose Attributes value equals 24 are redefined as NOT NULL
            ' DEFAULT 0, whether or not they are auto-increment.
            If fldz.Type = DataTypeEnum.adTinyInt And fldz.Attributes = 24 Then
                Conn.Execute("ALTER TABLE `" & NomeSchemaMySql & "`.`" & nometabella & "` CHANGE COLUMN `" & fldz.Name & "` `" & fldz.Name & "` TINYINT(4) NOT NULL DEFAULT 0")
            End If
        Next
        Finally
            If rstz.State = ObjectStateEnum.adStateOpen Then rstz.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Day, month and year are each passed through giust with "0" and a width of 2, 2 and 4 and
    ''' then joined; text that is not a date gives "00000000".
    ''' </summary>
    Public Function GGMMAAAA(mydata As String) As String
        If IsDate(mydata) Then
            Return giust(CDate(mydata).Day, "0", 2) & giust(CDate(mydata).Month, "0", 2) & giust(CDate(mydata).Year, "0", 4)
        Else
            Return "00000000"
        End If
    End Function
    Public Function GGMMAA(mydata As String) As String
        If IsDate(mydata) Then
            ' Substring(2) keeps only the last two digits of a four-digit year, yet invalid input
            ' still returns eight zeros.
            Return giust(CDate(mydata).Day, "0", 2) & giust(CDate(mydata).Month, "0", 2) & CDate(mydata).Year.ToString.Substring(2)
        Else
            Return "00000000"
        End If
    End Function
    ''' <summary>
    ''' The empty first entry lets a month number from 1 to 12 index the array directly.
    ''' </summary>
    Public MeseStringa() As String = {"", "Gennaio", "Febbraio", "Marzo", "Aprile", "Maggio", "Giugno", "Luglio", "Agosto", "Settembre", "Ottobre", "Novembre", "Dicembre"}

    ''' <summary>
    ''' Starts on Sunday so that a DayOfWeek value, where Sunday is 0, can index it directly.
    ''' </summary>
    Public giornosettimanaStringa() As String = {"Dom", "Lun", "Mar", "Mer", "Gio", "Ven", "Sab"}

    Public Sub ResetColonne(griglia As DataGridView)
        For X As Integer = 0 To griglia.ColumnCount - 1
            ' Only columns 5 pixels wide or less are reset to 30, and wider columns stay as they
            ' are.
            If griglia.Columns(X).Width > 5 Then
            Else
                griglia.Columns(X).Width = 30
            End If
        Next
        MsgBox("Fatto", MsgBoxStyle.Information)
    End Sub
    ''' <summary>
    ''' Ritorna ture se la rete è connessa a internet
    ''' </summary>
    ''' <returns></returns>
    Public Function HaveInternetConnection() As Boolean
        ' Any ping exception, such as an unknown or unreachable host, counts as no connection.
        Try
            Return My.Computer.Network.Ping(My.Settings.HostControlloConnessione)
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns a blank white 100x20 image for an empty code, or when the last character differs
    ''' from what CheckBar returns for the code.
    ''' </summary>
    Public Function Barcodeean13(codicebarre As String) As Image
        Dim pPic As New PictureBox With {.Width = 100, .Height = 20}
        pPic.Image = New Bitmap(pPic.Width, pPic.Height)
        Dim g As Drawing.Graphics = Drawing.Graphics.FromImage(pPic.Image)
        Try
        g.Clear(Color.White)
        If codicebarre = "" Then Return pPic.Image
        If Not (Strings.Right(codicebarre, 1) = CheckBar(codicebarre)) Then Return pPic.Image
        ' spessore X
        Dim unità As Single = 1
        Dim mypen As New Pen(Color.Black, unità)
        Dim penBianca As New Pen(Color.White, unità)
        '    ' eAN-13   (080330)
        ' L Codes
        Dim Lcodes As String = "0D 19 13 3D 23 31 2F 3B 37 0B"
        ' G Codes
        Dim Gcodes As String = "27 33 1B 21 1D 39 05 11 09 17"
        ' R Codes
        Dim Rcodes As String = "72 66 6C 42 5C 4E 50 44 48 74"
        '   MODULES
        Dim MODULES As String = "00 0B 0D 0E 13 19 1C 15 16 1A"
        ' Each table holds two-character hex entries separated by spaces, so the entry for digit d
        ' starts at d*3+1 in the string.
        Dim InputData As String = codicebarre
        ' Supp 1
        Dim CodeSLeft As String = Mid(MODULES, Val(Left(InputData, 1)) * 3 + 1, 2)
        ' Supp 2
        Dim EAN13_Parity As String = giust(binario(CodeSLeft, 16, 2), "0", 6)
        ' Supp 3
        Dim EAN13 As String = "101"
        ' A "0" in the parity string uses the L table for that digit, and a "1" uses the G table.
        For iLo As Integer = 2 To 7
            Dim CLeft As Integer = Val(Mid(InputData, iLo, 1))
            If Mid(EAN13_Parity, iLo - 1, 1) = "0" Then ' L Code
                EAN13 += giust(binario(Mid(Lcodes, CLeft * 3 + 1, 2), 16, 2), "0", 7)
            End If
            If Mid(EAN13_Parity, iLo - 1, 1) = "1" Then ' G Code
                EAN13 += giust(binario(Mid(Gcodes, CLeft * 3 + 1, 2), 16, 2), "0", 7)
            End If
        Next iLo
        ' C Code
        EAN13 += "01010"
        ' Digits 8 to 13 always use the R table, whatever the first digit was.
        For iRo As Integer = 8 To 13
            Dim CRight As Integer = Val(Mid(InputData, iRo, 1))
            EAN13 += giust(binario(Mid(Rcodes, CRight * 3 + 1, 2), 16, 2), "0", 7)
        Next iRo
        ' Final Bar
        EAN13 += "101"
        Dim barre As String = EAN13
        Dim xpos As Integer = 1
        ' Each "1" becomes a black one-pixel vertical line and each "0" a white one, at x = 1 +
        ' index; the 95-module EAN-13 pattern therefore fits the 100-pixel width.
        For iCnt As Integer = 0 To barre.Length - 1
            If barre.Substring(iCnt, 1) = "1" Then
                g.DrawLine(mypen, xpos + (iCnt * unità), 0, xpos + (iCnt * unità), pPic.Height)
            Else
                g.DrawLine(penBianca, xpos + (iCnt * unità), 0, xpos + (iCnt * unità), pPic.Height)
            End If
        Next
        mypen.Dispose()
        penBianca.Dispose()
        Return pPic.Image
        Finally
            g.Dispose()
            pPic.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Converts b, written in base T, to base TT, using an alphabet v that starts with 0-9 and A-Z;
    ''' a digit not found among the first T characters returns "", and a base outside 2-256 returns
    ''' a marker string.
    ''' </summary>
    Function binario(b As String, T As Integer, TT As Integer) As String
        ' Convert decimal #'s into any other base.
        Dim mystring As String, r As String, v As String, b2bit As Double
        mystring = ""
        r = ""
        v = ""
        b2bit = 0
        If T < 2 Or T > 256 Then Return " Base160 " ' Base
        If TT < 2 Or TT > 256 Then Return " Base161 " ' Base
        If v = "" Then
            For I As Integer = 0 To 9 ' 0 --> 9
                v = v & Chr(48 + I)
            Next I
            For I As Integer = 10 To 35 ' A --> Z
                v = v & Chr(I + 55)
            Next I
            v = v & " "
            For I As Integer = 37 To 68 'ERROR TO 53!!!!! <---------------------------!!!!!
                v = v & Chr(I - 37)
            Next I
            For I As Integer = 69 To 83
                v = v & Chr(I - 36)
            Next I
            For I As Integer = 84 To 90
                v = v & Chr(I - 26)
            Next I
            For I As Integer = 91 To 255
                v = v & Chr(I)
            Next I
        End If
        ' Check Len  Numbers
        If b = "" Then Return "" ' Numero
        For I As Integer = 1 To Len(b)
            If InStr(Left(v, T), Mid(b, I, 1)) = 0 Then Return "" ' Not found
        Next I
        ' Adds up each digit's alphabet position minus one times T raised to its place; "A" in
        ' base 16 gives 10.
        Dim iPos As Integer = Len(b)
        For C2 As Integer = 1 To Len(b)
            ' Posizione
            iPos -= 1
            Dim jPos As Integer = 0
            For J As Integer = 1 To T
                If Mid(v, J, 1) = Mid(b, C2, 1) Then
                    jPos = J
                    Exit For
                End If
            Next
            If jPos = 0 Then jPos = T
            b2bit += ((jPos - 1) * (T ^ iPos))
        Next C2
        ' Dividing by TT and scaling the fractional part back by TT gives each remainder. For 10
        ' in base 2 the remainders come out 0,1,0,1, so r is built least-significant first.
        Do
            b2bit /= TT
            Dim m = (((b2bit - Int(b2bit)) * TT))
            Dim k As Integer = m + 1
            r += Mid(v, k, 1)
            b2bit = Int(b2bit)
            If b2bit = 0 Then Exit Do
        Loop
        ' Reversing r gives "1010" for the example, and an input of "0" yields "0".
        For I As Integer = Len(r) To 1 Step -1
            mystring += Mid(r, I, 1)
        Next
        Return mystring
    End Function
End Module
