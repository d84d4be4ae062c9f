Imports MySql.Data.MySqlClient
Imports Newtonsoft.Json
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports iText.Html2pdf
Imports iText.StyledXmlParser.Css.Media
Imports iText.Kernel.Pdf.Canvas.Parser
Imports iText.Kernel.Pdf.Canvas.Parser.Listener
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Text.RegularExpressions

Public Module Funzioni
    ''' <summary>
    ''' Maps the listed lowercase accented vowels, ç and ñ to plain letters and drops apostrophes,
    ''' then deletes anything that is not an ASCII letter, digit or whitespace. For example, "Perché
    ''' l'età!" becomes "Perche leta". Uppercase accented letters such as "È" are not in the replace
    ''' list, so the regex removes them entirely.
    ''' </summary>
    Public Function RimuoviCaratteriSpeciali(input As String) As String
        Dim testoPulito As String = input.Replace("à", "a").Replace("è", "e").Replace("ì", "i").Replace("ò", "o").Replace("ù", "u").Replace("á", "a").Replace("é", "e").Replace("í", "i").Replace("ó", "o").Replace("ú", "u").Replace("ç", "c").Replace("ñ", "n").Replace("'", "")
        Dim pattern As String = "[^a-zA-Z0-9\s]"
        testoPulito = Regex.Replace(testoPulito, pattern, "")
        Return testoPulito
    End Function

    ''' <summary>
    ''' Exact type comparison against eleven primitive numeric types; Nullable(Of Integer), enums
    ''' and any other type return False.
    ''' </summary>
    Public Function IsNumericType(t As Type) As Boolean
        Return t = GetType(Byte) OrElse t = GetType(SByte) OrElse t = GetType(UShort) OrElse t = GetType(Short) OrElse t = GetType(UInteger) OrElse t = GetType(Integer) OrElse t = GetType(ULong) OrElse t = GetType(Long) OrElse t = GetType(Single) OrElse t = GetType(Double) OrElse t = GetType(Decimal)
    End Function

    ''' <summary>
    ''' Copies by serializing to JSON and reading it back, so the result is a new object graph
    ''' holding only what Json.NET writes with default settings; members the serializer skips come
    ''' back with their default values.
    ''' </summary>
    Public Function CreateDeepCopy(Of T)(obj As Object) As T
        Return JsonConvert.DeserializeObject(Of T)(JsonConvert.SerializeObject(obj))
    End Function

    ''' <summary>
    ''' Month 1–3 gives 1, 4–6 gives 2, 7–9 gives 3 and 10–12 gives 4, so an August value returns 3.
    ''' DateTime.Month is always 1–12, so the Else branch is not reached in practice.
    ''' </summary>
    Public Function GetQuarter(data As DateTime) As Integer
        Dim mese As Integer = data.Month
        Select Case mese
            Case 1 To 3
                Return 1
            Case 4 To 6
                Return 2
            Case 7 To 9
                Return 3
            Case 10 To 12
                Return 4
            Case Else
                Throw New ArgumentOutOfRangeException("Mese non valido")
        End Select
    End Function

    ''' <summary>
    ''' Opens the input for reading and writes the result to percorsoOutput; pages are numbered from
    ''' 1 in iText, hence the 1-based loop.
    ''' </summary>
    Public Sub PDFEliminaTesto(ByRef percorsoInput As String, percorsoOutput As String, testoDaRimuovere As String)
        Using pdfDoc As New iText.Kernel.Pdf.PdfDocument(New iText.Kernel.Pdf.PdfReader(percorsoInput), New iText.Kernel.Pdf.PdfWriter(percorsoOutput))
            Dim numeroPagine As Integer = pdfDoc.GetNumberOfPages()
            For numPagina As Integer = 1 To numeroPagine
                Dim strategia As New SimpleTextExtractionStrategy()
                Dim testoPagina As String = PdfTextExtractor.GetTextFromPage(pdfDoc.GetPage(numPagina), strategia)
                ' Only pages whose extracted plain text contains the search string are touched;
                ' the text with that string removed is written as a single text run starting at
                ' (50, 600) in page units on a canvas over the existing page content.
                If testoPagina.Contains(testoDaRimuovere) Then
                    testoPagina = testoPagina.Replace(testoDaRimuovere, "")
                    Dim pagina As iText.Kernel.Pdf.PdfPage = pdfDoc.GetPage(numPagina)
                    Dim canvas As New iText.Kernel.Pdf.Canvas.PdfCanvas(pagina)
                    canvas.BeginText()
                    canvas.SetFontAndSize(Nothing, 12)
                    canvas.MoveText(50, 600)
                    canvas.ShowText(testoPagina)
                    canvas.EndText()
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Succeeds as soon as a response stream opens; any exception, whether DNS failure, timeout or
    ''' HTTP error, is turned into False.
    ''' </summary>
    Public Function CheckForInternetConnection() As Boolean
        Try
            Using client As New System.Net.WebClient()
                Using client.OpenRead("http://www.google.com")
                    Return True
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The connection is never opened here: Fill opens a closed connection itself and closes it
    ''' again afterwards. The invariant locale keeps DataTable sorting, filtering and string
    ''' comparison independent of the user's culture.
    ''' </summary>
    Public Function GetData(sqlCommand As String) As DataTable
        Dim myConn As New MySqlConnection(ConnBuilder.ConnectionString)
        Dim myCommand As New MySqlCommand(sqlCommand, myConn)
        Dim adapter As New MySqlDataAdapter()
        adapter.SelectCommand = myCommand
        Dim tabella As New DataTable()
        tabella.Locale = System.Globalization.CultureInfo.InvariantCulture
        adapter.Fill(tabella)
        Return tabella
    End Function

    ''' <summary>
    ''' Reverse of ObjectToForm. For each control whose Name matches a member name ignoring case, it
    ''' finds the writable property of that name and converts the control's Text to the property
    ''' type. Types are matched with FullName.Contains, so a Nullable(Of Integer) property, whose
    ''' full name embeds "System.Int32", is handled like Integer. Members that are fields rather
    ''' than properties are found in fieldNames but are never written, since only GetProperties is
    ''' searched. Conversion errors such as letters in a numeric box propagate to the caller.
    ''' </summary>
    Public Sub FormToObject(Of T)(myForm As Form, newObject As T)
        If newObject Is Nothing Then Throw New ArgumentNullException(NameOf(newObject))

        Dim MyControlsCollection As New ControlsCollection(myForm)
        Dim accessor = FastMember.TypeAccessor.Create(newObject.GetType)
        Dim fieldNames As HashSet(Of String) = accessor.GetMembers().Select(Function(mp) mp.Name).ToHashSet(StringComparer.InvariantCultureIgnoreCase)

        ' Controls whose name matches no member are skipped without error.
        For Each ctl As Control In MyControlsCollection.Controls
            Dim ColMatch As String = fieldNames.FirstOrDefault(Function(a) a.Equals(ctl.Name, StringComparison.InvariantCultureIgnoreCase))

            If Not String.IsNullOrEmpty(ColMatch) Then
                For Each singleProperty As System.Reflection.PropertyInfo In newObject.GetType().GetProperties()
                    If singleProperty.Name.ToUpper = ColMatch.ToUpper And singleProperty.CanWrite Then
                        Dim tipoProprieta As String = singleProperty.PropertyType.FullName

                        If singleProperty.PropertyType.FullName.Contains("System.DateTime") Then
                            ' IsDate uses the current culture, so the accepted date format depends
                            ' on the user's settings.
                            If IsDate(ctl.Text) Then
                                accessor(newObject, ColMatch) = Convert.ToDateTime(ctl.Text)
                            Else
                                accessor(newObject, ColMatch) = Nothing
                            End If
                        End If
                        If singleProperty.PropertyType.FullName.Contains("System.String") Then accessor(newObject, ColMatch) = ctl.Text
                        If singleProperty.PropertyType.FullName.Contains("System.Int16") Then accessor(newObject, ColMatch) = Convert.ToInt16(ctl.Text)
                        If singleProperty.PropertyType.FullName.Contains("System.Int32") Then
                            ' Integer properties backed by a CheckBox or RadioButton store 1 or 0,
                            ' the same convention LeggiCampiDaFormMySql reads back by comparing
                            ' the column with 1.
                            If TypeOf ctl Is CheckBox Or TypeOf ctl Is RadioButton Then
                                Dim selezionato As Boolean = If(TypeOf ctl Is RadioButton, CType(ctl, RadioButton).Checked, CType(ctl, CheckBox).Checked)
                                accessor(newObject, ColMatch) = IIf(selezionato, 1, 0)
                            Else
                                ' Numeric text goes through CdblX before the final Convert, so
                                ' Convert.ToInt32 rounds the resulting Double to the nearest
                                ' integer, with halves going to the even value.
                                accessor(newObject, ColMatch) = Convert.ToInt32(CdblX(ctl.Text))
                            End If
                        End If
                        If singleProperty.PropertyType.FullName.Contains("System.Int64") Then accessor(newObject, ColMatch) = Convert.ToInt64(CdblX(ctl.Text))
                        If singleProperty.PropertyType.FullName.Contains("System.Single") Then accessor(newObject, ColMatch) = Convert.ToSingle(CdblX(ctl.Text))
                        If singleProperty.PropertyType.FullName.Contains("System.Decimal") Then accessor(newObject, ColMatch) = Convert.ToDecimal(CdblX(ctl.Text))
                        If singleProperty.PropertyType.FullName.Contains("System.Double") Then accessor(newObject, ColMatch) = Convert.ToDouble(CdblX(ctl.Text))
                        ' Boolean properties read the control as a CheckBox.
                        If singleProperty.PropertyType.FullName.Contains("System.Boolean") Then accessor(newObject, ColMatch) = CType(ctl, CheckBox).Checked
                        ' Stops after the first property with the matching name, so each control
                        ' sets at most one property.
                        Exit For
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' True only when Json.NET parses the text into a non-Nothing value; input that deserializes to
    ''' Nothing, such as the literal null, and any parse exception both return False.
    ''' </summary>
    Public Function JsonValido(jsonString As String) As Boolean
        Try
            Dim risultato As Object = JsonConvert.DeserializeObject(jsonString)
            If risultato IsNot Nothing Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the names of the columns that hold at least one NULL. The "limit 1" query is only
    ''' used to read the column names and count, which are available even when the table has no
    ''' rows.
    ''' </summary>
    Public Function ScopriNull(myTabella As String) As List(Of String)
        Dim campiNulli As New List(Of String)

        Using myConn As New MySqlConnection(ConnBuilder.ConnectionString)
            Using myCommand As MySqlCommand = myConn.CreateCommand
                myConn.Open()
                myCommand.CommandText = "Select * from " & myTabella & " limit 1"

                Using dataReader As MySqlDataReader = myCommand.ExecuteReader
                    For x = 0 To dataReader.FieldCount - 1
                        ' A second connection is needed because the outer reader is still open on
                        ' myConn, and a MySQL connection allows only one open reader at a time.
                        Using myConnCampo As New MySqlConnection(ConnBuilder.ConnectionString)
                            Using myCommandCampo As MySqlCommand = myConnCampo.CreateCommand
                                myConnCampo.Open()
                                ' Both queries use SELECT * on the same table, so column x has the
                                ' same name in both readers and GetName(x) on the inner one
                                ' returns the column just tested.
                                myCommandCampo.CommandText = "Select * from " & myTabella & " where " & dataReader.GetName(x) & " is null"

                                Using dataReaderCampo As MySqlDataReader = myCommandCampo.ExecuteReader
                                    If dataReaderCampo.Read Then campiNulli.Add(dataReaderCampo.GetName(x))
                                End Using
                            End Using
                        End Using
                    Next
                End Using
            End Using
        End Using

        Return campiNulli
    End Function

    ''' <summary>
    ''' XmlSerializer works on the declared type T rather than the runtime type. A StringWriter
    ''' reports UTF-16, so the XML declaration in the result names that encoding.
    ''' </summary>
    Public Function SerializeObjectToXML(Of T As {Class, New})(oggetto As T) As String
        Dim serializer As New XmlSerializer(GetType(T))
        Using writer As New StringWriter()
            serializer.Serialize(writer, oggetto)
            Return writer.ToString()
        End Using
    End Function

    ''' <summary>
    ''' Counterpart of SerializeObjectToXML. DTD processing is prohibited and no resolver is set, so
    ''' a document containing a DOCTYPE raises an XmlException instead of being processed.
    ''' </summary>
    Public Function DeserializeXMLtoObject(Of T As {Class, New})(xmlString As String) As T
        Dim serializer As New XmlSerializer(GetType(T))
        Using reader As New StringReader(xmlString)
            Dim impostazioni As New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Prohibit, .XmlResolver = Nothing}
            Using lettoreXml As XmlReader = XmlReader.Create(reader, impostazioni)
                Return DirectCast(serializer.Deserialize(lettoreXml), T)
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Checks only well-formedness, with no schema. Nothing is loaded as an empty string, which
    ''' LoadXml rejects, so it returns False. Only XmlException is caught.
    ''' </summary>
    Public Function IsValidXML(xmlString As String) As Boolean
        Try
            Dim documento As New XmlDocument()
            documento.LoadXml(If(xmlString, ""))
            Return True
        Catch ex As XmlException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' For each property of oggetto, the first control whose name equals the property name ignoring
    ''' case receives its value. Boolean properties are assigned to the control's Checked as a
    ''' CheckBox. Every other type is shown as text through NullotoVuoto with trailing spaces
    ''' trimmed. Nothing input returns with no control changed.
    ''' </summary>
    Public Sub ObjectToForm(Of T As {Class, New})(oggetto As T, myForm As Form)
        Dim MyControlsCollection As New ControlsCollection(myForm)

        If IsNothing(oggetto) Then Return

        For Each proprieta As System.Reflection.PropertyInfo In oggetto.GetType().GetProperties()
            Dim nomeProprieta As String = UCase(proprieta.Name)

            For Each ctl As Object In MyControlsCollection.Controls
                Dim nomeControl As String = UCase(ctl.Name)
                If nomeProprieta = nomeControl Then
                    Dim myControl As Control = ctl
                    If proprieta.PropertyType.FullName.Contains("System.Boolean") Then
                        Dim myCheck As New CheckBox
                        myCheck = myControl
                        myCheck.Checked = proprieta.GetValue(oggetto)
                    Else
                        myControl.Text = RTrim(NullotoVuoto(proprieta.GetValue(oggetto)))
                    End If
                    ' Only the first matching control gets the value; later controls with the same
                    ' name are left alone.
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Compares each open form's Name, not its caption, with NomeForm, ignoring case through
    ''' ToUpper on both sides.
    ''' </summary>
    Public Function FormGiaAperto(NomeForm As String) As Boolean
        For Each frm As Form In Application.OpenForms
            If Object.Equals(frm.Name.ToUpper, NomeForm.ToUpper) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' An ADODB.Field is first replaced by its Value so that recordset fields and plain values
    ''' share one path. DBNull gives 0; everything else goes through CdblX and then CDec.
    ''' </summary>
    Public Function Nulloto0W(Testo As Object) As Decimal
        If TypeOf Testo Is ADODB.Field Then Testo = Testo.Value
        If IsDBNull(Testo) Then
            Return 0
        Else
            Return CDec(CdblX(Testo))
        End If
    End Function

    ''' <summary>
    ''' Runs any non-query statement on its own connection. LastInsertedId is the auto-increment key
    ''' generated by this command, so after an INSERT into a table with an auto-increment column it
    ''' returns the new row's key.
    ''' </summary>
    Public Function ExecuteSqlCommand(myquery As String) As Long
        Using myConn As New MySqlConnection(ConnBuilder.ConnectionString)
            Using myCommand As MySqlCommand = myConn.CreateCommand
                myConn.Open()
                myCommand.CommandText = myquery
                myCommand.ExecuteNonQuery()
                Return myCommand.LastInsertedId
            End Using
        End Using
    End Function

    ''' <summary>
    ''' The max(id) aggregate always returns one row. An empty table yields NULL there, and the
    ''' method returns 0. For example, ids 3, 7 and 9 give 9.
    ''' </summary>
    Public Function UltimoID(myTabella As String) As Long
        Dim ultimo As Long = 0

        Using myConn As New MySqlConnection(ConnBuilder.ConnectionString)
            Using myCommand As MySqlCommand = myConn.CreateCommand
                myConn.Open()
                myCommand.CommandText = "Select max(id) from " & myTabella

                Using dataReader As MySqlDataReader = myCommand.ExecuteReader
                    If dataReader.Read AndAlso Not dataReader.IsDBNull(0) Then
                        ultimo = dataReader(0)
                        Return ultimo
                    End If
                End Using
            End Using
        End Using

        Return ultimo
    End Function

    ''' <summary>
    ''' Does nothing when Chiave is 0. Otherwise it loads the row whose NomeCampoChiave column
    ''' equals Chiave and, for every column, pushes the value into each control with the same name
    ''' ignoring case. The type of control decides how the value is shown.
    ''' </summary>
    Public Sub LeggiCampiDaFormMySql(Of T As {Class, New})(Mytabella As String, myForm As Form, Optional NomeCampoChiave As String = "ID", Optional Chiave As Long = 0)
        Dim MyControlsCollection As New ControlsCollection(myForm)

        If Chiave <> 0 Then
            Using myConn As New MySqlConnection(ConnBuilder.ConnectionString)
                Using myCommand As MySqlCommand = myConn.CreateCommand
                    myConn.Open()
                    myCommand.CommandText = "Select  * from " & Mytabella & " where " & NomeCampoChiave & "=" & Chiave.ToString

                    Using dataReader As MySqlDataReader = myCommand.ExecuteReader
                        If dataReader.Read Then
                            Dim tabIst As T = New T
                            MapDataToObject(Of T)(dataReader, tabIst)

                            For x = 0 To dataReader.FieldCount - 1
                                Dim NomeCampoDB As String = dataReader.GetName(x).ToUpper

                                For Each ctl As Control In MyControlsCollection.Controls
                                    Dim NomeControl = ctl.Name.ToUpper
                                    If Object.Equals(NomeCampoDB, NomeControl) Then

                                        ' RadioButton is tested before CheckBox; the two are
                                        ' sibling types, so the order does not change which branch
                                        ' a control takes. Both are checked only when the value
                                        ' equals 1, matching the 1/0 written by FormToObject.
                                        If TypeOf ctl Is RadioButton Then
                                            Dim myRadio As RadioButton
                                            myRadio = ctl
                                            Dim x1 = dataReader(x)
                                            myRadio.Checked = dataReader(x).NulloToZero = 1

                                        ElseIf TypeOf ctl Is CheckBox Then
                                            Dim myCheck As CheckBox
                                            myCheck = ctl
                                            Dim x1 = dataReader(x)
                                            myCheck.Checked = dataReader(x).NulloToZero = 1

                                        ElseIf TypeOf ctl Is ComboBox Then
                                            Dim myCombo As ComboBox
                                            myCombo = ctl
                                            Dim x1 = dataReader(x)

                                            ' String items are matched by comparing their text
                                            ' with the value's text. Any other item is cast to
                                            ' KeyValuePair(Of Integer, String) and matched on its
                                            ' Key, so combos filled with other item types throw
                                            ' InvalidCastException. With no match, the current
                                            ' selection is kept.
                                            For y = 0 To myCombo.Items.Count - 1
                                                Dim x2 As Object = myCombo.Items(y)
                                                If x2.GetType Is GetType(String) Then
                                                    Dim mystring As String = x2.ToString
                                                    If Object.Equals(mystring, x1.ToString) Then
                                                        myCombo.SelectedIndex = y
                                                        Exit For
                                                    End If
                                                Else
                                                    Dim myKey As KeyValuePair(Of Integer, String) = CType(x2, KeyValuePair(Of Integer, String))
                                                    If myKey.Key = x1.NulloToZero Then
                                                        myCombo.SelectedIndex = y
                                                        Exit For
                                                    End If
                                                End If
                                            Next

                                        ElseIf Not String.IsNullOrEmpty(dataReader(x).ToString) AndAlso dataReader.GetFieldType(x) Is GetType(Date) Then

                                            ' Date columns are cut to their first 10 characters to
                                            ' drop the time part. This relies on the current
                                            ' culture's short date being 10 characters long, as
                                            ' with a dd/MM/yyyy format.
                                            ctl.Text = dataReader(x).ToString.Substring(0, 10)
                                        Else
                                            ctl.Text = dataReader(x).ToString
                                        End If

                                    End If
                                Next
                            Next
                        End If
                    End Using
                End Using
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a single-quoted SQL literal: "l'anno"
    ''' becomes "l''anno". The input must not be Nothing.
    ''' </summary>
    Public Function RPP(testo As String) As String
        Return testo.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Builds a string of count copies of c; a count of 0 gives an empty string and a negative
    ''' count throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Function Repeat(ByVal c As Char, ByVal count As Integer) As String
        Return New String(c, count)
    End Function
    ''' <summary>
    ''' Formats hours and minutes on a 24-hour clock, each padded to two digits: 9:05 gives "09:05"
    ''' and 21:30 gives "21:30".
    ''' </summary>
    Public Function FormatoOra(data As DateTime) As String
        If IsNothing(data) Then
            Return ""
        Else
            Return data.Hour.ToString.PadLeft(2, "0") & ":" & data.Minute.ToString.PadLeft(2, "0")
        End If
    End Function


    ''' <summary>
    ''' Builds a new tT from the reader's current row, so Read must already have returned True.
    ''' DBNull columns are skipped and leave the member at its default. Column and member names are
    ''' matched ignoring case with ordinal rules, and the value is assigned exactly as the reader
    ''' returns it, so it must fit the member's type: a BIGINT column, for example, needs a Long
    ''' member.
    ''' </summary>
    Public Function ConvertToObject(Of tT As {Class, New})(rd As MySqlDataReader) As tT

        Dim typeMap = GetType(tT)

        ' getting fields/property
        Dim accessor = FastMember.TypeAccessor.Create(typeMap)

        ' assuming you want a property of the same name
        Dim members = accessor.GetMembers()
        Dim normalizedData = New tT

        For i As Integer = 0 To rd.FieldCount - 1
            If rd.IsDBNull(i) Then Continue For

            Dim name As String = rd.GetName(i)
            Dim member = members.FirstOrDefault(Function(m) String.Equals(m.Name, name, StringComparison.OrdinalIgnoreCase))
            If member IsNot Nothing Then
                accessor(normalizedData, member.Name) = rd.GetValue(i)
            End If
        Next

        Return normalizedData
    End Function

    Private Function AggiungiParametro(comando As MySqlCommand, valore As Object) As String
        Dim nomeParametro As String = "@p" & comando.Parameters.Count.ToString
        comando.Parameters.AddWithValue(nomeParametro, If(valore, DBNull.Value))
        Return nomeParametro
    End Function

    ''' <summary>
    ''' A negative maxLength is treated as its absolute value, so Left("abcdef", -3) returns "abc".
    ''' Nothing and empty strings are returned as they are.
    ''' </summary>
    Private Function Left(value As String, maxLength As Integer) As String
        If String.IsNullOrEmpty(value) Then Return value
        maxLength = Math.Abs(maxLength)
        Return If(value.Length <= maxLength, value, value.Substring(0, maxLength))
    End Function
    ''' <summary>
    ''' Maps value from a Data Reader record to a strongly typed class.
    ''' </summary>
    ''' <typeparam name="T">Type of the object to fill.</typeparam>
    ''' <param name="dataReader"> dataReader - value to read from</param>
    ''' <param name="newObject"> Class where values will be mapped to.</param>
    Public Sub MapDataToObject(Of T)(dataReader As MySqlDataReader, newObject As T)

        ' Uses the runtime type of newObject, so a derived instance also fills its extra members.
        ' DBNull columns are skipped and do not overwrite the member's current value, which
        ' matters when an object is refilled. The reader must already be on a row.
        If newObject Is Nothing Then Throw New ArgumentNullException(NameOf(newObject))

        ' use type accessor. this is significantly faster than the property info type member access
        Dim typeMap = newObject.GetType
        Dim accessor = FastMember.TypeAccessor.Create(typeMap)

        ' assuming you want a property of the same name
        Dim fieldNames As HashSet(Of String) = accessor.GetMembers().Select(Function(mp) mp.Name).ToHashSet(StringComparer.InvariantCultureIgnoreCase)

        For x As Integer = 0 To dataReader.FieldCount - 1
            ' ColMatch takes the member's own spelling from the set, because the accessor's
            ' indexer needs the exact member name.
            Dim ColMatch As String = fieldNames.FirstOrDefault(Function(a) a.Equals(dataReader.GetName(x), StringComparison.InvariantCultureIgnoreCase))

            If Not String.IsNullOrEmpty(ColMatch) Then

                If Not dataReader.IsDBNull(x) Then
                    accessor(newObject, ColMatch) = IIf(dataReader.IsDBNull(x), Nothing, dataReader.GetValue(x))
                End If

            End If
        Next
    End Sub
    ''' <summary>
    ''' Reads the first column of the first row and returns it with DirectCast, so tT must be
    ''' exactly the boxed runtime type. COUNT(*), for example, comes back as Long, and a DBNull
    ''' value fails the cast. When there are no rows, the result is Nothing, which is the default
    ''' value of tT (0 for numeric types).
    ''' </summary>
    Public Function LeggiPrimoNumero(Of tT)(myquery As String) As tT

        Using myConn As New MySqlConnection(ConnBuilder.ConnectionString)
            Using myCommand As MySqlCommand = myConn.CreateCommand
                myConn.Open()
                myCommand.CommandText = myquery

                Using dataReader As MySqlDataReader = myCommand.ExecuteReader
                    If dataReader.Read Then
                        Return DirectCast(dataReader(0), tT)
                    Else
                        Return Nothing
                    End If
                End Using
            End Using
        End Using

    End Function
    ''' <summary>
    ''' Runs the query and fills one new tT per row through MapDataToObject, preserving row order;
    ''' an empty result gives an empty list, never Nothing.
    ''' </summary>
    Public Function LeggiObject(Of tT As {Class, New})(myquery As String) As List(Of tT)
        Dim p As tT
        Dim typeMap = GetType(tT)

        Dim TabellaMyLista As New List(Of tT)

        Dim accessor = FastMember.TypeAccessor.Create(typeMap)

        ' assuming you want a property of the same name
        Dim members = accessor.GetMembers()
        Dim normalizedData = New tT

        Using myConn As New MySqlConnection(ConnBuilder.ConnectionString)
            Using myCommand As MySqlCommand = myConn.CreateCommand
                myConn.Open()
                myCommand.CommandText = myquery

                Using dataReader As MySqlDataReader = myCommand.ExecuteReader
                    Do While dataReader.Read
                        p = New tT
                        MapDataToObject(Of tT)(dataReader, p)
                        TabellaMyLista.Add(p)
                    Loop
                End Using
            End Using
        End Using

        Return TabellaMyLista
    End Function
    'Metodo per scrivere nelle tabelle , inserimento e modifica di record
    Public Sub ScriviObject(Of T As {Class, New})(myTabella As String, p As T, Optional ID As Integer = 0)
        ' ID 0 means insert a new record; any other value updates the row whose ID column equals
        ' it. Table and column names are placed directly in the SQL text, while every value goes
        ' through a parameter.
        If ID = 0 Then
            Dim mysql As String = "INSERT INTO {0} ({1}) VALUES ({2})"

            Using myConn As New MySqlConnection(ConnBuilder.ConnectionString)
                Using myCommand As MySqlCommand = myConn.CreateCommand
                    myConn.Open()

                    Dim properties As System.Reflection.PropertyInfo() = p.GetType().GetProperties
                    Dim campi As String = ""

                    ' The column list and the value list are built in two separate passes over
                    ' GetProperties in the same order, with the same NotMapped filter. That is
                    ' what keeps each column aligned with its value.
                    For Each singleProperty As System.Reflection.PropertyInfo In p.GetType().GetProperties()
                        If singleProperty.GetCustomAttributes(GetType(System.ComponentModel.DataAnnotations.Schema.NotMappedAttribute), True).Count = 0 Then
                            campi = campi & singleProperty.Name & ","
                        End If
                    Next
                    campi = campi.TrimEnd(",")

                    Dim MysqlValori As String = ""
                    Dim valori As String()
                    ReDim valori(p.GetType().GetProperties.Count - 1)


                    For Each singleProperty As System.Reflection.PropertyInfo In p.GetType().GetProperties()
                        ' A property named UUID, in any casing, always receives a fresh Guid on
                        ' insert, whatever value the object holds.
                        If Object.Equals(singleProperty.Name.ToUpper, "UUID") Then
                            MysqlValori &= AggiungiParametro(myCommand, System.Guid.NewGuid.ToString) & ","
                        ElseIf singleProperty.GetCustomAttributes(GetType(System.ComponentModel.DataAnnotations.Schema.NotMappedAttribute), True).Count = 0 Then
                            Dim x As String = singleProperty.Name
                            ' A String property holding Nothing fails this test and falls through
                            ' to the final Else, where it is inserted as an empty string rather
                            ' than NULL.
                            If Not singleProperty.GetValue(p) Is Nothing AndAlso Object.Equals(singleProperty.PropertyType.Name, "String") Then
                                MysqlValori &= AggiungiParametro(myCommand, singleProperty.GetValue(p).ToString) & ","
                            ElseIf Object.Equals(singleProperty.PropertyType.Name, "DateTime") OrElse Object.Equals(singleProperty.PropertyType.Name, "Nullable`1") Then
                                If Not singleProperty.GetValue(p) Is Nothing Then
                                    MysqlValori &= AggiungiParametro(myCommand, If(TypeOf singleProperty.GetValue(p) Is Date, CDate(singleProperty.GetValue(p)).Date, singleProperty.GetValue(p))) & ","
                                Else
                                    MysqlValori &= "null,"
                                End If

                            ElseIf Object.Equals(singleProperty.PropertyType.Name, "Int32") OrElse Object.Equals(singleProperty.PropertyType.Name, "Int16") OrElse Object.Equals(singleProperty.PropertyType.Name, "Int64") Then
                                MysqlValori &= AggiungiParametro(myCommand, singleProperty.GetValue(p)) & ","

                            ElseIf Object.Equals(singleProperty.PropertyType.Name, "Decimal") OrElse Object.Equals(singleProperty.PropertyType.Name, "Single") OrElse Object.Equals(singleProperty.PropertyType.Name, "Double") Then
                                MysqlValori &= AggiungiParametro(myCommand, singleProperty.GetValue(p)) & ","
                            ElseIf Object.Equals(singleProperty.PropertyType.Name, "Boolean") Then
                                ' Booleans are stored as the strings "1" and "0", the same
                                ' convention the form helpers read back.
                                MysqlValori &= AggiungiParametro(myCommand, If(CBool(singleProperty.GetValue(p)), "1", "0")) & ","
                            Else
                                If Not singleProperty.GetValue(p) Is Nothing Then
                                    MysqlValori &= AggiungiParametro(myCommand, singleProperty.GetValue(p).ToString) & ","
                                Else
                                    MysqlValori &= AggiungiParametro(myCommand, "") & ","
                                End If

                            End If

                        End If
                    Next

                    ' With properties A and B the final text is "INSERT INTO tab (A,B) VALUES
                    ' (@p0,@p1)"; the trailing commas from the loops are trimmed first.
                    myCommand.CommandText = String.Format(String.Format(mysql, myTabella, campi, MysqlValori.TrimEnd(",")))
                    myCommand.ExecuteNonQuery()
                End Using
            End Using
        End If

        If ID <> 0 Then
            Dim mysql As String
            Dim CampiValoriaggiorna As String = ""
            ' The WHERE clause always uses a column named ID, whichever property carries
            ' KeyAttribute.
            mysql = "UPDATE {0} SET {1} WHERE ID= {2}"

            Using myConn As New MySqlConnection(ConnBuilder.ConnectionString)
                Using myCommand As MySqlCommand = myConn.CreateCommand
                    myConn.Open()

                    Dim properties As System.Reflection.PropertyInfo() = p.GetType().GetProperties

                    Dim valori As String()
                    ReDim valori(p.GetType().GetProperties.Count - 1)

                    For Each singleProperty As System.Reflection.PropertyInfo In p.GetType().GetProperties()
                        ' Properties marked NotMapped or Key are left out of the SET list, so the
                        ' key is never rewritten.
                        If singleProperty.GetCustomAttributes(GetType(System.ComponentModel.DataAnnotations.Schema.NotMappedAttribute), True).Count = 0 AndAlso
                            singleProperty.GetCustomAttributes(GetType(System.ComponentModel.DataAnnotations.KeyAttribute), True).Count = 0 Then
                            ' A UUID property that is still Nothing receives a new Guid here. The
                            ' Nothing test below is then False, so the column is not added twice.
                            If Object.Equals(singleProperty.Name.ToUpper, "UUID") AndAlso singleProperty.GetValue(p) Is Nothing Then
                                CampiValoriaggiorna &= singleProperty.Name & "="
                                CampiValoriaggiorna &= AggiungiParametro(myCommand, System.Guid.NewGuid.ToString) & ","
                            End If

                            ' Properties whose value is Nothing are skipped entirely, so an update
                            ' never clears a column to NULL.
                            If Not singleProperty.GetValue(p) Is Nothing Then
                                CampiValoriaggiorna &= singleProperty.Name & "="
                                If singleProperty.GetValue(p).GetType Is GetType(String) Then
                                    CampiValoriaggiorna &= AggiungiParametro(myCommand, singleProperty.GetValue(p).ToString) & ","
                                ElseIf singleProperty.GetValue(p).GetType Is GetType(Date) Then
                                    Dim dataValore As Date = CDate(singleProperty.GetValue(p))
                                    ' Unlike the insert path, dates keep their time but lose the
                                    ' fraction of a second: subtracting Ticks Mod TicksPerSecond
                                    ' turns 10:15:30.750 into 10:15:30.
                                    CampiValoriaggiorna &= AggiungiParametro(myCommand, dataValore.AddTicks(-(dataValore.Ticks Mod TimeSpan.TicksPerSecond))) & ","
                                ElseIf singleProperty.GetValue(p).GetType Is GetType(System.Int32) OrElse singleProperty.GetValue(p).GetType Is GetType(Double) OrElse singleProperty.GetValue(p).GetType Is GetType(Int16) OrElse singleProperty.GetValue(p).GetType Is GetType(Single) OrElse singleProperty.GetValue(p).GetType Is GetType(Long) OrElse singleProperty.GetValue(p).GetType Is GetType(Decimal) Then
                                    CampiValoriaggiorna &= AggiungiParametro(myCommand, singleProperty.GetValue(p)) & ","
                                ElseIf singleProperty.GetValue(p).GetType Is GetType(Boolean) Then
                                    CampiValoriaggiorna &= AggiungiParametro(myCommand, If(CBool(singleProperty.GetValue(p)), "1", "0")) & ","
                                Else
                                    If Not singleProperty.GetValue(p) Is Nothing Then CampiValoriaggiorna &= AggiungiParametro(myCommand, singleProperty.GetValue(p).ToString) & ","
                                End If

                            End If

                        End If
                    Next

                    myCommand.CommandText = String.Format(String.Format(mysql, myTabella, CampiValoriaggiorna.TrimEnd(","), ID.ToString))
                    myCommand.ExecuteNonQuery()
                End Using
            End Using
        End If


    End Sub
    ''' <summary>
    ''' Collects the first column of every row in query order. Duplicates are kept exactly as the
    ''' query returns them, so any DISTINCT must be in MyQuery itself. Each value is converted to
    ''' Integer with late binding.
    ''' </summary>
    Public Function DistinctToListInt32(MyQuery As String) As List(Of Int32)
        Dim TabellaMyLista As New List(Of Int32)()

        Using myConn As New MySqlConnection(ConnBuilder.ConnectionString)
            Using myCommand As MySqlCommand = myConn.CreateCommand
                myConn.Open()
                myCommand.CommandText = MyQuery

                Using dataReader As MySqlDataReader = myCommand.ExecuteReader
                    Do While dataReader.Read
                        TabellaMyLista.Add(dataReader(0))
                    Loop
                End Using
            End Using
        End Using
        Return TabellaMyLista
    End Function
    ''' <summary>
    ''' Same pattern as DistinctToListInt32, with each first-column value converted to String.
    ''' </summary>
    Public Function DistinctToListString(MyQuery As String) As List(Of String)
        Dim TabellaMyLista As New List(Of String)()

        Using myConn As New MySqlConnection(ConnBuilder.ConnectionString)
            Using myCommand As MySqlCommand = myConn.CreateCommand
                myConn.Open()
                myCommand.CommandText = MyQuery

                Using dataReader As MySqlDataReader = myCommand.ExecuteReader
                    Do While dataReader.Read
                        TabellaMyLista.Add(dataReader(0))
                    Loop
                End Using
            End Using
        End Using
        Return TabellaMyLista
    End Function

    ''' <summary>
    ''' Uses the plain average of R, G and B, ignoring alpha. (200, 200, 50) averages 150 and gets
    ''' black text; mid-grey (128, 128, 128) averages exactly 128, which is not above 128, so it
    ''' gets white.
    ''' </summary>
    Public Function GetContrastColor(c As Color) As Color
        Dim Intensity = (CInt(c.R) + CInt(c.B) + CInt(c.G)) / 3
        Return If(Intensity > 128, Color.Black, Color.White)
    End Function

    ''' <summary>
    ''' Draws the visible columns and all rows of the grid into a PdfSharp document and saves it
    ''' under Documents\pdfmeg with a file name from adessorovescio(). On every page it repeats a
    ''' boxed title ("titolo - pag. N") and the column headers. Grid pixel widths are multiplied by
    ''' 0.78 to get PDF points, starting 10 points from the left edge. Orientamento 1 makes every
    ''' page landscape. The grid needs at least one row, because Rows(0) sets the header height and
    ''' row 0 is drawn before the end test.
    ''' </summary>
    Public Sub GrigliaToPDF2(titolo As String, griglia As Windows.Forms.DataGridView, Optional Orientamento As Integer = 0)
        Dim numPage As Short = 0
        Dim numRow As Integer = -1
        Dim rectColumn As PdfSharp.Drawing.XRect
        Dim rectDatiColonne As PdfSharp.Drawing.XRect
        Dim myWidth As PdfSharp.Drawing.XSize
        Dim addPage As Boolean = False
        Dim LarghezzaColonna As Short = 10
        Dim OrdinataReferenza As Short = 10
        Dim PdfDoc As New PdfSharp.Pdf.PdfDocument
        PdfDoc.Info.Title = "Documento"

        Dim docPage As New PdfSharp.Pdf.PdfPage

        'Add first page.
        docPage = PdfDoc.AddPage
        Dim gfx As PdfSharp.Drawing.XGraphics
        gfx = PdfSharp.Drawing.XGraphics.FromPdfPage(docPage)
        Dim tf As New PdfSharp.Drawing.Layout.XTextFormatter(gfx)

        'Orientamento orizzontale

        If Orientamento = 1 Then docPage.Orientation = PdfSharp.PageOrientation.Landscape

        Dim sformat As PdfSharp.Drawing.XStringFormat
        Dim XFonts As XFont

        XFonts = New PdfSharp.Drawing.XFont(griglia.DefaultCellStyle.Font.Name, griglia.DefaultCellStyle.Font.Size)

        Dim myloop As Integer
        ' Height of the header text box: the grid font's line height plus one point.
        Dim intRowHeight As Integer = XFonts.Height + 1
        Dim ordinata As Integer = 0
        ordinata = OrdinataReferenza
        Dim rectInset As Integer = 3
        Dim scala As Single = 0.78
        Dim mypoint As New Point(0, 0)
        Dim myTitolo As String = ""

        myloop = LarghezzaColonna
        rectColumn = Nothing
        rectDatiColonne = Nothing
        sformat = New PdfSharp.Drawing.XStringFormat()
        sformat.Alignment = PdfSharp.Drawing.XStringAlignment.Near
        addPage = True
        Do
            If addPage Then

                ' Runs for the first page and again each time the previous row pushed ordinata
                ' past the bottom limit.
                numPage = CType(numPage + 1, Short)
                'Add a page if current page is not the first page
                If numPage > 1 Then
                    docPage = PdfDoc.AddPage()
                    gfx = PdfSharp.Drawing.XGraphics.FromPdfPage(docPage)
                    If Orientamento = 1 Then docPage.Orientation = PdfSharp.PageOrientation.Landscape
                End If
                tf = New PdfSharp.Drawing.Layout.XTextFormatter(gfx)
                'Setting ordinata
                ordinata = 20

                ' The title uses the running page counter, so pages read "… - pag. 1", "… - pag.
                ' 2" and so on.
                myTitolo = titolo & " - pag. " & numPage.ToString

                XFonts = New PdfSharp.Drawing.XFont("Verdana", 10, PdfSharp.Drawing.XFontStyleEx.Regular)

                myWidth = gfx.MeasureString(myTitolo, XFonts)

                'rettangolo titolo
                rectColumn = New PdfSharp.Drawing.XRect(LarghezzaColonna, ordinata, CSng(CDbl(docPage.Width)) + 150, CSng(myWidth.Height))

                rectDatiColonne = New PdfSharp.Drawing.XRect(CInt(rectColumn.X), CInt(rectColumn.Y), CInt(rectColumn.Width), CInt(rectColumn.Height))


                sformat.Alignment = PdfSharp.Drawing.XStringAlignment.Near

                gfx.DrawRectangle(XPens.Black, rectDatiColonne)


                tf.DrawString(myTitolo, XFonts, XBrushes.Black, rectColumn, sformat)

                'Setting ordinata
                ordinata = ordinata + CInt(myWidth.Height)
                ordinata = ordinata + CShort(intRowHeight)


                'Drawing column header rectangles and strings
                XFonts = New PdfSharp.Drawing.XFont(griglia.DefaultCellStyle.Font.Name, griglia.DefaultCellStyle.Font.Size, PdfSharp.Drawing.XFontStyleEx.Regular)
                myloop = LarghezzaColonna

                For myColumn = 0 To griglia.ColumnCount - 1

                    ' Hidden or zero-width columns get no header cell and do not advance the x
                    ' position.
                    If Not griglia.Columns(myColumn).Visible OrElse griglia.Columns(myColumn).Width <= 0 Then Continue For

                    rectColumn = New PdfSharp.Drawing.XRect(myloop + rectInset, ordinata + rectInset, griglia.Columns(myColumn).Width * scala - (rectInset * 2), intRowHeight - (rectInset * 2))
                    rectDatiColonne = New PdfSharp.Drawing.XRect(myloop, ordinata, griglia.Columns(myColumn).Width * scala, griglia.Rows(0).Height)
                    tf.Alignment = XParagraphAlignment.Left

                    If griglia.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                        tf.Alignment = XParagraphAlignment.Center
                    End If


                    'Qui allineo il testo del titolo

                    If griglia.Columns(myColumn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                        tf.Alignment = XParagraphAlignment.Center
                    End If

                    If griglia.Columns(myColumn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                        tf.Alignment = XParagraphAlignment.Right
                    End If

                    tf.Alignment = XParagraphAlignment.Right

                    Dim MyGrayColor As XColor
                    Dim MyGraySolidBrush As XSolidBrush

                    MyGrayColor = XColor.FromName("lightgray")
                    MyGraySolidBrush = New XSolidBrush(MyGrayColor)

                    gfx.DrawRectangle(MyGraySolidBrush, rectDatiColonne)
                    gfx.DrawRectangle(XPens.Black, rectDatiColonne)
                    tf.DrawString(griglia.Columns(myColumn).HeaderText.ToString(), XFonts, XBrushes.Black, rectColumn, PdfSharp.Drawing.XStringFormats.TopLeft)
                    ' The x position advances by the scaled width truncated to an integer: a
                    ' 100-pixel column takes 78 points.
                    myloop = myloop + CInt(griglia.Columns(myColumn).Width * scala)
                Next

                'Setting ordinata
                ordinata = ordinata + griglia.Rows(0).Height

            End If

            addPage = False

            'Increasing row index
            numRow += 1

            'Drawing current row's cells
            myloop = LarghezzaColonna

            ' Body cells are placed with the same scaled widths and the same running x as the
            ' headers above them.
            For myColumn = 0 To griglia.ColumnCount - 1
                If griglia.Columns(myColumn).Visible Then
                    rectColumn = New PdfSharp.Drawing.XRect(myloop + rectInset, ordinata + rectInset, griglia.Columns(myColumn).Width * scala - (rectInset * 2), griglia.Rows(numRow).Height - (rectInset * 2))
                    rectDatiColonne = New PdfSharp.Drawing.XRect(myloop, ordinata, griglia.Columns(myColumn).Width * scala, griglia.Rows(numRow).Height)
                    tf.Alignment = XParagraphAlignment.Left

                    If griglia.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                        tf.Alignment = XParagraphAlignment.Center
                    End If

                    If griglia.Columns(myColumn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter Then
                        tf.Alignment = XParagraphAlignment.Center
                    End If

                    If griglia.Columns(myColumn).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight Then
                        tf.Alignment = XParagraphAlignment.Right
                    End If

                    ' Cell values pass through NullotoVuoto before drawing, so a cell holding
                    ' Nothing or DBNull can still be drawn as text.
                    tf.DrawString(NullotoVuoto(griglia.Rows(numRow).Cells(myColumn).Value), XFonts, XBrushes.Black, rectColumn, PdfSharp.Drawing.XStringFormats.TopLeft)
                    myloop = myloop + CInt(griglia.Columns(myColumn).Width * scala)
                End If

            Next

            'Increasing ordinata
            ordinata = ordinata + CInt(griglia.Rows(numRow).Height * scala)

            ' The loop ends right after the last row, before the page-break test, so no empty
            ' trailing page is added.
            If numRow = griglia.RowCount - 1 Then Exit Do

            'Verifico se siamo arrivati al lmite di pag.
            If ordinata > (docPage.Height.Value - 100) Then
                addPage = True
            End If

        Loop

        ' The folder is created on first use. An existing file with the same name is deleted
        ' before saving, and the saved PDF is then opened with Process.Start.
        Dim cartellaPdf = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\pdfmeg"
        Dim filePdf As String = cartellaPdf & "\" & adessorovescio() & ".pdf"
        If Not Directory.Exists(cartellaPdf) Then Directory.CreateDirectory(cartellaPdf)
        If File.Exists(filePdf) Then File.Delete(filePdf) 'cancello se è già esistente
        PdfDoc.Save(filePdf)

        Process.Start(filePdf)
    End Sub

    Public Function IsValidEmail(email As String) As Boolean
        Dim pattern As String = "^[a-zA-Z0-9._%+-]+@[a-zA-Z0-9.-]+\.[a-zA-Z]{2,}$"
        Dim regex As New Text.RegularExpressions.Regex(pattern)
        Return regex.IsMatch(email)
    End Function

    ''' <summary>
    ''' Renders the PDF with PdfiumViewer and prints it. An empty printer name falls back to the
    ''' default printer, read from a new PrintDocument. The paper size is matched by exact name; if
    ''' no name matches, the printer's default paper is kept. Margins are zero.
    ''' StandardPrintController prints without the progress dialog. Any error is shown in a message
    ''' box and returns False.
    ''' </summary>
    Public Function PrintPDF(printer As String, paperName As String, filename As String, copies As Integer) As Boolean
        Try
            ' -------------------
            ' set up Doc document
            ' -------------------
            Dim doc1 As New System.Drawing.Printing.PrintDocument
            Dim selectedPrinterName As String = doc1.PrinterSettings.PrinterName
            If printer = "" Then printer = selectedPrinterName

            Dim impostazioniStampante As New System.Drawing.Printing.PrinterSettings() With {.PrinterName = printer, .Copies = copies}

            Dim pd As New System.Drawing.Printing.PageSettings(impostazioniStampante) With {
                .Margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)
            }

            ' set the page size for the printer settings
            For Each ps As System.Drawing.Printing.PaperSize In impostazioniStampante.PaperSizes
                If ps.PaperName = paperName Then
                    pd.PaperSize = ps
                    Exit For
                End If
            Next

            Using documentoPdf As PdfiumViewer.PdfDocument = PdfiumViewer.PdfDocument.Load(filename)

                Using documentoStampa = documentoPdf.CreatePrintDocument()
                    documentoStampa.PrinterSettings = impostazioniStampante
                    documentoStampa.DefaultPageSettings = pd
                    documentoStampa.PrintController = New System.Drawing.Printing.StandardPrintController
                    documentoStampa.Print()
                End Using
            End Using
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Converts HTML to an A4 PDF with iText pdfHTML. The HTML is fed as UTF-8 bytes. The margins
    ''' are 36 points each, which is half an inch at 72 points per inch. Any exception is written to
    ''' the console and returns False.
    ''' </summary>
    Public Function ConvertHtmlToPdf(htmlContent As String, pdfFileName As String) As Boolean
        Try
            ' Imposta il contenuto HTML come input
            Using inputStream As New MemoryStream(System.Text.Encoding.UTF8.GetBytes(htmlContent))

                ' Margini desiderati in punti
                Dim MargineTopModulo As Single = 36
                Dim MargineBottomModulo As Single = 36
                Dim MargineLeftModulo As Single = 36
                Dim MargineRightModulo As Single = 36

                ' Crea un oggetto PdfWriter che scrive il PDF sul file
                Dim writer As New iText.Kernel.Pdf.PdfWriter(pdfFileName)

                ' Crea un oggetto PdfDocument con il writer come parametro
                Dim pdf As New iText.Kernel.Pdf.PdfDocument(writer)

                ' Imposta le dimensioni della pagina A4
                pdf.SetDefaultPageSize(New iText.Kernel.Geom.PageSize(iText.Kernel.Geom.PageSize.A4).ApplyMargins(MargineTopModulo, MargineBottomModulo, MargineLeftModulo, MargineRightModulo, True))

                ' Crea un oggetto ConverterProperties per configurazioni avanzate
                Dim converterProperties As New ConverterProperties()

                ' Imposta la descrizione del dispositivo multimediale per definire le regole @media
                converterProperties.SetMediaDeviceDescription(MediaDeviceDescription.CreateDefault())

                ' Converte l'HTML in PDF utilizzando le configurazioni definite
                HtmlConverter.ConvertToPdf(inputStream, pdf, converterProperties)

                ' Chiude il documento PDF
                pdf.Close()
            End Using

            Return True ' Conversione riuscita
        Catch ex As Exception
            Console.WriteLine("Si è verificato un errore durante la conversione da HTML a PDF: " & ex.Message)
            Return False ' Conversione fallita
        End Try
    End Function


    ''' <summary>
    ''' Metodo di conversione esterno ad itext con uso di Chrome.
    ''' </summary>
    Public Function HTMLtoPDF(myHTML As String) As String
        ' The temporary file name uses the milliseconds elapsed since midnight: 10:15:30.250 gives
        ' 36930250. The PDF name below is computed again from a later clock reading, so the two
        ' names usually differ.
        Dim myhtmlFile As String = Path.GetTempPath() & "documento" & CType(Now.Hour * 60 * 60 * 1000 + Now.Minute * 60 * 1000 + Now.Second * 1000 + Now.Millisecond, String) & ".html"
        System.IO.File.WriteAllText(myhtmlFile, myHTML)


        'Build the PDF using Chrome
        Dim PercorsochromeExe As String = "C:\Program Files (x86)\Google\Chrome\Application\chrome.exe"
        ' Looks for the browser executable in the 32-bit install folder first, then in the 64-bit
        ' one; if neither exists, the method returns an empty string.
        If File.Exists(PercorsochromeExe) = False Then PercorsochromeExe = "C:\Program Files\Google\Chrome\Application\chrome.exe"

        If File.Exists(PercorsochromeExe) Then

            Dim myPDF As String = Path.GetTempPath() & "documento" & CType(Now.Hour * 60 * 60 * 1000 + Now.Minute * 60 * 1000 + Now.Second * 1000 + Now.Millisecond, String) & ".Pdf"

            Dim processobj As Process = New Process()
            processobj.StartInfo.FileName = PercorsochromeExe
            ' The browser runs headless and prints the local HTML file straight to myPDF. Paths
            ' are quoted because the temporary folder may contain spaces. WaitForExit blocks until
            ' the browser has finished.
            processobj.StartInfo.Arguments = "--headless --disable-gpu --print-to-pdf=""" & myPDF & """ """ & myhtmlFile & """"
            processobj.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            processobj.StartInfo.UseShellExecute = False
            processobj.StartInfo.WindowStyle = ProcessWindowStyle.Minimized
            processobj.StartInfo.RedirectStandardInput = True
            processobj.StartInfo.RedirectStandardOutput = True
            processobj.Start()

            processobj.WaitForExit()
            processobj.Close()

            'Sembra che il sistema liberi prima la risorsa e poi non lo faccia immediatamente
            If Funzioni.FileLibero(myPDF, 5000) Then

                Dim doc As PdfDocument = PdfSharp.Pdf.IO.PdfReader.Open(myPDF, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Modify)
                For Each page As PdfPage In doc.Pages


                    ' Every page is forced to A4 (210 × 297 mm). White boxes are then drawn over a
                    ' 100 × 25 mm area at the top left and over a full-width strip 10 mm tall at
                    ' the bottom, which starts at the page height minus 10 mm.
                    page.Width = XUnit.FromMillimeter(210) ' A4 width in mm
                    page.Height = XUnit.FromMillimeter(297) ' A4 height in mm

                    ' Draw a white rectangle over the top left header
                    Dim gfx = XGraphics.FromPdfPage(page)
                    gfx.DrawRectangle(XBrushes.White, 0, 0, XUnit.FromMillimeter(100), XUnit.FromMillimeter(25))

                    Dim xleft As XUnit = XUnit.FromMillimeter(10)
                    Dim xRight As XUnit = XUnit.FromMillimeter(0)
                    Dim xWidth As XUnit = page.Width
                    Dim xHeight As XUnit = page.Height.Point - xleft.Point

                    gfx.DrawRectangle(XBrushes.White, xRight, xHeight, xWidth, xleft)

                Next

                ' The edited document is saved over the same file, and its path is returned to the
                ' caller.
                doc.Save(myPDF)

                Return myPDF
            End If


        End If

        Return ""
    End Function


    ''' <summary>
    ''' Tries every second to open the file for reading with FileShare.None and returns True on the
    ''' first success. With the default 20000 ms timeout that makes about 20 attempts; with 5000 ms,
    ''' about 5. A missing file raises FileNotFoundException, which is an IOException, so it is
    ''' retried until the timeout and then gives False. Other exception types are not caught.
    ''' </summary>
    Public Function FileLibero(nomeFile As String, Optional timeout As Integer = 20000) As Boolean
        Dim isLocked As Boolean = True
        Dim inizio As DateTime = Now
        Do While isLocked And (Now - inizio).TotalMilliseconds < timeout
            Try
                Using fs As FileStream = File.Open(nomeFile, FileMode.Open, FileAccess.Read, FileShare.None)
                    Return True
                End Using
            Catch ioex As System.IO.IOException
                Threading.Thread.Sleep(1000)
            End Try
        Loop
        Return False
    End Function

    ' Funzione che invia un'email con allegati
    Public Function InviaEmailConLibero(datiEMail As Welvovik0.MailDati) As (Boolean, String) 'bool, msg
        ' Returns (True, "") when the message is sent, or (False, message) for any exception, so
        ' callers must check the tuple instead of catching errors.
        Try
            Dim smtpMittente As String = datiEMail.Mittente
            Dim passwordMittente As String = datiEMail.Password

            Dim msg As New System.Net.Mail.MailMessage()
            msg.From = New System.Net.Mail.MailAddress(smtpMittente)

            ' Each ";"-separated recipient is added on its own. An empty segment, such as the one
            ' left by a trailing ";", makes Add throw, and the whole send then returns False.
            For Each item In datiEMail.ToDest.Split(";")
                msg.[To].Add(item)
            Next

            If Not String.IsNullOrEmpty(datiEMail.CC) Then
                ' CC is added as a single string; MailAddressCollection.Add also accepts several
                ' addresses separated by commas.
                msg.CC.Add(datiEMail.CC)
            End If
            msg.Subject = datiEMail.Subject
            msg.IsBodyHtml = datiEMail.IsBodyHtml

            Dim testo As String = datiEMail.Body
            msg.Body = testo

            For Each DocName As String In datiEMail.Attachments

                ' Attachment paths that do not exist are skipped silently. Each attachment's
                ' ContentId is its file name without extension, so an HTML body can refer to it as
                ' cid:name.
                If System.IO.File.Exists(DocName) Then
                    Dim attachment As New System.Net.Mail.Attachment(DocName)
                    attachment.ContentId = Path.GetFileNameWithoutExtension(DocName)
                    msg.Attachments.Add(attachment)
                End If
            Next

            Dim smtp As New System.Net.Mail.SmtpClient(datiEMail.SmtpClient)
            smtp.Port = datiEMail.Port
            ' The sender address is also the login user name, and the password comes from the same
            ' MailDati object.
            smtp.Credentials = New System.Net.NetworkCredential(smtpMittente, passwordMittente)
            smtp.EnableSsl = datiEMail.EnableSsl

            smtp.Send(msg)

            Return (True, "")
        Catch ex As Exception
            Return (False, ex.Message)
        End Try

    End Function

End Module
