' Module-level helpers shared across the program. They fill an Excel template from a form and then
' print it or save it as PDF, generate an unused barcode number, read a key from the main
' connection string and send text to a serial port configured per PC. They also open the MySQL
' shop connection, compute an MD5 hex hash and pull a value from an XML file by scanning its
' lines. Two module fields hold connection strings: StringaConnessione must be set before
' EstraiElementoStringaConnessione reads it, and ConnettiAPrestashop rebuilds
' StringaConnessioneMySql on every call.
Imports System.Data.SqlTypes
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.Text
Imports System.Web

Partial Module Module1
    ''' <summary>
    ''' Read by EstraiElementoStringaConnessione, which upper-cases it, so it must hold a value
    ''' before that call.
    ''' </summary>
    Public StringaConnessione As String
    ''' <summary>
    ''' Overwritten on each ConnettiAPrestashop call with the ODBC string that call builds.
    ''' </summary>
    Public StringaConnessioneMySql As String

    ''' <summary>
    ''' Opens the .xlsx template in a hidden Excel instance and fills its first sheet from the
    ''' controls of myform, as mapped by its second sheet. It then prints to Nomestampante or
    ''' exports a PDF to Nomefilepdf, and closes the template without saving it.
    ''' </summary>
    Public Sub StampaxlsxOld(ByVal mypath As String, ByVal myform As Form, Optional ByVal Nomestampante As String = "", Optional Salvainpdf As Boolean = False, Optional Nomefilepdf As String = "")
        Dim _MezzoExcel As New Microsoft.Office.Interop.Excel.Application ' APPLICATION _ MEZZO EXCEL
        Dim _workbench As Microsoft.Office.Interop.Excel.Workbook 'e l’oggetto che rappresenta il file excel aperto
        Dim _Worksheet As Microsoft.Office.Interop.Excel.Worksheet 'e l’oggetto che rappresenta il foglio di lavoro di cui si vuole modificare il valore delle celle e/o impostazioni (es orientamento pagina)

        ' Any other extension stops here, after quitting the Excel instance created above.
        If Path.GetExtension(mypath).ToUpper <> ".XLSX" Then
            MsgBox("File non compatibile", MsgBoxStyle.Exclamation)
            _MezzoExcel.Quit()
            Exit Sub
        End If
        '''' APRE FILE EXCEL
        Try
        _workbench = _MezzoExcel.Workbooks.Open(mypath)
        '''' SE SI VUOLE CHE FILE EXCEL NON VENGA MOSTRATO LASCIARE
        Dim tmpstringa As String
        _MezzoExcel.Visible = False
        '''' SELEZIONA IL SECONDO FOGLIO (che devi avere cura di rendere visibile. 
        _workbench.Activate()
        ' Sheet 1 receives the values and sheet 2 is the map: column B names a control, and column
        ' A holds either a cell address such as C5 or the marker <<.
        _Worksheet = _workbench.Worksheets(1)
        Dim _WsrigheDaStampare As Microsoft.Office.Interop.Excel._Worksheet
        _WsrigheDaStampare = _workbench.Worksheets(2)
        tmpstringa = ""
        Dim i As Integer = 1
        ' The map is read from row 1 downward and ends at the first row whose column B cell is
        ' empty; a name that is blank after trimming, or that is not on the form, is skipped.
        While Not IsNothing(_WsrigheDaStampare.Cells.Item(i, 2).value)
            Dim Elemento As String = _WsrigheDaStampare.Cells.Item(i, 2).value.ToString.Trim

            If Elemento <> "" Then
                If myform.Controls.ContainsKey(Elemento) Then
                    If TypeOf (myform.Controls(Elemento)) Is DataGridView Then
                        Dim mygrid As DataGridView = myform.Controls(Elemento)
                        'Stampa griglia
                        ' La prima cella contine la lettera e il numero iniziale
                        Dim tmpAddress As String = _WsrigheDaStampare.Cells.Item(i, 1).value.ToString.Trim
                        ' Only the first character is read as a letter, A=1 to Z=26, and the rest
                        ' goes to CdblX; RiGA is then used as the sheet column and ColonnA as the
                        ' sheet row, as the Cells(row, column) calls below show. For B4, RiGA=2
                        ' and ColonnA=4.
                        Dim RiGA As Integer = Asc(tmpAddress.Substring(0, 1).ToUpper) - Asc("A") + 1
                        Dim ColonnA As Integer = mylibreria.CdblX(Mid(tmpAddress, 2))
                        ' A first character that comes before A, such as a digit, or a number that
                        ' is not positive skips the entry.
                        If RiGA > 0 And ColonnA > 0 Then
                            'Stampo nomi colonne
                            For INDICE As Integer = 0 To CType(myform.Controls(Elemento), DataGridView).ColumnCount - 1
                                ' Headers go across the address row, one column per grid column,
                                ' starting at the address column.
                                _Worksheet.Cells(ColonnA, RiGA + INDICE).value = CType(myform.Controls(Elemento), DataGridView).Columns(INDICE).HeaderText
                            Next
                            Dim RIGAPRIDEL As Integer = -1
                            Dim TotRigheInserire As Integer = mygrid.RowCount
                            ' One row per grid row is inserted starting two rows below the address
                            ' row, so template content there moves down; with B4 and 3 grid rows,
                            ' rows 6 to 8 are inserted and the data lands in rows 5 to 7.
                            _Worksheet.Rows(ColonnA + 2).Resize(TotRigheInserire).insert()
                            For indicerigagriglia As Integer = 0 To CType(myform.Controls(Elemento), DataGridView).RowCount - 1
                                RIGAPRIDEL += 1
                                For INDICErelativocolonna As Integer = 0 To CType(myform.Controls(Elemento), DataGridView).ColumnCount - 1
                                    _Worksheet.Cells(ColonnA + RIGAPRIDEL + 1, RiGA + INDICErelativocolonna).value = CType(myform.Controls(Elemento), DataGridView).Rows(indicerigagriglia).Cells(INDICErelativocolonna).Value
                                Next
                            Next
                        End If
                    Else
                        'controllo se devo fare ricerca e sostituisci.

                        'Ricerca cella valore della label
                        Dim tmpElemento As String = _WsrigheDaStampare.Cells.Item(i, 1).value.ToString.Trim
                        ' The << marker means no fixed cell: every occurrence of <<ControlName>>
                        ' anywhere in sheet 1 is replaced by the control's Text, matching part of
                        ' a cell and ignoring case.
                        If tmpElemento = "<<" Then
                            Dim Stringadicercare As String = "<<" & Elemento & ">>"
                            Dim Stringasostitutiva As String = myform.Controls(Elemento).Text
                            _Worksheet.Cells.Replace(What:=Stringadicercare, Replacement:=Stringasostitutiva, LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart,
         SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, MatchCase:=False,
         MatchByte:=False,
         SearchFormat:=False)
                        Else
                            Dim RiGA As Integer = Asc(tmpElemento.Substring(0, 1).ToUpper) - Asc("A") + 1
                            Dim ColonnA As Integer = mylibreria.CdblX(Mid(tmpElemento, 2))
                            If RiGA > 0 And ColonnA > 0 Then
                                ' A control that is not a grid and has an address writes its Text
                                ' into that single cell.
                                _Worksheet.Cells(ColonnA, RiGA).value = myform.Controls(Elemento).Text
                            End If
                        End If
                    End If
                End If
            End If
            i += 1
        End While

        ' Marking the workbook as saved lets the close below end it without a prompt and without
        ' writing the filled values back to the template.
        _workbench.Saved = True
        If Not Salvainpdf Then
            _Worksheet.PrintOutEx(ActivePrinter:=Nomestampante)
        Else
            _Worksheet.ExportAsFixedFormat(Type:=Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, Filename:=Nomefilepdf)
        End If
        _MezzoExcel.Workbooks.Close()
        _MezzoExcel.Quit()
        Catch ex As Exception
            ' Alerts are turned off so that Quit cannot block on a save prompt; the exception is
            ' then rethrown to the caller once Excel has ended.
            _MezzoExcel.DisplayAlerts = False
            _MezzoExcel.Quit()
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Builds 12 random digits, appends the check text from CheckBar, and repeats until the query
    ''' on magazz returns something other than the candidate, meaning no article already has that
    ''' code. There is no limit on retries.
    ''' </summary>
    Public Function PrimoCodiceaBarredisponibile() As String
        Dim CIFRA As Integer
        Dim TESTO As String
        Dim contaCifre As Integer
        Dim TESTOTROvato As String
        Dim tmpcodicebarre As String
        ' Seeding from the system timer keeps separate runs from producing the same sequence.
        Randomize()
        While True
            TESTO = ""
            For contaCifre = 1 To 12
                CIFRA = CInt(Int(Rnd() * 10))
                TESTO = TESTO & CIFRA
            Next
            TESTO = TESTO + mylibreria.CheckBar(TESTO)
            TESTOTROvato = mylibreria.PrimoCampoPrimoRecord("Select codicebarre from magazz where codicebarre='" & TESTO & "'", Nothing)
            If TESTOTROvato <> TESTO Then
                tmpcodicebarre = TESTO
                Exit While
            End If
        End While
        Return tmpcodicebarre
    End Function
    ''' <summary>
    ''' Finds chiave followed by = in StringaConnessione regardless of case and returns the
    ''' original-case text up to the next semicolon or the end, or an empty string when the key is
    ''' absent. InStr is 1-based and Substring 0-based, so PosizioneIniziale + chiave.Length lands
    ''' just past the =. For Database=xyz;Server=abc and key database, the key is at 1 and the
    ''' semicolon at 13, and Substring(9, 3) gives xyz.
    ''' </summary>
    Public Function EstraiElementoStringaConnessione(ByVal chiave As String) As String
        Dim PosizioneIniziale As Integer
        Dim tmpstringa As String
        Dim tmpPosFinale As Integer = 0
        chiave = chiave.ToUpper
        tmpstringa = StringaConnessione.ToUpper
        PosizioneIniziale = InStr(tmpstringa, chiave & "=")
        If PosizioneIniziale = 0 Then
            Return ""
        Else
            ' The semicolon search starts at the key, so a semicolon from an earlier pair is not
            ' used.
            tmpPosFinale = InStr(PosizioneIniziale, tmpstringa, ";")
            If tmpPosFinale = 0 Then
                tmpstringa = StringaConnessione.Substring(PosizioneIniziale + chiave.Length)
            Else
                tmpstringa = StringaConnessione.Substring(PosizioneIniziale + chiave.Length, tmpPosFinale - PosizioneIniziale - chiave.Length - 1)
            End If
            Return tmpstringa
        End If
    End Function
    ''' <summary>
    ''' Reads this PC's row from parametriperpc through Conn. Only when CommXonXoffPorta is not
    ''' blank does it open that port with the settings from CommXonXoffVelocità, write myTesto and
    ''' close the port.
    ''' </summary>
    Public Sub InvioStringaACustomXonXoff(ByVal myTesto As String)
        Dim myrecordParametriperpc As New ADODB.Recordset
        Dim mySerialPort As New System.IO.Ports.SerialPort
        Dim Sql As String = "select * from parametriperpc where identificativopc=" & IdentificativoPc
        myrecordParametriperpc.Open(Sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If myrecordParametriperpc("CommXonXoffPorta").Value.ToString.Trim <> "" Then
            'Mando l'ultima stringa del codicearticolo lungo al Pc Customizzatore via Comm Xoff Xon
            ' Mando FNC + Ultima stringa di 6 via seriale
            'Apro la porta
            Dim portaCustomizzatore As String = myrecordParametriperpc("CommXonXoffPorta").Value.ToString.Trim
            ' The stored port name is passed through PortaCommValida before use.
            portaCustomizzatore = PortaCommValida(portaCustomizzatore)
            Dim myvett() As String
            Dim tmpstringaXon As String = ""
            Dim tmpstringaZoff As String = ""
            Try
                mySerialPort.PortName = portaCustomizzatore
                ' The field is expected as "baud,parity,databits,stopbits", for example
                ' "9600,N,8,1". Only parity N and E are set; any other letter leaves the port's
                ' current parity.
                myvett = Split(myrecordParametriperpc("CommXonXoffVelocità").Value.ToString.Trim, ",")
                mySerialPort.BaudRate = CInt(myvett(0))
                Dim tmpvel As String = myvett(1)
                Select Case tmpvel
                    Case "N"
                        mySerialPort.Parity = System.IO.Ports.Parity.None
                    Case "E"
                        mySerialPort.Parity = System.IO.Ports.Parity.Even
                End Select
                mySerialPort.DataBits = CInt(myvett(2))
                ' The stop-bits number is cast straight to the enum, where 1 is One and 2 is Two.
                mySerialPort.StopBits = CType(CInt(myvett(3)), System.IO.Ports.StopBits)
                mySerialPort.Open()
                ' Pending output is dropped so that only myTesto is sent.
                mySerialPort.DiscardOutBuffer()
                mySerialPort.Write(myTesto)
                mySerialPort.Close()
            Catch ex As Exception
                ' Errors from parsing, opening or writing are shown to the user and not passed on,
                ' and Finally closes the port in every case.
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            Finally
                mySerialPort.Close()
            End Try
        End If
        ' The recordset is closed whether or not the port was used.
        myrecordParametriperpc.Close()
    End Sub
    ''' <summary>
    ''' Reads server, database, user and password from assets\prestashop.ini through LeggiFileIni
    ''' and builds an ODBC string for the MySQL 5.1 driver on port 3306. It stores that string in
    ''' StringaConnessioneMySql and returns the opened connection for the caller to close. A missing
    ''' ini file makes ReadAllLines throw.
    ''' </summary>
    Public Function ConnettiAPrestashop() As ADODB.Connection
        Dim connessionePrestaShop As New ADODB.Connection   'connessione negozio con prestashop
        Dim passwordinteraConnessioneMySql As String = ""
        Dim vDriver As String = "Driver={MySQL ODBC 5.1 Driver}"
        ' Indirizzo e credenziali del negozio da assets\prestashop.ini, come nel pannello Prestashop.
        Dim iniFile() As String = System.IO.File.ReadAllLines(My.Application.Info.DirectoryPath & "\assets\prestashop.ini")
        Dim vserver As String = LeggiFileIni(iniFile, "server_mysql")
        Dim vdatabase As String = LeggiFileIni(iniFile, "DatabaseName_mysql")
        Dim myuser As String = LeggiFileIni(iniFile, "userName_mysql")
        Dim myPassword As String = LeggiFileIni(iniFile, "password_mysql")

        StringaConnessioneMySql = ""
        StringaConnessioneMySql &= vDriver & ";"
        StringaConnessioneMySql &= "server=" & vserver & ";"
        StringaConnessioneMySql &= "user=" & myuser & ";"
        StringaConnessioneMySql &= "database=" & vdatabase & ";"
        StringaConnessioneMySql &= "port=" & "3306" & ";"
        StringaConnessioneMySql &= "password=" & myPassword
        connessionePrestaShop.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        connessionePrestaShop.Open(StringaConnessioneMySql)
        Return connessionePrestaShop
    End Function
    'Create an MD5 hash.
    Public Function GetMd5Hash(ByVal md5Hash As System.Security.Cryptography.MD5, ByVal input As String) As String

        ' Convert the input string to a byte array And compute the hash.
        Dim data As Byte() = md5Hash.ComputeHash(System.Text.Encoding.UTF8.GetBytes(input))

        '' Create a new Stringbuilder to collect the bytes
        '' And create a string.
        Dim sBuilder As New Text.StringBuilder()

        ' Each hash byte becomes two lowercase hex digits, so the 16-byte MD5 result gives a
        ' 32-character string.
        Dim i As Integer
        For i = 0 To data.Length - 1
            ' Loop through each byte of the hashed data 
            ' And format each one as a hexadecimal string.
            sBuilder.Append(data(i).ToString("x2"))
        Next i

        ' Return the hexadecimal string.
        GetMd5Hash = sBuilder.ToString()

    End Function 'GetMd5Hash
    ''' <summary>
    ''' Scans the file as plain text line by line rather than parsing XML, and looks only at the
    ''' first line containing &lt;Elemento&gt;. The value is the text between the first &gt; on that
    ''' line and the next &lt;, so the tag should open the line. For "
    ''' &lt;Totale&gt;12.50&lt;/Totale&gt;", &gt; is at 10 and &lt; at 16, and Mid(line, 11, 5)
    ''' gives 12.50. An empty value, a line with no following &lt;, or no match returns an empty
    ''' string.
    ''' </summary>
    Public Function LEggiValoreXML(ByVal nomefile As String, ByVal Elemento As String, Optional ByVal Elementopadre As String = "")
        Dim Padre1 As Integer = 0
        Dim Padre2 As Integer = 0
        Dim Figlio As Integer = 0
        Dim tmpPosIniziale As Integer
        Dim tmppOSfINALE As Integer
        Dim laLETTURA As New System.Xml.XmlTextReader(nomefile)
        Dim myvalore As String = ""
        Dim tmpValoreCorrente As String = ""
        Dim objReadFile As Integer
        ' FreeFile supplies an unused file number, and each exit path closes that file before
        ' returning.
        objReadFile = FreeFile()
        FileOpen(objReadFile, nomefile, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
        Dim strLine As String = ""
        While Not EOF(objReadFile)
            strLine = LineInput(objReadFile)
            If InStr(strLine, "<" & Elemento & ">") > 0 Then
                tmpPosIniziale = InStr(strLine, ">")
                tmppOSfINALE = InStr(tmpPosIniziale, strLine, "<")
                If tmppOSfINALE = 0 Then Exit While
                tmpValoreCorrente = Mid(strLine, tmpPosIniziale + 1, tmppOSfINALE - tmpPosIniziale - 1)
                If tmpValoreCorrente <> "" Then
                    FileClose(objReadFile)
                    Return tmpValoreCorrente
                End If
                Exit While
            End If
        End While
        FileClose(objReadFile)
        Return ""
    End Function

End Module
