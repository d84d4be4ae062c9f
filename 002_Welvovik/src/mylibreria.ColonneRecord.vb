Imports System.Data.OleDb
Imports ADODB
Imports System.Reflection
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports System.Text
Imports System.Data.Sql


Imports System.Net.Mail
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data
Imports System.Reflection.Emit
Imports FastMember
Imports System.Management
Imports Newtonsoft.Json.Schema
Imports FatturaElettronica
Imports System.Web
Imports Renci.SshNet.Security


Partial Module mylibreria




#Region "calcoli distinct"

    ''' <summary>
    ''' Restores the column widths saved by ScriviLarghezzaColonne. The layout key is the sum of the
    ''' Asc codes of every header character, so headers "A" and "B" give 65 + 66 = 131. Any two
    ''' grids whose headers sum to the same total share one saved row.
    ''' </summary>
    Public Sub LeggilarghezzaColonne(ByVal griglia As DataGridView)
        Dim i, z
        Dim Codice As Integer
        Dim rs As ADODB.Recordset
        Dim LarghezzaPagina
        Dim mywidth As Integer

        Try

            Codice = 0
            For i = 0 To griglia.ColumnCount - 1
                For z = 1 To Len(griglia.Columns(i).HeaderText)
                    Codice = Codice + Asc(Mid(griglia.Columns(i).HeaderText, z, 1))
                Next
            Next


            ' A grid with no header text has nothing to look up.
            If Codice = 0 Then Exit Sub

            rs = New ADODB.Recordset
            rs.Open("select * from larghezzacolonne where codice=" & Codice, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If rs.BOF = False Then

                ' The stored value lists widths in column index order, separated by "|", as
                ' written by ScriviLarghezzaColonne.
                LarghezzaPagina = Split(rs.Fields("descrizione").Value, "|")

                For z = 0 To UBound(LarghezzaPagina)
                    mywidth = LarghezzaPagina(z)
                    ' Stored widths beyond the grid's current column count are ignored.
                    If z <= griglia.Columns.Count - 1 Then
                        griglia.Columns.Item(z).width = LarghezzaPagina(z)

                        ' A saved width of 5 or less hides the column.
                        If LarghezzaPagina(z) <= 5 Then
                            griglia.Columns.Item(z).visible = False
                        End If

                    End If
                Next z

            End If

            rs.Close()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Saves the current widths under the same header-sum key as LeggilarghezzaColonne, so the two
    ''' must compute the key identically.
    ''' </summary>
    Sub ScriviLarghezzaColonne(ByVal Griglia As DataGridView)

        Dim i, z As Int16
        Dim Codice As Int32
        Dim rs As ADODB.Recordset
        Dim LarghezzaPagina As String
        Dim idrs As Int64


        Codice = 0
        For i = 0 To Griglia.ColumnCount - 1
            For z = 1 To Len(Griglia.Columns(i).HeaderText)
                Codice = Codice + Asc(Mid(Griglia.Columns(i).HeaderText, z, 1))
            Next
        Next

        LarghezzaPagina = ""

        ' Widths of 100, 80 and 5 become "100|80|5"; hidden columns are included, so positions
        ' stay aligned on reload.
        For z = 0 To Griglia.ColumnCount - 1

            If LarghezzaPagina <> "" Then LarghezzaPagina = LarghezzaPagina & "|"
            LarghezzaPagina = LarghezzaPagina & Griglia.Columns(z).Width

        Next


        idrs = 0
        rs = New ADODB.Recordset
        rs.Open("select * from larghezzacolonne where codice=" & Codice, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' With no row for this key, an id is obtained from RecordVuotoMysql; otherwise the
        ' existing row is reused, so each key is updated in place.
        If rs.BOF Then
            idrs = RecordVuotoMysql("larghezzacolonne", Conn, "id", 0)
        Else
            idrs = rs.Fields("id").Value
        End If

        ' Only the first 255 characters are stored, so widths of columns past that point are lost.
        Conn.Execute("update larghezzacolonne set codice=" & Codice & ",descrizione='" & Left(LarghezzaPagina, 255) & "' where id=" & idrs)
        rs.Close()


    End Sub


    ''' <summary>
    ''' Recursively blanks every TextBox and TestoG and unchecks every CheckBox under Container,
    ''' descending into any control that has children.
    ''' </summary>
    Public Sub puliscicampi(ByVal Container As Control)
        Dim ctrl, campo1 As Control
        For Each ctrl In Container.Controls
            If TypeOf ctrl Is TextBox Or TypeOf ctrl Is TestoG Then
                campo1 = ctrl
                campo1.Text = ""
            End If
            If TypeOf ctrl Is CheckBox Then
                campo1 = ctrl
                CType(ctrl, CheckBox).Checked = False
            End If
            If ctrl.HasChildren Then puliscicampi(ctrl)
        Next
    End Sub


    'Crea una lista dei controlli che sono in una form
    Public Function ListaControlliForm(ByVal Container As Control) As List(Of Control)
        Dim Miolista As List(Of Control)
        Dim ctrl As Control

        Miolista = New List(Of Control)

        For Each ctrl In Container.Controls
            If ctrl.HasChildren Then
                Miolista.Add(ctrl)
                Miolista.AddRange(ListaControlliForm(ctrl))
            Else
                Miolista.Add(ctrl)
                Console.WriteLine(ctrl.Name)
            End If
        Next

        Return Miolista

    End Function


    ''' <summary>
    ''' Reads INFORMATION_SCHEMA.TABLES for one schema. Backslashes and single quotes in the schema
    ''' name are doubled before it is embedded in the literal.
    ''' </summary>
    Public Function ListaTabelle(ByVal Myconn As ADODB.Connection, ByVal myschema As String) As List(Of String)

        Dim Myrecord As ADODB.Recordset

        Dim mymiotesto As TestoG
        Dim mylista As List(Of String)

        Myrecord = New ADODB.Recordset
        mymiotesto = New TestoG
        Myrecord.Open("SELECT * FROM INFORMATION_SCHEMA.TABLES where table_schema='" & Replace(Replace(myschema, "\", "\\"), "'", "''") & "'", Myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        mylista = New List(Of String)
        mylista.Clear()
        Do Until Myrecord.EOF

            ' Each Table_Name passes through NullotoVuoto before being added.
            mylista.Add(NullotoVuoto(Myrecord.Fields("Table_Name").Value))

            Myrecord.MoveNext()
        Loop
        Myrecord.Close()

        ListaTabelle = mylista

    End Function

    ''' <summary>
    ''' Field names come from the recordset's metadata, so they are returned even when the table has
    ''' no rows. The "limit 1" clause is MySQL syntax.
    ''' </summary>
    Public Function ListaCampi(ByVal Myconn As ADODB.Connection, ByVal mytabella As String) As List(Of String)
        Dim mylista As List(Of String)
        Dim Myrecord As ADODB.Recordset
        Dim Myfield As ADODB.Field

        mylista = New List(Of String)
        Myrecord = New ADODB.Recordset
        Myrecord.Open("select * from " & mytabella & " limit 1", Myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        For Each Myfield In Myrecord.Fields
            mylista.Add(Myfield.Name)
        Next
        Myrecord.Close()
        ListaCampi = mylista

    End Function


    ''' <summary>
    ''' Fills the combo with an empty first entry followed by every installed printer, and
    ''' preselects the default printer. A new PrintDocument reports the system default printer's
    ''' name.
    ''' </summary>
    Public Sub RiempiStampanti(ByVal sender As ComboBox)
        Dim defaultprinter As String
        Dim mystampante As String

        defaultprinter = New PrintDocument().PrinterSettings.PrinterName


        sender.Items.Clear()

        sender.Items.Add("")


        For Each mystampante In PrinterSettings.InstalledPrinters

            sender.Items.Add(mystampante)

            If mystampante = defaultprinter Then sender.SelectedIndex = sender.Items.IndexOf(mystampante)
        Next

    End Sub


    ''' <summary>
    ''' Case-insensitive match against the installed printer names.
    ''' </summary>
    Public Function EsisteStampante(ByVal nomestampante As String) As Boolean
        Dim obj
        For Each obj In PrinterSettings.InstalledPrinters
            If obj.ToString.ToUpper = nomestampante.ToUpper Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns "" for DBNull and for numeric values that CdblX turns into 0. Any other value,
    ''' including non-numeric text, is returned as its string form.
    ''' </summary>
    Public Function ZerotoBianco(ByVal numero As Object) As String

        If IsNumeric(numero) Or IsDBNull(numero) Then
            If CdblX(numero) = 0 Or IsDBNull(numero) Then Return ""
        End If
        Return numero

    End Function

    ''' <summary>
    ''' Rebuilds destinazione as a copy of origine: columns first, with name, header, width,
    ''' visibility and cell style, then every row's visibility and cell values by matching index.
    ''' </summary>
    Sub DuplicaGriglia(ByVal origine As DataGridView, ByVal destinazione As DataGridView)
        Dim c, r As Integer

        ' Setting ColumnCount to 0 removes any previous columns, so column indexes in destinazione
        ' start again at 0 and line up with origine.
        destinazione.ColumnCount = 0
        destinazione.DefaultCellStyle.Alignment = origine.DefaultCellStyle.Alignment


        For c = 0 To origine.ColumnCount - 1
            destinazione.Columns.Add(origine.Columns(c).Name, origine.Columns(c).HeaderText)
            destinazione.Columns(c).Width = origine.Columns(c).Width
            destinazione.Columns(c).Visible = origine.Columns(c).Visible
            destinazione.Columns(c).DefaultCellStyle = origine.Columns(c).DefaultCellStyle
            destinazione.Columns(c).DefaultCellStyle.Alignment = origine.Columns(c).DefaultCellStyle.Alignment
            destinazione.Columns(c).DefaultCellStyle.Format = origine.Columns(c).DefaultCellStyle.Format
        Next

        destinazione.Rows.Clear()
        For r = 0 To origine.RowCount - 1
            destinazione.Rows.Add()
            destinazione.Rows(r).Visible = origine.Rows(r).Visible
            For c = 0 To origine.ColumnCount - 1
                destinazione.Item(c, r).Value = origine.Item(c, r).Value
            Next
        Next

    End Sub

    ''' <summary>
    ''' Returns True at the first row whose cell in the named column equals Valore. The column name
    ''' must exist in the grid.
    ''' </summary>
    Function SeInGriglia(ByVal griglia As DataGridView, ByVal Nomecolonna As String, ByVal Valore As String) As Boolean

        For mydetail = 0 To griglia.RowCount - 1
            If griglia.Rows(mydetail).Cells(Nomecolonna).Value = Valore Then Return True
        Next

        Return False

    End Function

    ''' <summary>
    ''' Builds the numeral from thousands, hundreds, tens and units. For 1994: one M, 9 hundreds
    ''' gives CM, 9 tens gives XC and 4 units gives IV, so the result is MCMXCIV. Zero and negative
    ''' numbers match no case and give "".
    ''' </summary>
    Function Romano(ByVal Mynumero As Integer) As String

        Dim Mycifra, Unita As String
        Dim Decine As Double
        Mycifra = ""
        ' Int of the remainder over ten yields the tens digit; for 1994, 94 / 10 = 9.4 becomes 9.
        Decine = Int((Mynumero Mod 100) / 10)

        Unita = ""

        Select Case Decine
            Case 1 : Unita = "X"
            Case 2 : Unita = "XX"
            Case 3 : Unita = "XXX"
            Case 4 : Unita = "XL"
            Case 5 : Unita = "L"
            Case 6 : Unita = "LX"
            Case 7 : Unita = "LXX"
            Case 8 : Unita = "LXXX"
            Case 9 : Unita = "XC"

        End Select

        Select Case Mynumero Mod 10
            Case 1 : Mycifra = "I"
            Case 2 : Mycifra = "II"
            Case 3 : Mycifra = "III"
            Case 4 : Mycifra = "IV"
            Case 5 : Mycifra = "V"
            Case 6 : Mycifra = "VI"
            Case 7 : Mycifra = "VII"
            Case 8 : Mycifra = "VIII"
            Case 9 : Mycifra = "IX"

        End Select


        Dim Centinaia As String
        ' Thousands are repeated Ms with no upper limit, so 4000 gives MMMM.
        Centinaia = New String("M"c, Math.Max(0, Mynumero \ 1000))
        Select Case (Mynumero Mod 1000) \ 100
            Case 1 : Centinaia &= "C"
            Case 2 : Centinaia &= "CC"
            Case 3 : Centinaia &= "CCC"
            Case 4 : Centinaia &= "CD"
            Case 5 : Centinaia &= "D"
            Case 6 : Centinaia &= "DC"
            Case 7 : Centinaia &= "DCC"
            Case 8 : Centinaia &= "DCCC"
            Case 9 : Centinaia &= "CM"
        End Select

        Return Centinaia & Unita & Mycifra

    End Function

    ''' <summary>
    ''' Shows the distinct values of a column in a FrmListaGen dialog. The sender must be a TextBox,
    ''' and it is stored in ActControl before the list opens.
    ''' </summary>
    Sub TabellaDistinct(ByVal sender As Object, ByVal Tabella As String, Optional ByVal campo As String = "", Optional ByVal FiltroIniziale As Boolean = True, Optional ByVal QueryIniziale As String = "", Optional ByVal TotalQuery As String = "")
        Dim mylista As New FrmListaGen
        Dim myrecord As New ADODB.Recordset
        Dim Myquery As String
        Dim appostt As String
        Dim Mytabella As String

        ActControl = sender

        ' When no column is given, the sender's Name is used as the column name.
        If campo = "" Then campo = sender.name
        Mytabella = Tabella

        appostt = CType(sender, TextBox).Text
        ' With FiltroIniziale False the pattern becomes just "%", so all values are listed;
        ' otherwise only values starting with the typed text are listed.
        If FiltroIniziale = False Then appostt = ""

        ' QueryIniziale is inserted after the LIKE condition and before ORDER BY, so it must start
        ' with its own AND or OR.
        Myquery = "select distinct(" & campo & ") as voce from " & Mytabella & " where " & campo & " like ? " & QueryIniziale & " order by " & campo

        ' A TotalQuery replaces the built query entirely and runs without the prefix parameter;
        ' only its first column is shown.
        If TotalQuery <> "" Then
            Myquery = TotalQuery
            myrecord.Open(Myquery, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Else
            Dim mycomando As New ADODB.Command
            Dim mypattern As String = appostt & "%"
            mycomando.ActiveConnection = Conn
            mycomando.CommandText = Myquery
            mycomando.CommandType = ADODB.CommandTypeEnum.adCmdText
            ' The typed text plus "%" is bound as the single ? parameter, with a size equal to the
            ' pattern length.
            mycomando.Parameters.Append(mycomando.CreateParameter("voce", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(mypattern.Length, 1), mypattern))
            myrecord.Open(mycomando, , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        End If

        mylista.Text = "Elenco voci"
        mylista.Lista.ColumnCount = 1
        mylista.Lista.Columns(0).HeaderText = "Voce"
        mylista.Lista.Columns(0).Width = FrmListaGen.Width
        mylista.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Dim ir As Int16 : ir = -1
        Do Until myrecord.EOF

            ir += 1
            mylista.Lista.Rows.Add()
            mylista.Lista.Item(0, ir).Value = myrecord.Fields.Item(0).Value
            myrecord.MoveNext()

        Loop
        myrecord.Close()
        ' The dialog opens only when at least one row was read.
        If ir > -1 Then mylista.ShowDialog()

    End Sub

    ''' <summary>
    ''' Lists each line of Testo in the same FrmListaGen dialog, with the sender stored in
    ''' ActControl.
    ''' </summary>
    Sub TabellaTestoMultiriga(ByVal sender As Object, ByVal Testo As String)
        Dim mylista As New FrmListaGen


        ActControl = sender

        mylista.Text = "Elenco voci"
        mylista.Lista.ColumnCount = 1
        mylista.Lista.Columns(0).HeaderText = "Voci"
        mylista.Lista.Columns(0).Width = FrmListaGen.Width
        mylista.Lista.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Dim ir As Int16 : ir = -1
        ' Any CR or LF the split leaves on a line is stripped below. An empty Testo still yields
        ' one blank row, so the dialog opens.
        Dim lineeTesto() As String = Testo.Split(vbCrLf)

        For Each linea In lineeTesto

            ir += 1
            mylista.Lista.Rows.Add()
            mylista.Lista.Item(0, ir).Value = linea.Replace(vbCr, "").Replace(vbLf, "")

        Next
        If ir > -1 Then mylista.ShowDialog()

    End Sub

    ''' <summary>
    ''' Non-date input is replaced by a fixed early date string; valid dates pass through unchanged.
    ''' </summary>
    Function OldDate(ByVal MyDate As Object) As Object
        If IsDate(MyDate) Then
            Return MyDate
        Else
            Return "01/01/1980"
        End If
    End Function

    ''' <summary>
    ''' Non-date input is replaced by a fixed late date string.
    ''' </summary>
    Function NewDate(ByVal MyDate As Object) As Object
        If IsDate(MyDate) Then
            Return MyDate
        Else
            Return "31/12/2030"
        End If
    End Function

    ''' <summary>
    ''' Formats as year-month-day, with month and day padded by giust, so month 3 and day 5 give
    ''' yyyy-03-05. Non-dates give "".
    ''' </summary>
    Function DataXML(ByVal MyDate As Object) As Object
        If IsDate(MyDate) Then
            Return CType(MyDate, Date).Year & "-" & giust(CType(MyDate, Date).Month, "0", 2) & "-" & giust(CType(MyDate, Date).Day, "0", 2)
        Else
            Return ""
        End If
    End Function


    ''' <summary>
    ''' Fills the fields of A_recordset's current row from Da_Recordset by field name, skipping
    ''' auto-increment fields.
    ''' </summary>
    Sub CopiaRecord(ByVal Da_Recordset As ADODB.Recordset, ByVal A_recordset As ADODB.Recordset)

        Dim Myfield As ADODB.Field

        For Each Myfield In A_recordset.Fields
            If Not Myfield.Properties("IsAutoIncrement").Value Then
                ' Each text field is first reset to "" and each numeric field to 0, so target
                ' fields with no same-named source field keep these defaults.
                If Myfield.Type = ADODB.DataTypeEnum.adVarWChar Or Myfield.Type = ADODB.DataTypeEnum.adLongVarWChar Then Myfield.Value = ""
                ' Type codes up to adCurrency cover adEmpty, adSmallInt, adInteger, adSingle,
                ' adDouble and adCurrency; adNumeric is added separately.
                If Myfield.Type <= ADODB.DataTypeEnum.adCurrency Or Myfield.Type = ADODB.DataTypeEnum.adNumeric Then Myfield.Value = 0
                If EsisteCampo(Da_Recordset.Fields, Myfield.Name) Then    ' .value="" calcolati prima non devono essere presi in considerazione
                    Myfield.Value = Da_Recordset.Fields(Myfield.Name).Value
                End If
            End If
        Next

    End Sub


    ''' <summary>
    ''' Copies one row into an existing target row with a single UPDATE. The source row is keyed by
    ''' Dachiave, the target row by Achiave, and the target table and connection may differ.
    ''' </summary>
    Function CopiaRecordMySql(ByVal Da_Tabella As String, ByVal A_Tabella As String, ByVal Myconn As ADODB.Connection, ByVal NomeCampoChiaveDa As String, ByVal Dachiave As Int64, ByVal Achiave As Int64, Optional ByVal NomeCampoChiaveA As String = "", Optional ByVal AConn As ADODB.Connection = Nothing) As Object

        Dim Day_Recordset As ADODB.Recordset
        Dim Aa_recordset As ADODB.Recordset
        Dim Myfield As ADODB.Field

        Dim Myquery As String
        Dim valore As String
        Dim NomeCampo As String
        Day_Recordset = New ADODB.Recordset
        Aa_recordset = New ADODB.Recordset
        valore = ""
        NomeCampo = ""

        If NomeCampoChiaveA = "" Then NomeCampoChiaveA = NomeCampoChiaveDa
        If IsNothing(AConn) Then AConn = Myconn
        Day_Recordset.Open("Select   * from " & Da_Tabella & " where " & NomeCampoChiaveDa & "=" & Dachiave & " ", Myconn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' The "where 1=0" query returns no rows; it serves only to list the target's columns for
        ' EsisteCampo.
        Aa_recordset.Open("Select   * from " & A_Tabella & " where 1=0", AConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        Dim campo, valoretemp As String
        With Day_Recordset


            For Each Myfield In .Fields

                NomeCampo = UCase(Myfield.Name)
                campo = ""
                valoretemp = ""
                Dim gcap As Boolean
                gcap = False


                If Not Myfield.Properties("IsAutoIncrement").Value Then
                    If EsisteCampo(Aa_recordset.Fields, Myfield.Name) Then
                        ' Each column's value is formatted by ADO type: dates through DataToMySql
                        ' or as null, listed numeric types through RValuta(CdblX), tinyint and
                        ' boolean raw with False for null, and everything else quoted through Rp.
                        ' A column named exactly "condition" is left out.
                        If Myfield.Type = DataTypeEnum.adDate Or Myfield.Type = DataTypeEnum.adDBDate Or Myfield.Type = DataTypeEnum.adDBTimeStamp Then
                            If IsDate(Day_Recordset.Fields(Myfield.Name).Value) Then
                                valore = valore & "," & campo & Myfield.Name & valoretemp & "='" & DataToMySql(Day_Recordset.Fields(Myfield.Name).Value) & "'"
                            Else
                                valore = valore & "," & campo & Myfield.Name & valoretemp & "=null"
                            End If
                        ElseIf Myfield.Type = DataTypeEnum.adBinary Or Myfield.Type = DataTypeEnum.adNumeric Or Myfield.Type = DataTypeEnum.adCurrency Or Myfield.Type = DataTypeEnum.adDouble Or Myfield.Type = DataTypeEnum.adSingle Or Myfield.Type = DataTypeEnum.adInteger Or Myfield.Type = DataTypeEnum.adSmallInt Then
                            valore = valore & "," & campo & Myfield.Name & valoretemp & "=" & RValuta(CdblX(Day_Recordset.Fields.Item(Myfield.Name).Value.ToString))
                        ElseIf Myfield.Type = DataTypeEnum.adTinyInt Or Myfield.Type = DataTypeEnum.adBoolean Then
                            valore = valore & "," & campo & Myfield.Name & valoretemp & "=" & IIf(Not IsDBNull(Day_Recordset.Fields(Myfield.Name).Value), Day_Recordset.Fields(Myfield.Name).Value, False)
                        Else
                            If Myfield.Name <> "condition" Then valore = valore & "," & campo & Myfield.Name & valoretemp & "='" & Rp(Day_Recordset.Fields.Item(Myfield.Name).Value.ToString) & "'"

                        End If
                    End If
                End If

            Next
        End With


        Myquery = ""

        ' Mid from position 2 drops the leading comma of the assignment list.
        Myquery = "update " & A_Tabella & " set " & Mid(valore, 2) & " where " & NomeCampoChiaveA & " = " & CdblX(Achiave)
        AConn.Execute(Myquery)


        Day_Recordset.Close()
        Aa_recordset.Close()

    End Function


    ''' <summary>
    ''' RC4 keystream cipher: the key schedule cycles through the password characters, then each
    ''' message character's Asc code is XORed with the next keystream byte. Calling it again with
    ''' the same password restores characters that Chr and Asc map back to the same code. An empty
    ''' password makes idx Mod pLen throw.
    ''' </summary>
    Function RC4(ByVal message As String, ByVal password As String) As String
        Dim iIndex As Integer = 0
        Dim jIndex As Integer = 0
        Dim sBuilder As New StringBuilder
        Dim result As String = String.Empty

        Dim sbox(256), key(256) As Integer

        Dim pLen As Integer = password.Length

        For idx As Integer = 0 To 255
            key(idx) = Asc(password.Substring(idx Mod pLen, 1).ToCharArray()(0))
            sbox(idx) = idx
        Next
        Dim j As Integer = 0
        For idx As Integer = 0 To 255
            j = (j + sbox(idx) + key(idx)) Mod 256
            Dim temp = sbox(idx)
            sbox(idx) = sbox(j)
            sbox(j) = temp
        Next

        Dim buff As Integer
        Dim ch, code As Char
        For idx As Integer = 1 To message.Length

            iIndex = (iIndex + 1) Mod 256
            jIndex = (jIndex + sbox(iIndex)) Mod 256

            buff = sbox(iIndex)
            sbox(iIndex) = sbox(jIndex)
            sbox(jIndex) = buff

            Dim idx3 As Integer = sbox((sbox(iIndex) + sbox(jIndex)) Mod 256)

            ch = message.Substring(idx - 1, 1).ToCharArray()(0)
            buff = Asc(ch)

            Dim ncode = buff Xor idx3

            code = Chr(ncode)

            sBuilder.Append(code)
        Next

        result = sBuilder.ToString
        sBuilder.Length = 0


        Return result

    End Function

    ''' <summary>
    ''' The local part must start and end with a letter or digit; each domain label ends with a dot,
    ''' and the final suffix has 2 to 9 letters.
    ''' </summary>
    Function IsValidEmailFormat(ByVal s As String) As Boolean
        Return Regex.IsMatch(s, "^([0-9a-zA-Z]([-\.\w]*[0-9a-zA-Z])*@([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,9})$")
    End Function

    ''' <summary>
    ''' First turns each character of the listed set, including the double quote, into a space, then
    ''' deletes any remaining non-ASCII character. An accented letter outside the set is therefore
    ''' removed rather than replaced by a space.
    ''' </summary>
    Function PulisciDaCaratteriSpecialiFE(ByVal mytesto As String) As String
        Dim risultato As String
        Dim kk As Integer
        Dim carattere As String
        Dim mystraniero As String
        risultato = ""
        ' Appending "" lets a Nothing input count as length 0.
        For kk = 1 To Len(mytesto & "")
            carattere = Mid(mytesto, kk, 1)
            mystraniero = "'`àèìòù<>€’°" & Chr(34)
            If InStr(mystraniero, carattere) = 0 Then
                risultato = risultato & carattere
            Else
                risultato = risultato & " "
            End If
        Next

        risultato = Regex.Replace(risultato, "[^\u0000-\u007F]", String.Empty)

        Return risultato
    End Function

    ''' <summary>
    ''' Keeps only ASCII letters, digits and spaces, so "A-1 b!" becomes "A1 b".
    ''' </summary>
    Function PulisciDaCaratteriSpeciali(ByVal mytesto As String) As String
        Dim risultato As String
        Dim kk As Integer
        Dim carattere As String

        risultato = ""
        For kk = 1 To mytesto.Length

            carattere = Mid(mytesto, kk, 1)
            If System.Text.RegularExpressions.Regex.IsMatch(carattere, "[0-9a-zA-Z ]") Then
                risultato = risultato & carattere
            End If
        Next

        Return risultato
    End Function

#End Region

End Module
