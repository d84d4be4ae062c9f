' These are shared helpers for forms, grids and e-mail. One group handles grid and printer chores:
' colouring a flex-style grid row, converting number text, reading or setting the default printer
' through PrinterSettings and WMI, and loading autocomplete values and column widths through the
' module-level ADO connection Conn. The e-mail routines take a message, optionally append a file's
' text, and replace "<<name>>" markers with values from every named control that
' ControlsCollection gathers from the form. The result is then sent through a MAPI helper, Outlook
' interop or SmtpClient. ControlsCollection and TreeVewNodeCollection keep their results in Shared
' fields, so each new instance replaces what earlier instances return. ProgressColumn and
' ProgressCell draw a percentage bar inside a DataGridView cell.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net
Imports System.Net.Mail
Imports System.Windows.Forms
Imports FastMember
Imports Microsoft.Office.Interop
Imports Newtonsoft.Json
Imports OrdercardLibrary.LibDati

Partial Module mylibreria

    ''' <summary>
    ''' Griglia is late-bound, so Row, Col, ColSel, Cols, FillStyle and CellBackColor are resolved
    ''' at run time. The selection of row Ct from column 0 to Cols-1 is made before the fill style
    ''' and colour are set, and the colour applies to that selection.
    ''' </summary>
    Public Sub ColoraRiga(Griglia As Object, Ct As Integer, Colore As Color)
        Griglia.Row = Ct
        Griglia.Col = 0
        Griglia.ColSel = Griglia.Cols - 1
        Griglia.FillStyle = 1
        Griglia.CellBackColor = Colore
    End Sub


    ''' <summary>
    ''' Dots are removed before commas become dots, so "1.234,56" gives "1234.56". Reversing the two
    ''' Replace calls would strip the new decimal point too. A Nothing input gives "".
    ''' </summary>
    Public Function RpE(ByVal le As String) As String


        If Not IsNothing(le) Then
            Return le.Replace(".", "").Replace(",", ".")
        Else
            Return ""
        End If
    End Function


    ''' <summary>
    ''' A single PrinterSettings is pointed at each installed printer in turn, and IsDefaultPrinter
    ''' is asked for that name. The first default found is returned, or "" when no printer is
    ''' installed or none reports being default.
    ''' </summary>
    Public Function FnzAttualeStampanteDefault() As String
        Dim SetupDialog As New PrinterSettings

        For Each PrinterName As String In PrinterSettings.InstalledPrinters
            SetupDialog.PrinterName = PrinterName

            If SetupDialog.IsDefaultPrinter Then Return PrinterName
        Next

        Return ""
    End Function


    ''' <summary>
    ''' Printer names are compared after ToUpper on both sides, so "hp" matches "HP". True only
    ''' means a matching WMI printer was found and SetDefaultPrinter was invoked on it. The loop
    ''' stops at the first match, and False is returned when no name matches.
    ''' </summary>
    Public Function FnzImpostaStampanteDefault(PrinterName As String) As Boolean
        Dim OgPrinter As Management.ManagementObject
        Dim CollOgPrinters As Management.ManagementObjectCollection
        Dim OgPrinters As Management.ManagementObjectSearcher
        Dim Result As Boolean = False
        OgPrinters = New Management.ManagementObjectSearcher("Select * from Win32_Printer")
        CollOgPrinters = OgPrinters.Get()

        For Each OgPrinter In CollOgPrinters
            If (OgPrinter("name").ToString.ToUpper = PrinterName.ToUpper) Then
                OgPrinter.InvokeMethod("SetDefaultPrinter", Nothing)
                Result = True
                Exit For
            End If
        Next

        Return Result
    End Function


    ''' <summary>
    ''' Table and Campo are placed into the SQL text as given, and the values come back distinct and
    ''' sorted. Null values pass through NullotoVuoto before being added. Only a TestoG or TextBox
    ''' receives the list; for any other control the query still runs but nothing is assigned.
    ''' </summary>
    Public Sub RiempiAutocomplete(ByVal sender As Control, Tabella As String, Campo As String)
        Dim Recordsetx As New ADODB.Recordset
        Dim autoComplete As New AutoCompleteStringCollection()
        Recordsetx.Open("select distinct " & Campo & " from " & Tabella & " order  by " & Campo, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        autoComplete.Clear()

        Do While Not Recordsetx.EOF
            autoComplete.Add(NullotoVuoto(Recordsetx.Fields(Campo).Value))
            Recordsetx.MoveNext()
        Loop
        Recordsetx.Close()

        If TypeOf sender Is TestoG Then
            TryCast(sender, TestoG).AutoCompleteCustomSource = autoComplete
        ElseIf TypeOf sender Is TextBox Then
            TryCast(sender, TextBox).AutoCompleteCustomSource = autoComplete
        End If
    End Sub


    'Esempio di utilizzo RiempiListaFile (MYListBox, "c:\")
    Public Sub RiempiListaFile(ByVal MYListBox As Windows.Forms.ListBox, Percorso As String)


        Dim dDir As DirectoryInfo
        Dim fiFile As FileInfo
        Dim fiArray() As FileInfo

        dDir = New DirectoryInfo(Percorso)
        ' GetFiles runs before the list is cleared, so a missing directory throws and leaves the
        ' old items in place. Only files at the top level are listed, not subfolders.
        fiArray = dDir.GetFiles()

        MYListBox.Items.Clear()

        For Each fiFile In fiArray
            ' FileInfo objects themselves are stored, so the ListBox shows their ToString text and
            ' callers can cast selected items back to FileInfo.
            MYListBox.Items.Add(fiFile)
        Next
    End Sub


    ''' <summary>
    ''' A file's text, if given, is read in code page 1252 and appended after Messaggio before any
    ''' placeholders are replaced. Markers in either part are therefore substituted.
    ''' </summary>
    Sub InvioEmailFileMessaggio(Destinatari As String, Oggetto As String, Messaggio As String, MyForm As System.Windows.Forms.Form, Optional Filemessaggio As String = "", Optional Allegato() As String = Nothing, Optional Senddirect As Boolean = False)
        Dim oMAPI As SendFileTo.MAPI, sEmail() As String
        If Filemessaggio <> "" Then
            Messaggio &= File.ReadAllText(Filemessaggio, System.Text.Encoding.GetEncoding(1252))
        End If

        Dim CampiMessaggio As New List(Of String)
        Dim sValue As String
        CampiMessaggio = CampiCompresiTra(Messaggio, "<<", ">>")

        ' The control names are lowered before matching and String.Replace is case-sensitive. A
        ' marker must be written in lowercase, as "<<txtnome>>" for a control named "TxtNome", or
        ' it stays in the text unchanged.
        Dim MyControl As New ControlsCollection(MyForm)
        For Each MyControl2 As Control In MyControl.Controls
            If TypeOf (MyControl2) Is DataGridView Then
                Dim valoridagrid As New List(Of String)
                For col = 0 To CType(MyControl2, DataGridView).ColumnCount - 1
                    valoridagrid.Add("")
                    For r = 0 To CType(MyControl2, DataGridView).RowCount - 1
                        ' Each row's value is followed by CRLF, so a three-row column becomes
                        ' three lines plus a trailing line break. Nothing cells add empty text.
                        valoridagrid(col) &= CType(MyControl2, DataGridView).Rows(r).Cells(col).Value & vbCrLf
                    Next
                    Messaggio = Messaggio.Replace("<<" & MyControl2.Name.ToLower & "_" & giust(col, "0", 2) & ">>", valoridagrid(col))
                Next
            ElseIf TypeOf (MyControl2) Is CheckBox Then
                ' A CheckBox is replaced by "SI" or "NO" instead of its caption text.
                Messaggio = Messaggio.Replace("<<" & MyControl2.Name.ToLower & ">>", IIf(CType(MyControl2, CheckBox).Checked, "SI", "NO"))
            Else
                Messaggio = Messaggio.Replace("<<" & MyControl2.Name.ToLower & ">>", MyControl2.Text)
            End If
        Next
        oMAPI = New Welvovik.SendFileTo.MAPI
        sEmail = Destinatari.Split(";")
        ' Recipients are split on ";" and any entry without "@" is dropped silently.
        For Each sValue In sEmail
            If InStr(sValue, "@") > 0 Then

                oMAPI.AddRecipientTo(sValue)
            End If
        Next
        If Allegato IsNot Nothing AndAlso Allegato.Length > 0 Then
            For Each a In Allegato

                ' Attachment paths that do not exist on disk are skipped without notice.
                If System.IO.File.Exists(a) Then
                    oMAPI.AddAttachment(a)
                End If

            Next
        End If
        If Senddirect Then
            oMAPI.SendMailDirect(Oggetto, Messaggio)
        Else
            oMAPI.SendMailPopup(Oggetto, Messaggio)
        End If
    End Sub

    ''' <summary>
    ''' The row key is the sum of the character codes of all header texts, e.g. headers "A" and "B"
    ''' give 65 + 66 = 131. Any grid whose headers have the same sum, such as "AB" and "BA", shares
    ''' the same row. The sum is kept as an Integer.
    ''' </summary>
    Public Sub ScriviLarghezzaColonneAccess(Griglia As System.Windows.Forms.DataGridView)

        ' The widths are joined with "|" in column order, so widths 100 and 80 are stored as
        ' "100|80" under the header-sum key.
        Dim tColumn As Short = 0
        Dim TotAsc As Integer = 0
        Dim ccc, cColumn As Short
        Dim templarghezza As String


        tColumn = 0

        For tColumn = 0 To Griglia.ColumnCount - 1
            For ccc = 1 To Len(Griglia.Columns(tColumn).HeaderText)
                TotAsc += Asc(Mid(Griglia.Columns(tColumn).HeaderText, ccc, 1))
            Next
        Next
        templarghezza = ""
        For cColumn = 0 To Griglia.ColumnCount - 1
            If templarghezza <> "" Then
                templarghezza += "|"
            End If
            templarghezza &= Griglia.Columns(cColumn).Width
        Next

        Dim rs As New ADODB.Recordset
        rs.Open("select * from larghezzacolonne where codice=" & TotAsc, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' With no matching codice the recordset is empty and BOF is true, so a new row is added.
        ' Otherwise the first matching row is overwritten in place.
        If rs.BOF Then
            rs.AddNew()
        End If
        rs.Fields("codice").Value = TotAsc
        rs.Fields("descrizione").Value = templarghezza
        rs.Update()
        rs.Close()
    End Sub


    ''' <summary>
    ''' Outlook is started before the address check. A recipient without "@" leaves through Exit
    ''' Function, which returns the Boolean default False. If "da" is given,
    ''' GetAccountForEmailAddress throws when no account has that address, and that exception is not
    ''' caught here.
    ''' </summary>
    Public Function InviaEmailoutlook2(emaildestinatario As String, oggetto As String, messaggio As String, allegato As String, Optional da As String = "") As Boolean


        Dim attatch As String = ""
        Dim messaggiohtml As String = ""

        Dim ObjOutlook As New Outlook.ApplicationClass
        Dim oMsg = CType(ObjOutlook.CreateItem(Outlook.OlItemType.olMailItem), Outlook._MailItem)

        Dim emaildest As String = ""
        attatch = allegato

        emaildest = emaildestinatario
        If InStr(emaildestinatario, "@") = 0 Then
            Exit Function
        End If

        If da <> "" Then
            Dim account As Outlook.Account = GetAccountForEmailAddress(ObjOutlook, da)
            oMsg.SendUsingAccount = account
        End If

        oMsg.To = emaildest
        oMsg.Subject = oggetto
        messaggiohtml = messaggio


        oMsg.HTMLBody = messaggiohtml

        Dim AttachFileName As String = ""
        Dim AttLocation As String = ""
        If System.IO.File.Exists(attatch) Then
            AttachFileName = attatch
            AttLocation = attatch
        End If


        ' longhtmlbody holds the body length as text. "+ 1" converts it back to a number, so the
        ' attachment position given to Attachments.Add is just past the end of the HTML body.
        Dim longhtmlbody As String = oMsg.HTMLBody.Length

        Dim oAttachments As Microsoft.Office.Interop.Outlook.Attachments
        Dim oAttachment As Microsoft.Office.Interop.Outlook.Attachment
        oAttachments = oMsg.Attachments


        If AttachFileName <> "" Then
            oAttachment = oAttachments.Add(AttachFileName, ,
                                            longhtmlbody + 1,
                                             AttLocation)
        End If

        ' Only SmtpException is turned into False; any other failure from Send reaches the caller.
        Try

            oMsg.Send()
        Catch ex As SmtpException
            Return False
        End Try

        ' Only the local references are cleared here; the Outlook application is not told to quit.
        oAttachment = Nothing
        oAttachments = Nothing
        ObjOutlook = Nothing
        oMsg = Nothing


        Return True

    End Function

    ''' <summary>
    ''' The address comparison is exact and case-sensitive, and the first matching account in the
    ''' session wins.
    ''' </summary>
    Function GetAccountForEmailAddress(application As Outlook.Application, smtpAddress As String) As Outlook.Account

        ' Loop over the Accounts collection of the current Outlook session.
        Dim accounts As Outlook.Accounts
        accounts = application.Session.Accounts
        For Each account As Outlook.Account In accounts
            ' When the e-mail address matches, return the account.
            If account.SmtpAddress = smtpAddress Then
                Return account
            End If
        Next
        Throw New Exception(String.Format("No Account with SmtpAddress: {0} exists!", smtpAddress))
    End Function

    ''' <summary>
    ''' The dialog lets a user see which "&lt;&lt;name&gt;&gt;" markers a form offers. Controls
    ''' whose names start with "Label" or "Button" are left out, and rows are sorted by marker text.
    ''' The names keep their original case, while the mail routines only replace lowercase markers.
    ''' </summary>
    Public Sub ElencoControlliForm(ByVal myform As Form)
        Dim f As New FrmElenco
        Dim MyControl As New ControlsCollection(myform)
        f.griglia.Rows.Clear()
        f.griglia.ColumnCount = 2
        f.griglia.Columns(0).HeaderText = "Nome campo"
        f.griglia.Columns(1).HeaderText = "Valore"

        f.griglia.SelectionMode = DataGridViewSelectionMode.CellSelect
        f.griglia.ReadOnly = False
        f.griglia.EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2

        For Each MyControl2 As Control In MyControl.Controls

            If Not MyControl2.Name Like "Label*" And Not MyControl2.Name Like "Button*" Then

                f.griglia.Rows.Add()

                f.griglia.Item(0, f.griglia.RowCount - 1).Value = "<<" & MyControl2.Name & ">>"
                f.griglia.Item(1, f.griglia.RowCount - 1).Value = MyControl2.Text
            End If
        Next
        f.griglia.Sort(f.griglia.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        f.ShowDialog()
        f.Dispose()
    End Sub


    ''' <summary>
    ''' The placeholder substitution is the same as in InvioEmailFileMessaggio. The message is then
    ''' sent as HTML through SmtpClient. False comes back, after a message box, when the attachment
    ''' is missing or unreadable or sending raises SmtpException. Other exceptions propagate, and
    ''' the Finally block still disposes the message and client.
    ''' </summary>
    Public Function invioemailSmtpDiretta(Emailmittente As String, nomeutente As String, password As String, serveruscita As String, Destinatari As String, Oggetto As String, Messaggio As String, MyForm As System.Windows.Forms.Form, Optional Filemessaggio As String = "", Optional Allegato As String = "") As Boolean

        Dim ToEmail As MailAddress

        If Filemessaggio <> "" Then
            Messaggio &= File.ReadAllText(Filemessaggio, System.Text.Encoding.GetEncoding(1252))
        End If

        Dim CampiMessaggio As New List(Of String)
        Dim sValue As String
        CampiMessaggio = CampiCompresiTra(Messaggio, "<<", ">>")

        Dim MyControl As New ControlsCollection(MyForm)
        For Each MyControl2 As Control In MyControl.Controls
            If TypeOf (MyControl2) Is DataGridView Then
                Dim valoridagrid As New List(Of String)
                For col = 0 To CType(MyControl2, DataGridView).ColumnCount - 1
                    valoridagrid.Add("")
                    For r = 0 To CType(MyControl2, DataGridView).RowCount - 1
                        valoridagrid(col) &= CType(MyControl2, DataGridView).Rows(r).Cells(col).Value & vbCrLf
                    Next
                    Messaggio = Messaggio.Replace("<<" & MyControl2.Name.ToLower & "_" & giust(col, "0", 2) & ">>", valoridagrid(col))
                Next
            ElseIf TypeOf (MyControl2) Is CheckBox Then
                Messaggio = Messaggio.Replace("<<" & MyControl2.Name.ToLower & ">>", IIf(CType(MyControl2, CheckBox).Checked, "SI", "NO"))
            Else
                Messaggio = Messaggio.Replace("<<" & MyControl2.Name.ToLower & ">>", MyControl2.Text)
            End If
        Next

        Dim mail As New MailMessage
        Dim smtp As SmtpClient = Nothing
        Try
            Dim mittente As MailAddress

            ' To
            Dim sEmail() = Destinatari.Split(";")
            For Each sValue In sEmail
                If InStr(sValue, "@") > 0 Then
                    ' MailAddress throws FormatException for text that contains "@" but is not a
                    ' valid address. That exception is outside the SmtpException handler.
                    ToEmail = New MailAddress(sValue)
                    mail.To.Add(ToEmail)
                End If
            Next

            ' From
            mittente = New MailAddress(Emailmittente)
            mail.From = mittente

            ' Subject
            mail.Subject = Oggetto

            ' Body msg
            mail.IsBodyHtml = True
            mail.Body = Messaggio

            ' allegato 

            If Allegato <> "" Then
                ' A missing attachment stops the method before any connection to the server is
                ' made.
                If File.Exists(Allegato) Then
                    Try

                        Dim fileAllegato As String = System.IO.Path.GetFullPath(Allegato)
                        mail.Attachments.Add(New Mail.Attachment(fileAllegato))
                    Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
                        MsgBox(ex.Message & " - Problemi con il file allegato", MsgBoxStyle.Exclamation)
                        Return False
                    End Try


                Else
                    MsgBox("Impossibile trovale il file da allegare", MsgBoxStyle.Exclamation)
                    Return False

                End If
            End If

            ' The port is fixed at 587 with SSL enabled, so serveruscita must accept TLS on that
            ' port.
            smtp = New SmtpClient(serveruscita, 587)
            smtp.Credentials = New NetworkCredential(
                nomeutente, password)
            smtp.UseDefaultCredentials = False
            smtp.EnableSsl = True
            smtp.DeliveryMethod = SmtpDeliveryMethod.Network
            smtp.Send(mail)

            ' This cleanup runs only after a successful Send, while the Finally block always
            ' disposes smtp and mail, including on the early Return False paths.
            mail.To.Clear()
            mail.Bcc.Clear()
            mail.CC.Clear()
            Try
                mail.Attachments.Dispose()
                mail.Attachments.Clear()
            Catch
            End Try
        Catch ecc As SmtpException
            MsgBox(ecc.Message & vbCrLf & "Nessuna connessione ad internet attiva", MsgBoxStyle.Exclamation, "Errore")
            Return False
        Finally
            If smtp IsNot Nothing Then smtp.Dispose()
            mail.Dispose()
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Each named control is collected at any depth below the given container; the container itself
    ''' is not included. The results are keyed by Name in a Microsoft.VisualBasic.Collection, whose
    ''' keys ignore case. Two controls named "Nome" and "nome", even in different panels, make Add
    ''' throw.
    ''' </summary>
    Public Class ControlsCollection

        ''' <summary>
        ''' This field is Shared, so constructing another ControlsCollection replaces the list every
        ''' existing instance returns through Controls.
        ''' </summary>
        Private Shared m_controls As Collection

        Public Sub New(ByVal myForm As Control)

            m_controls = New Collection
            Dim myControlwalker As New ControlWalker(myForm)

        End Sub

        Public ReadOnly Property Controls() As Collection
            Get
                Return m_controls
            End Get
        End Property

        Private Class ControlWalker

            Private mContainer As Object

            Public Sub New(ByVal Container As Object)
                ' Container is late-bound so that the form and any nested control can be walked
                ' the same way. A control without a name is not stored, but its children are still
                ' visited.
                If Container.haschildren Then

                    Dim myc As Control


                    For Each myc In Container.controls
                        If myc.Name <> "" Then
                            ' Parents are added before their children, so iteration order is
                            ' depth-first in each container's Controls order.
                            m_controls.Add(myc, myc.Name)
                        End If
                        If myc.HasChildren Then
                            Dim oWalker As New ControlWalker(myc)
                        End If
                    Next

                End If

            End Sub

        End Class

    End Class

    ''' <summary>
    ''' TreeView nodes at every level are collected into the Shared m_nodes, keyed by Name. Unlike
    ''' ControlsCollection, a duplicate key is skipped through Contains, so the first node with a
    ''' given name (case ignored) is kept.
    ''' </summary>
    Public Class TreeVewNodeCollection

        Private Shared m_nodes As Collection

        Public Sub New(ByVal mytreeview As TreeView)

            m_nodes = New Collection
            Dim myTreeControlwalker As New ControlWalker(mytreeview)

        End Sub

        Public ReadOnly Property Nodes() As Collection
            Get
                Return m_nodes
            End Get
        End Property

        Private Class ControlWalker

            Private mContainer As Object

            Public Sub New(ByVal Container As Object)
                ' The walker is first given the TreeView and then each TreeNode, and both expose
                ' Nodes, hence the Object parameter. A nonzero Count converts to True.
                If Container.Nodes.Count Then

                    Dim myc As TreeNode


                    For Each myc In Container.Nodes
                        If myc.Name <> "" Then
                            If Not m_nodes.Contains(myc.Name) Then m_nodes.Add(myc, myc.Name)
                        End If
                        If myc.Nodes.Count > 0 Then
                            Dim oTreeWalker As New ControlWalker(myc)
                        End If
                    Next

                End If

            End Sub

        End Class

    End Class

    ''' <summary>
    ''' The object pairs an integer with display text. ToString returns the label, so a ComboBox
    ''' shows the text while the selected item's Value gives the number; both are fixed at
    ''' construction.
    ''' </summary>
    Public Class ExtendComboBox

        Private m_value As Integer
        Private m_label As String
        Public ReadOnly Property Value() As Integer
            Get
                Return m_value
            End Get
        End Property

        Public ReadOnly Property Label() As String
            Get
                Return m_label
            End Get
        End Property

        Public Sub New(ByVal Value As Integer, ByVal Label As String)
            m_value = Value
            m_label = Label
        End Sub

        Public Overrides Function ToString() As String
            Return m_label
        End Function
    End Class
End Module

''' <summary>
''' Every cell this column creates is a ProgressCell. The setter rejects any other cell type but
''' accepts Nothing.
''' </summary>
Public Class ProgressColumn
    Inherits DataGridViewColumn

    Public Sub New()
        MyBase.New(New ProgressCell())
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            If value IsNot Nothing And Not TypeOf value Is ProgressCell Then
                Throw New InvalidCastException("Must be a ProgressCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property
End Class

Public Class ProgressCell
    Inherits DataGridViewImageCell

    ''' <summary>
    ''' The cell's Value is parsed as a Double in the current culture, and unparsable text gives 0.
    ''' The border is inset by 2 px and the bar width is (width - 6) * percentage / 100. A 106-px
    ''' cell at 50 gets a 50-px bar starting at x = 3. The label, such as "50 %", is centred
    ''' horizontally in red, and a Nothing value returns Nothing so no image is shown.
    ''' </summary>
    Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, ByVal valueTypeConverter As TypeConverter, ByVal formattedValueTypeConverter As TypeConverter, ByVal context As DataGridViewDataErrorContexts) As Object
        Dim result As Object = Nothing
        Dim bmp As Bitmap
        If Not IsNothing(Me.Value) Then
            bmp = New Bitmap(Me.Size.Width, Me.Size.Height)
            Using g As Graphics = Graphics.FromImage(bmp)
                Dim percentage As Double = 0
                Double.TryParse(Me.Value.ToString(), percentage)
                Dim progressVal As String = percentage.ToString() & " %"
                Dim fnt As New Font("Verdana", 10, FontStyle.Regular)
                Dim textWidth As Integer = CInt(g.MeasureString(progressVal, fnt).Width)
                Dim textHeight As Integer = CInt(g.MeasureString(progressVal, fnt).Height)
                g.DrawRectangle(Pens.Black, 2, 2, Me.Size.Width - 6, Me.Size.Height - 6)
                g.FillRectangle(Brushes.LightGreen, 3, 3, CInt((Me.Size.Width - 6) * percentage / 100), Me.Size.Height - 7)
                Dim rect As New RectangleF(0, 0, bmp.Width, bmp.Height)
                Dim sf As New StringFormat()
                sf.Alignment = StringAlignment.Center
                g.DrawString(progressVal, fnt, Brushes.Red, rect, sf)
                sf.Dispose()
                fnt.Dispose()
            End Using
            result = bmp
        End If
        Return result
    End Function
End Class
