' Helpers that move data between ADO or OLE DB records and WinForms controls, compute a cost
' figure from stock movements, and drive a PDF printer's autosave settings in the registry.
' CostoMedioFifo and CodFortoRag query the shared Conn connection; RecordVuoto prepares an empty
' record. Memorizzacampi and the two Visualizzacampi routines walk a control tree recursively and
' pair each field with the control of the same name, ignoring case. PdfcreatorModifyOpzion and
' PdfcreatorFileCreato are used in that order: the first saves the current autosave values and
' points output at a given file, and the second checks that the file can be opened and then puts
' the saved values back. FromRtf escapes a RichTextBox's text for HTML and restores the control
' afterwards.
Imports OrdercardLibrary.mylibreria
Imports ADODB
Imports System.Data.SqlClient
Imports FatturaElettronica
Imports OrdercardLibrary

Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Data.Entity
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows
Imports System.Windows.Forms

Imports System.Xml.Serialization

Imports Microsoft.Reporting.WinForms
Imports Microsoft.ML

Partial Module Module1

    ''' <summary>
    ''' Averages unit cost over the most recent MyquantitàIndietro units. For example, a request for
    ''' 10 units with type 2 movements of 6 at 5 and then 8 at 4 takes 6×5=30 plus the clipped
    ''' 4×4=16, which gives 46/10 = 4.6.
    ''' </summary>
    Public Function CostoMedioFifo(ByVal idarticolo As Long, ByVal MyquantitàIndietro As Single, Optional ByVal MyquantitàInAvanti As Single = 0, Optional Alladata As String = "") As Decimal

        Dim rscal As New ADODB.Recordset
        Dim rsmag As New ADODB.Recordset
        Dim sommaq As Single = 0
        Dim sommavalore As Decimal = 0
        Dim valore As Decimal = 0
        Dim quantità As Single
        ' The query parses this string with '%d/%m/%Y', so any caller value must be
        ' day/month/year. The default comes from the current culture's short date format.
        If Alladata = "" Then Alladata = Today().ToShortDateString
        If MyquantitàInAvanti = 0 Then MyquantitàInAvanti = MyquantitàIndietro


        ' Conn is the module's shared connection. An article id with no row makes BOF true and
        ' yields 0.
        rsmag.Open("select * from magazz where id=" & idarticolo, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        'trovo il costo medio all'ultimo acquisto
        If rsmag.BOF() Then
            CostoMedioFifo = 0
        Else
            Dim strsql As String = ""

            ' Only type 2 movements count. The optional bounds limit them to dates from the
            ' article's initial-stock date up to Alladata.
            strsql = "select * from storico where idarticolo=" & rsmag.Fields("Id").Value & " and tipomov=2 "
            If IsDate(Alladata) Then
                strsql = strsql & " and data<=str_to_date('" & Alladata & "','%d/%m/%Y')"
            End If
            If IsDate(rsmag.Fields("Datagiacenzainiziale").Value) Then
                strsql = strsql & " and data>=str_to_date('" & rsmag.Fields("Datagiacenzainiziale").Value & "','%d/%m/%Y')"
            End If
            ' Newest first, so the walk consumes the latest movements before older ones.
            strsql = strsql & "  order by data desc,idnum desc"
            rscal.Open(strsql, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            sommaq = 0
            sommavalore = 0
            quantità = 0
            Do Until rscal.EOF
                quantità = rscal.Fields("quantita").Value
                ' The row that would pass the target is clipped to the units still needed, so
                ' sommaq lands exactly on MyquantitàIndietro.
                If sommaq + quantità > MyquantitàIndietro Then
                    quantità = MyquantitàIndietro - sommaq
                End If
                sommaq = sommaq + quantità
                sommavalore = sommavalore + quantità * rscal.Fields("costou").Value
                ' The target is reached. A target of zero also ends here with sommaq 0, which
                ' takes the zero branch.
                If sommaq >= MyquantitàIndietro Then
                    If sommaq > 0 Then
                        CostoMedioFifo = sommavalore / sommaq
                    Else
                        CostoMedioFifo = 0
                    End If
                    rscal.Close()
                    rsmag.Close()
                    Exit Function
                End If
                rscal.MoveNext()
            Loop
            ' History ran out before the target. The three initial-stock quantities act as the
            ' oldest layer, priced at costomedioiniziale and clipped the same way. If everything
            ' together is still short, the average covers only the units found: 4 at 5 plus 3 at 2
            ' gives 26/7.
            quantità = rsmag.Fields("giacenzainiziale1").Value + rsmag.Fields("giacenzainiziale2").Value + rsmag.Fields("giacenzainiziale3").Value
            If sommaq + quantità > MyquantitàIndietro Then
                quantità = MyquantitàIndietro - sommaq
            End If
            sommaq = sommaq + quantità
            sommavalore = sommavalore + quantità * rsmag.Fields("costomedioiniziale").Value
            ' This guards the division when neither movements nor initial stock supplied any
            ' units.
            If sommaq > 0 Then
                CostoMedioFifo = sommavalore / sommaq
            Else
                CostoMedioFifo = 0
            End If
            rscal.Close()
        End If
        rsmag.Close()
    End Function


    ''' <summary>
    ''' Resets each non-autoincrement field. Wide varchar fields become "" and numeric fields become
    ''' 0, while fields of other types keep their values.
    ''' </summary>
    Public Sub RecordVuoto(vendite As ADODB.Recordset)
        For Each Campo As ADODB.Field In vendite.Fields
            If Not Campo.Properties("IsAutoIncrement").Value Then
                If Campo.Type = ADODB.DataTypeEnum.adVarWChar Then
                    Campo.Value = ""
                End If
                ' In ADO's DataTypeEnum, the values up to 6 are empty, small integer, integer,
                ' single, double and currency, so this check plus adNumeric covers the numeric
                ' types.
                If Campo.Type <= 6 Or Campo.Type = ADODB.DataTypeEnum.adNumeric Then
                    Campo.Value = 0
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the ragione column of the clienti row whose codice matches, or "" when there is no
    ''' such row.
    ''' </summary>
    Public Function CodFortoRag(ByVal Codfor As Integer) As String
        Dim rscodfor As New ADODB.Recordset
        Dim rs2 As ADODB.Recordset
        ' rs2 is only a second reference to the same recordset, so opening rscodfor also makes rs2
        ' usable.
        rs2 = rscodfor
        rscodfor.Open("select * from clienti where codice=" & Codfor, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If (Not rs2.BOF()) Then

            CodFortoRag = rs2.Fields("ragione").Value

        Else

            CodFortoRag = ""
        End If
        rscodfor.Close()
        rs2 = Nothing

    End Function
    ''' <summary>
    ''' Writes one field from the form. It searches controllo2 and its descendants for a control
    ''' named like the field, ignoring case, and converts the control's text by field type.
    ''' </summary>
    Public Sub Memorizzacampi(ByVal Campo As ADODB.Field, ByVal controllo2 As Control, ByVal CampoChiavePrimaria As String)
        'cerco la proprietà di questo oggetto nel RS
        Dim x As Control
        Dim key As String
        For Each x In controllo2.Controls
            ' The primary-key field is skipped on every iteration, and the recursion below is
            ' skipped too, so the key is never written.
            If Campo.Name.ToUpper = CampoChiavePrimaria.ToUpper Then Continue For
            key = UCase(x.Name)
            If Campo.Name.ToUpper = key Then

                ' A date that cannot be parsed is stored as NULL instead of raising an error.
                If Campo.Type = ADODB.DataTypeEnum.adDate Or Campo.Type = ADODB.DataTypeEnum.adDBTimeStamp Then
                    If IsDate(x.Text) Then
                        Campo.Value = x.Text
                    Else
                        Campo.Value = System.DBNull.Value
                    End If

                ElseIf Campo.Type = ADODB.DataTypeEnum.adNumeric Or Campo.Type = ADODB.DataTypeEnum.adCurrency Or Campo.Type = ADODB.DataTypeEnum.adDouble Or Campo.Type = ADODB.DataTypeEnum.adSingle Or Campo.Type = ADODB.DataTypeEnum.adInteger Or Campo.Type = ADODB.DataTypeEnum.adSmallInt Then
                    Campo.Value = CdblX(x.Text)
                ElseIf Campo.Type = ADODB.DataTypeEnum.adBoolean Or Campo.Type = ADODB.DataTypeEnum.adTinyInt Then 'bit
                    If TypeOf x Is RadioButton Then
                        Dim myradio As RadioButton = x
                        Campo.Value = myradio.Checked
                    Else
                        ' Any matching control that is not a RadioButton is converted to CheckBox,
                        ' so any other control type raises InvalidCastException.
                        Dim mycheck As CheckBox = x
                        Campo.Value = mycheck.Checked
                    End If
                Else
                    Campo.Value = x.Text
                End If
                ' This leaves only the current recursion level. The parent's loop then goes on
                ' with its remaining controls.
                Exit Sub
            End If
            ' Container controls are searched depth-first in the order of their Controls
            ' collection.
            If x.HasChildren Then
                Memorizzacampi(Campo, x, CampoChiavePrimaria)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Mirror of Memorizzacampi that shows one field's value in the control with the same name.
    ''' Unlike Memorizzacampi, it does not skip a primary key.
    ''' </summary>
    Public Sub Visualizzacampi(ByVal Campo As ADODB.Field, ByVal controllo2 As Control)
        'cerco la proprietà di questo oggetto nel RS
        Dim x As Control
        Dim key As String
        For Each x In controllo2.Controls

            key = UCase(x.Name)

            If Campo.Name.ToUpper = key Then
                Dim myctrl As Control = x
                ' Fields of type 1 show as the text "1" or "0", depending on the truth value of
                ' NullotoVuoto's result.
                If Campo.Type = 1 Then
                    myctrl.Text = IIf(NullotoVuoto(Campo.Value), 1, 0)
                Else
                    If Campo.Type = DataTypeEnum.adBoolean Then
                        If TypeOf myctrl Is RadioButton Then
                            Dim myradio As RadioButton = myctrl
                            myradio.Checked = Campo.Value
                        Else
                            Dim mycheck As CheckBox = myctrl
                            mycheck.Checked = Campo.Value
                        End If
                    Else
                        ' Trailing blanks are trimmed, which removes the padding of fixed-width
                        ' character columns.
                        myctrl.Text = RTrim(NullotoVuoto(Campo.Value))
                    End If
                End If

                Exit Sub
            End If
            If x.HasChildren Then
                Visualizzacampi(Campo, x)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Same search as Visualizzacampi, but it reads column i of an OleDbDataReader positioned on a
    ''' row.
    ''' </summary>
    Public Sub VisualizzacampiOleDB(ByVal Campo As System.Data.OleDb.OleDbDataReader, ByVal i As Integer, ByVal controllo2 As Control)
        'cerco la proprietà di questo oggetto nel RS
        Dim x As Control
        Dim key As String
        For Each x In controllo2.Controls

            key = UCase(x.Name)

            If Campo.GetName(i).ToUpper = key Then
                Dim myctrl As Control = x
                ' A Boolean column is written into the Checked state of a control taken as a
                ' CheckBox.
                If Campo.GetFieldType(i) Is GetType(Boolean) Then
                    Dim mycheck As CheckBox = myctrl
                    mycheck.Checked = Campo(i)
                Else
                    If Campo.GetFieldType(i) Is GetType(Boolean) Then
                        If TypeOf myctrl Is RadioButton Then
                            Dim myradio As RadioButton = myctrl
                            myradio.Checked = Campo(i)
                        Else
                            Dim mycheck As CheckBox = myctrl
                            mycheck.Checked = Campo(i)
                        End If
                    Else
                        myctrl.Text = RTrim(NullotoVuoto(Campo(i)))
                    End If
                End If

                Exit Sub
            End If
            If x.HasChildren Then
                VisualizzacampiOleDB(Campo, i, x)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Lists the user tables of a SQL Server database through the SQLOLEDB provider. After a
    ''' failure it shows the message and returns Nothing.
    ''' </summary>
    Public Function getOledbSchemaTable() As DataTable
        Dim conexion As New System.Data.OleDb.OleDbConnection()
        Dim schemaTable As DataTable = Nothing
        Try
            Dim strcon As String = "Provider=SQLOLEDB;" &
                         "Data Source=192.168.1.165; Initial Catalog= welvovikn; UserId=admin; Password=<password>;"
            conexion.ConnectionString = strcon
            conexion.Open()
            ' The restrictions are catalog, schema, table name and table type. Only the type is
            ' fixed, to "TABLE", so views and system tables are excluded.
            schemaTable = conexion.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, _
                                                        New Object() {Nothing, Nothing, Nothing, "TABLE"})

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' The Finally block closes and disposes the connection whether or not opening or the
            ' schema query succeeded.
            If Not conexion Is Nothing OrElse conexion.State = ConnectionState.Open Then
                conexion.Close()
            End If
            conexion.Dispose()
        End Try
        Return schemaTable
    End Function

    ''' <summary>
    ''' Redirects the PDF printer's autosave to directory\filename under the current user's registry
    ''' key. It returns True only if both values read back as written.
    ''' </summary>
    Public Function PdfcreatorModifyOpzion(directory As String, filename As String) As Boolean

        Dim myregkey As Microsoft.Win32.RegistryKey
        myregkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\PDFCreator\\Program", True)

        ' A missing key means the printer software's settings are absent. Nothing is changed and
        ' False is returned.
        If IsNothing(myregkey) Then
            MsgBox("Pdf Creator non installato", MsgBoxStyle.Critical)
            Return False
        End If

        Dim VaiS As String = myregkey.GetValue("AutosaveDirectory")
        Dim Vaifile As String = myregkey.GetValue("AutosaveFilename")
        Dim Vaipro As String = myregkey.GetValue("AutosaveStartStandardProgram")
        Dim Vaisub As String = myregkey.GetValue("UseAutosaveDirectory")
        Dim Vaiuse As String = myregkey.GetValue("UseAutosave")
        Dim VaiFor As String = myregkey.GetValue("AutosaveFormat")
        'Se vai allora memorizzo i vecchi parametri
        myregkey.SetValue("DaltaviaUseAutosave", "1")
        ' The current values are copied to prefixed backup names only when UseAutosave and
        ' UseAutosaveDirectory both exist. A missing start-program value is saved as "0".
        If Not IsNothing(Vaiuse) And Not IsNothing(Vaisub) Then
            myregkey.SetValue("DaltaviaAutosaveFormat", VaiFor)
            myregkey.SetValue("DaltaviaAutosaveDirectory", VaiS)
            myregkey.SetValue("DaltaviaAutosaveFilename", Vaifile)
            myregkey.SetValue("DaltaviaAutosaveStartStandardProgram", If(Vaipro, "0"))
            myregkey.SetValue("DaltaviaUseAutosaveDirectory", Vaisub)
        End If
        myregkey.SetValue("UseAutosave", "1")
        ' Format 0 is written as an integer, while the other values are written as strings.
        myregkey.SetValue("AutosaveFormat", 0)
        myregkey.SetValue("AutosaveDirectory", directory)
        myregkey.SetValue("AutosaveFilename", filename)
        myregkey.SetValue("AutosaveStartStandardProgram", "0")

        ' Any earlier file at the target path is deleted, so PdfcreatorFileCreato's open test
        ' cannot succeed on an old copy.
        If IO.File.Exists(directory & "\" & filename) Then
            IO.File.Delete(directory & "\" & filename)
        End If

        Dim risultato As Boolean = myregkey.GetValue("AutosaveFilename") = filename And myregkey.GetValue("AutosaveDirectory") = directory
        myregkey.Close()
        Return risultato
    End Function

    ''' <summary>
    ''' Returns False while nomefile cannot be opened for reading, whether it is missing or still
    ''' locked by the writer. Callers can poll it until the printed file is ready.
    ''' </summary>
    Public Function PdfcreatorFileCreato(nomefile As String) As Boolean
        Try
            ' File number 1 is fixed, so it must not already be open elsewhere in the program.
            FileOpen(1, nomefile, OpenMode.Input, OpenAccess.Read, OpenShare.LockRead)

            FileClose(1)

            Dim myregkey As Microsoft.Win32.RegistryKey
            ' If the key is absent, the GetValue calls below raise inside the Try, and the result
            ' is False even though the file exists.
            myregkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\PDFCreator\\Program", True)

            Dim VaiS As String = myregkey.GetValue("DaltaviaAutosaveDirectory")
            Dim Vaifile As String = myregkey.GetValue("DaltaviaAutosaveFilename")
            Dim Vaipro As String = myregkey.GetValue("DaltaviaAutosaveStartStandardProgram")
            Dim Vaisub As String = myregkey.GetValue("DaltaviaUseAutosaveDirectory")
            Dim Vaiuse As String = myregkey.GetValue("DaltaviaUseAutosave")
            Dim Vaitipo As String = myregkey.GetValue("DaltaviaAutosaveFormat")

            ' The saved values are restored when a copy exists. Otherwise autosave is set to fixed
            ' defaults.
            If Not IsNothing(Vaiuse) And Not IsNothing(Vaisub) Then
            myregkey.SetValue("UseAutosaveDirectory", Vaisub)
            myregkey.SetValue("UseAutosave", Vaiuse)
            myregkey.SetValue("AutosaveFormat", Vaitipo)
            myregkey.SetValue("AutosaveDirectory", VaiS)
            myregkey.SetValue("AutosaveFilename", Vaifile)
            myregkey.SetValue("AutosaveStartStandardProgram", Vaipro)
            Else
            myregkey.SetValue("UseAutosave", "1")
            myregkey.SetValue("AutosaveFormat", 0)
            myregkey.SetValue("AutosaveDirectory", "<MyFiles>\")
            myregkey.SetValue("AutosaveFilename", "<DateTime>")
            myregkey.SetValue("AutosaveStartStandardProgram", "1")
            End If

            myregkey.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Escapes the text of a RichTextBox for HTML by editing the control in place and capturing its
    ''' Text. It then restores the original RTF, so the control looks unchanged to the user.
    ''' </summary>
    Public Function FromRtf(rtf As System.Windows.Forms.RichTextBox) As String
        Dim SourceRtf As String = rtf.Rtf
        Dim isBold As Boolean = False
        Dim isItalic As Boolean = False
        Dim isUnderline As Boolean = False
        Dim fontFamily As String = "Arial"
        Dim fontSize As Integer = 12

        ' Iniziamo con lo stile
        Dim html As String = String.Format("<div style=""text-align: left;""><span style=""font-family: Arial; font-size: 12pt;"">", vbCrLf)

        ' Iteriamo carattere per carattere
        Dim i = 0

        ' Length is read again on each pass because replacements make the text longer.
        While i < rtf.Text.Length
            ' Selecting exactly one character makes SelectionFont and SelectedText describe that
            ' character alone.
            rtf.[Select](i, 1)

            ' Controlliamo il grassetto
            If rtf.SelectionFont.Bold AndAlso (Not isBold) Then
                html += "<b>"
                isBold = True
            ElseIf Not rtf.SelectionFont.Bold AndAlso isBold Then
                html += "</b>"
                isBold = False
            End If

            ' Controlliamo l'Italic
            If rtf.SelectionFont.Italic AndAlso (Not isItalic) Then
                html += "<i>"
                isItalic = True
            ElseIf Not rtf.SelectionFont.Italic AndAlso isItalic Then
                html += "</i>"
                isItalic = False
            End If

            ' Controlliamo l'Underline
            If rtf.SelectionFont.Underline AndAlso (Not isUnderline) Then
                html += "<u>"
                isUnderline = True
            ElseIf Not rtf.SelectionFont.Underline AndAlso isUnderline Then
                html += "</u>"
                isUnderline = False
            End If

            ' Cambiamo il font?
            If fontFamily <> rtf.SelectionFont.FontFamily.Name Then
                html += String.Format("</span><span style=""font-family: {0}; font-size: {1}pt;"">", rtf.SelectionFont.FontFamily.Name, fontSize)
                fontFamily = rtf.SelectionFont.FontFamily.Name
            End If

            If fontSize <> rtf.SelectionFont.SizeInPoints Then
                html += String.Format("</span><span style=""font-family: {0}; font-size: {1}pt;"">", fontFamily, rtf.SelectionFont.SizeInPoints)
                fontSize = CInt(rtf.SelectionFont.SizeInPoints)
            End If

            ' Dobbiamo anche convertirlo l'HTML, quindi non scrivere false attributi
            Dim currentChar As [String] = rtf.SelectedText

            ' Line breaks, tabs, spaces and the three markup characters become entities or <br />.
            ' Every other character is written back unchanged.
            Select Case currentChar
                Case vbCr, vbLf
                    currentChar = "<br />"
                    Exit Select
                Case vbTab
                    currentChar = "&#09;"
                    Exit Select
                Case "&"
                    currentChar = "&amp;"
                    Exit Select
                Case "<"
                    currentChar = "&lt;"
                    Exit Select
                Case ">"
                    currentChar = "&gt;"
                    Exit Select
                Case " "
                    currentChar = "&nbsp;"
                    Exit Select
            End Select

            ' The replacement goes into the control, and i then advances by its length, so the
            ' inserted entity is not scanned again. In "a&b", the & at 1 becomes "&amp;" and i
            ' jumps to 6, where the b now sits.
            rtf.SelectedText = currentChar

            ' Aggiorniamo la variabile "for" in modo da non iterare su caratteri già presi in considerazione
            i += currentChar.Length
        End While

        ' The escaped text is captured before the original content is put back.
        Dim plainText As [String] = rtf.Text

        ' Restore Rtf
        rtf.SelectAll()
        ' Assigning the saved RTF over the full selection restores both the original text and its
        ' formatting.
        rtf.SelectedRtf = SourceRtf
        Return plainText
    End Function

End Module
