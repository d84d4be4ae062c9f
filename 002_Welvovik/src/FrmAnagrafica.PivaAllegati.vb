' Handles the tax, bank and attachment parts of the registry form. An IBAN is checked on every
' edit and, when valid, drawn as a QR code. A VAT number is checked against the EU VIES service,
' either through a generated service client or by posting a hand-built SOAP envelope. A
' 10-character number can be repaired by trying every single-digit insertion. Attachment rows in
' documentiallegati are keyed by owner id and MyTabella, and their files are copied into
' PercorsoArchivio\docum under names that embed the table and the row id. A few handlers look up
' an account description and send a WhatsApp message through Twilio.
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Net

Imports MySql.Data.MySqlClient
Imports ZXing
Imports ZXing.Aztec
Imports ZXing.Common
Imports ZXing.Datamatrix
Imports ZXing.Datamatrix.Encoder
Imports ZXing.IMB
Imports ZXing.OneD
Imports ZXing.PDF417
Imports ZXing.QrCode
Imports ZXing.Rendering

Partial Public Class FrmAnagrafica
    Inherits System.Windows.Forms.Form

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents iban As Welvovik.TestoG
    Friend WithEvents codicedestinatariopa As Welvovik.TestoG
    Friend WithEvents codicedestinatariopaCopia As Label
    ''' <summary>
    ''' Shows the QR code of the last IBAN that passed the check; an entry that fails leaves the
    ''' previous code on screen.
    ''' </summary>
    Friend WithEvents ibanimage As PictureBox
    ''' <summary>
    ''' Attachment rows mirror documentiallegati records; the hidden id column is 0 until the record
    ''' has been inserted.
    ''' </summary>
    Friend WithEvents elencoaccount As DataGridView
    Friend WithEvents descrizioneContoCostoPD As TestoG
    Friend WithEvents ContoCostoPD As TestoG

    ''' <summary>
    ''' Strips spaces so an IBAN pasted in printed groups is checked and encoded as one string, then
    ''' shows OK or NO with a colour and refreshes the QR code only for a valid value.
    ''' </summary>
    Private Sub iban_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles iban.TextChanged
        iban.Text = iban.Text.Replace(" ", "")

        Dim Ibanck As New CheckIban
        ' CShort(True) is -1 and the minus sign turns it into 1, which IIf takes as True; False
        ' gives 0, which gives "NO".
        Me.Label59.Text = IIf(-CShort(Ibanck.CheckIBAN(iban.Text)), "OK", "NO")

        Me.Label59.BackColor = Color.LightCyan
        If Ibanck.CheckIBAN(iban.Text) = True Then
            Me.Label59.BackColor = Color.LightGreen
        End If

        If Ibanck.CheckIBAN(iban.Text) = True Then

            ' ZXing renders the IBAN text as a QR code bitmap at the writer's default size.
            Dim ibanB = New BarcodeWriter()
            ibanB.Format = BarcodeFormat.QR_CODE

            Dim barcodebitmap0 As Bitmap = ibanB.Write(iban.Text)
            ' The picture box gets its own copy, so the bitmap returned by the writer can be
            ' disposed right away.
            Dim barcodebitmap As Bitmap = New Bitmap(barcodebitmap0)
            barcodebitmap0.Dispose()

            Dim NewWidth As Integer = CInt(barcodebitmap.Width * 0.8)
            Dim NewHeight As Integer = CInt(barcodebitmap.Height * 0.8)
            Dim resizedBitmap As New Bitmap(NewWidth, NewHeight)
            Dim resizedGraphics = Graphics.FromImage(resizedBitmap)
            resizedGraphics.Dispose()
            resizedBitmap.Dispose()

            ' The old image is disposed only after the new one is assigned, so the picture box
            ' never paints a disposed bitmap.
            Dim previousImage As Image = Me.ibanimage.Image
            Me.ibanimage.Image = barcodebitmap
            If previousImage IsNot Nothing Then previousImage.Dispose()
        End If
    End Sub

    Private Sub LBL_checkibanCar_Click(sender As Object, e As EventArgs) Handles LBL_checkibanCar.Click

    End Sub

    Private Sub codice_DoubleClick1(sender As Object, e As EventArgs) Handles codice.DoubleClick
        codice.ReadOnly = False
    End Sub

    Private Sub codice_TextChanged(sender As Object, e As EventArgs) Handles codice.TextChanged

    End Sub

    Private Sub Label58_Click(sender As Object, e As EventArgs) Handles Label58.Click

    End Sub

    Private Sub Label58_DoubleClick(sender As Object, e As EventArgs) Handles Label58.DoubleClick
        codicedestinatariopa.Text = "0000000"
    End Sub

    Private Sub Pec_TextChanged(sender As Object, e As EventArgs) Handles Pec.TextChanged

    End Sub

    ''' <summary>
    ''' Checks the VAT number with the VIES client after testing the connection and skipping an
    ''' empty entry. The result, or the service error, is shown in a message box.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        Dim PIVA As String = partitaiva.Text.Trim

        If HaveInternetConnection() = False Then
            MsgBox("Connessione internet non disponibile", vbExclamation)
            Return
        End If

        If PIVA = "" Then
            Return
        End If

        ' A number that starts with two digits is taken as Italian: "01234567890" becomes
        ' "IT01234567890", while "DE123456789" is left as it is.
        If IsNumeric(Mid(PIVA, 1, 2)) = True Then
            PIVA = "IT" & PIVA
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim clientEU As New eu.europa.ec.checkVatService
        Dim VATpresent As String = partitaiva.Text
        Dim valid As Boolean
        Dim nome As String
        Dim address As String = String.Empty
        Dim returnDate As Date
        Try
            ' The first two characters are the country code and the rest is the number, so
            ' "IT01234567890" is sent as "IT" and "01234567890"; valid, nome and address are
            ' filled by reference.
            returnDate = clientEU.checkVat(Mid(PIVA, 1, 2), Mid(PIVA, 3), valid, nome, address)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, vbExclamation)
            Return
        End Try
        Me.Cursor = Cursors.Default
        If valid = True Then
            MsgBox(nome & vbNewLine & address, vbInformation)
        Else
            MsgBox("Partita iva non presente nel VIES o non attiva", vbExclamation)
        End If
    End Sub

    ''' <summary>
    ''' Returns whether VIES reports the number as valid. It expects the country code in the first
    ''' two characters and stores the name and address lines in ControllaPIVA_FromWebService_Dati.
    ''' The field is cleared first, so after a False result it holds no text from an earlier call.
    ''' </summary>
    Public Function ControllaPIVA_FromWebService(PIVA As String) As Boolean
        Try
            ControllaPIVA_FromWebService_Dati = ""
            Dim Nazione As String = "IT"
            Nazione = Mid(PIVA, 1, 2)
            PIVA = Mid(PIVA, 3)

            Dim serviceURL As String = "http://ec.europa.eu/taxation_customs/vies/services/checkVatService"
            ' COUNTRY and VATNUMBER are placeholders in the envelope, filled by the two Replace
            ' calls below.
            Dim soapdoc As String = "<soapenv:Envelope xmlns:soapenv=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:urn=""urn:ec.europa.eu:taxud:vies:services:checkVat:types""> <soapenv:Header/> <soapenv:Body>  <urn:checkVat>      <urn:countryCode>COUNTRY</urn:countryCode>      <urn:vatNumber>VATNUMBER</urn:vatNumber> </urn:checkVat> </soapenv:Body> </soapenv:Envelope>"
            soapdoc = soapdoc.Replace("COUNTRY", Nazione)
            soapdoc = soapdoc.Replace("VATNUMBER", PIVA)

            Dim request As WebClient = New WebClient()
            request.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
            Dim response As String = request.UploadString(serviceURL, soapdoc)

            ' The reply is not parsed as XML; a case-insensitive substring search for the valid
            ' element decides the result.
            If InStr(LCase(response), LCase("<valid>true</valid>")) > 0 Then
                Try
                    Dim ipos1 As Integer = InStr(LCase(response), LCase("<name>"))
                    Dim ipos2 As Integer = InStr(LCase(response), LCase("</name>"))
                    If ipos1 > 0 Then
                        ' The text between the tags is cut with 1-based positions. If "<name>" is
                        ' at 10 and "</name>" at 20, Mid starts at 16 and takes 4 characters. A
                        ' missing closing tag makes the length negative, and Mid then throws into
                        ' the empty Catch.
                        ControllaPIVA_FromWebService_Dati = ControllaPIVA_FromWebService_Dati & Mid(response, ipos1 + Len("<name>"), ipos2 - ipos1 - Len("<name>")) & vbNewLine
                    End If
                Catch ex As Exception

                End Try
                Try
                    Dim ipos1 As Integer = InStr(LCase(response), LCase("<address>"))
                    Dim ipos2 As Integer = InStr(LCase(response), LCase("</address>"))
                    If ipos1 > 0 Then
                        ControllaPIVA_FromWebService_Dati = ControllaPIVA_FromWebService_Dati & Mid(response, ipos1 + Len("<address>"), ipos2 - ipos1 - Len("<address>")) & vbNewLine
                    End If
                Catch ex As Exception

                End Try
                ' True is returned even when the name or address could not be extracted, because
                ' each extraction fails on its own.
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Network, service and parsing errors all read as an invalid number.
            Return False
        End Try
    End Function

    Private Sub codicedestinatariopa_TextChanged(sender As Object, e As EventArgs) Handles codicedestinatariopa.TextChanged
        ' Keeps the label copy of the recipient code in step with every edit.
        codicedestinatariopaCopia.Text = codicedestinatariopa.Text
    End Sub

    Private Sub Label19_Click(sender As Object, e As EventArgs) Handles Label19.Click

    End Sub

    Private Sub Label19_DoubleClick(sender As Object, e As EventArgs) Handles Label19.DoubleClick
        codicedestinatariopa.Text = "0000000"
    End Sub


    Private Sub Elencoaccount_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles elencoaccount.ColumnWidthChanged
        ' Column widths are saved on every change, and RiempiGrigliaAllegati reads them back after
        ' it rebuilds the columns.
        ScriviLarghezzaColonne(sender)
    End Sub
    Private Sub Elencoaccount_KeyDown(ByVal sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles elencoaccount.KeyDown
        If e.KeyCode = vbKeyDelete Then
            ' The new-row placeholder has no database record, so it is never deleted.
            If Not IsNothing(elencoaccount.CurrentRow) AndAlso Not elencoaccount.CurrentRow.IsNewRow Then

                If MsgBox("Eliminare la riga corrente?", vbYesNo + vbQuestion) = vbYes Then
                    ' The record is deleted first and the grid row only afterwards. The
                    ' tabellacollegata filter limits the delete to this table's attachments.
                    Conn.Execute("Delete from documentiallegati where id=" & elencoaccount.CurrentRow.Cells("id").Value & " and tabellacollegata='" & MyTabella & "'")
                    elencoaccount.Rows.Remove(elencoaccount.CurrentRow)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the edited cell straight to its documentiallegati record. A row with id 0 is inserted
    ''' and then receives the new id.
    ''' </summary>
    Private Sub Elencoaccount_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles elencoaccount.CellEndEdit

        Dim Rs1 As New ADODB.Recordset
        Dim trovato As Boolean = False

        Rs1.Open("select * from documentiallegati where id=" & CdblX(elencoaccount.CurrentRow.Cells("id").Value) & " and tabellacollegata='" & MyTabella & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' No record is found when the row id is 0 (a new row), so a record is added instead of
        ' updated.
        If Rs1.BOF = True Then
            trovato = True
            Rs1.AddNew()
        End If
        Dim Idprimario As Long = CdblX(id.Text)
        ' While the owning record has no id yet, the negative of IdentificativoPc serves as the
        ' owner key, so a workstation with IdentificativoPc 3 stores -3.
        If Idprimario = 0 Then
            Idprimario = IdentificativoPc * (-1)
        End If
        ' The owner is rewritten on every edit. An attachment stored under -3 therefore moves to
        ' the real owner, for example 57, the first time it is edited after the form's id is set.
        Rs1.Fields("idprimario").Value = Idprimario
        Rs1.Fields("tabellacollegata").Value = MyTabella

        If Not IsNothing(elencoaccount.CurrentCell.Value) Then
            ' Only the edited column is written. Every dot in the value becomes a comma, except in
            ' the description text.
            Rs1.Fields(elencoaccount.Columns(e.ColumnIndex).Name).Value = ValoreAllegato(elencoaccount.Columns(e.ColumnIndex).Name, elencoaccount.CurrentCell.Value.ToString)
        End If
        Rs1.Update()
        Rs1.Close()
        If CdblX(elencoaccount.CurrentRow.Cells("id").Value) = 0 Then
            ' The id is read back from the record just added on this connection.
            Rs1.Open("select last_insert_id() as id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            elencoaccount.CurrentRow.Cells("id").Value = Rs1.Fields("id").Value
            Rs1.Close()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the attachment grid from scratch. It clears the rows and columns, recreates the
    ''' hidden id column and the description and file columns, restores saved widths, then loads
    ''' every record for this owner and table ordered by id.
    ''' </summary>
    Public Sub RiempiGrigliaAllegati()
        Dim Rs1 As New ADODB.Recordset
        With elencoaccount
            .Rows.Clear()
            .ColumnCount = 0
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
            .RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            .Columns.Add("id", "id")
            .Columns.Add("descrizione", "Descrizione")
            .Columns.Add("documentofile", "File")


            .Columns("id").Visible = False
            .Columns("documentofile").ReadOnly = True
            .SelectionMode = DataGridViewSelectionMode.CellSelect
            .EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2
            .AllowUserToDeleteRows = True
            .AllowUserToAddRows = True
            .Columns("id").ReadOnly = True
        End With
        ' Widths can only be applied after the columns exist, so this call comes after they are
        ' added.
        LeggilarghezzaColonne(elencoaccount)


        Dim sql As String = "select * from documentiallegati"
        ' Rows stored under the workstation's temporary negative key are loaded together with
        ' those of the real id. With id 57 and IdentificativoPc 3, this matches 57 or -3.
        sql = sql & " where (idprimario=" & CdblX(id.Text) & " or idprimario=" & IdentificativoPc * (-1) & ")"
        sql = sql & " and tabellacollegata='" & MyTabella & "'"
        sql = sql & " order by  id"
        Rs1.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        ' The grid was just cleared, so the row counter starting at -1 matches the index of each
        ' row added.
        Dim riga As Integer = -1
        With Rs1
            Do Until .EOF
                elencoaccount.Rows.Add()
                riga = riga + 1
                elencoaccount.Item("id", riga).Value = Rs1.Fields("id").Value
                elencoaccount.Item("descrizione", riga).Value = Rs1.Fields("Descrizione").Value
                elencoaccount.Item("documentofile", riga).Value = Rs1.Fields("documentofile").Value

                .MoveNext()
            Loop
        End With

        Rs1.Close()
    End Sub

    Private Sub Elencoaccount_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles elencoaccount.CellDoubleClick

        Dim Tabella As String
        Tabella = MyTabella

        Dim nomecompletofile As String

        ' Only the file column reacts. A filled cell opens its file, and an empty cell lets the
        ' user pick a file to attach.
        If elencoaccount.Columns(elencoaccount.CurrentCell.ColumnIndex).Name.ToUpper = "DOCUMENTOFILE" Then
            ' The stored file name embeds the record id, so a row that has not been saved yet
            ' cannot take a file.
            If Val(elencoaccount.CurrentRow.Cells("id").Value) = 0 Then
                Exit Sub
            End If

            If Directory.Exists(PercorsoArchivio & "\docum") = False Then
                Directory.CreateDirectory(PercorsoArchivio & "\docum")
            End If


            If Not IsNothing(elencoaccount.CurrentCell.Value) AndAlso elencoaccount.CurrentCell.Value.ToString <> "" Then
                nomecompletofile = PercorsoArchivio & "\docum\" & elencoaccount.CurrentCell.Value
                ' If the stored name has no file in the archive folder, the double-click does
                ' nothing.
                If System.IO.File.Exists(nomecompletofile) = True Then
                    'Apre il files
                    System.Diagnostics.Process.Start(PercorsoArchivio & "\docum\" & elencoaccount.CurrentCell.Value)
                End If
            Else
                'Help Salva File
                If OpenFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                Dim filesel As String = OpenFileDialog1.FileName
                Dim nomefile As String = OpenFileDialog1.SafeFileName
                If Not System.IO.File.Exists(filesel) Then Exit Sub
                If Val(elencoaccount.CurrentRow.Cells("id").Value) = 0 Then
                    Exit Sub
                End If
                ' The new name joins the table name, the row id passed through giust and the
                ' original file name with underscores, so equal file names on different rows do
                ' not collide.
                Dim NomeFileNew As String = Tabella & "_" & giust(Val(elencoaccount.CurrentRow.Cells("id").Value), "0", 5) & "_" & nomefile
                ' CopyFile without overwrite throws when the target exists, so an earlier copy
                ' with the same name is removed first.
                If My.Computer.FileSystem.FileExists(PercorsoArchivio & "\docum\" & NomeFileNew) = True Then
                    My.Computer.FileSystem.DeleteFile(PercorsoArchivio & "\docum\" & NomeFileNew)
                End If
                My.Computer.FileSystem.CopyFile(filesel, PercorsoArchivio & "\docum\" & NomeFileNew)
                ' The record and the cell get the same name, so the next double-click opens the
                ' copied file.
                Conn.Execute("update documentiallegati set documentofile='" & Rp(NomeFileNew) & "' where id=" & Val(elencoaccount.CurrentRow.Cells("id").Value) & " and tabellacollegata='" & Tabella & "'")
                elencoaccount.CurrentCell.Value = NomeFileNew
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each dropped file gets its own new record, owned by the current id or by the negative
    ''' workstation key. The file is copied under a name built from that record's id, and the grid
    ''' is reloaded once at the end.
    ''' </summary>
    Private Sub elencoaccount_DragDrop(sender As Object, e As DragEventArgs) Handles elencoaccount.DragDrop
        Dim idpri As Long

        Dim MyDroppedFiles As String() = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
        For Each File As String In MyDroppedFiles
            ' Paths that are not existing files, such as folders, are skipped.
            If Not System.IO.File.Exists(File) Then Continue For
            Dim rs1 As New ADODB.Recordset
            rs1.Open("select * from documentiallegati", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim trovato As Boolean = True
            rs1.AddNew()
            idpri = CdblX(id.Text)
            If idpri = 0 Then
                idpri = IdentificativoPc * (-1)
            End If
            rs1.Fields("idprimario").Value = idpri
            rs1.Fields("tabellacollegata").Value = MyTabella
            rs1.Update()
            rs1.Close()

            ' The id of the record just added is read back on the same connection, because the
            ' file name needs it.
            rs1.Open("select last_insert_id() as id", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim iddocumentiallegati As Object = rs1.Fields("id").Value
            rs1.Close()

            If Directory.Exists(PercorsoArchivio & "\docum") = False Then
                Directory.CreateDirectory(PercorsoArchivio & "\docum")
            End If
            Dim Tabella As String = MyTabella
            Dim source As String = File
            Dim fileName As String = System.IO.Path.GetFileName(source)
            Dim NomeFileNew As String = Tabella & "_" & giust(iddocumentiallegati, "0", 5) & "_" & fileName
            If My.Computer.FileSystem.FileExists(PercorsoArchivio & "\docum\" & NomeFileNew) = True Then
                My.Computer.FileSystem.DeleteFile(PercorsoArchivio & "\docum\" & NomeFileNew)
            End If
            My.Computer.FileSystem.CopyFile(source, PercorsoArchivio & "\docum\" & NomeFileNew)
            Conn.Execute("update documentiallegati set documentofile='" & Rp(NomeFileNew) & "' where id=" & iddocumentiallegati & " and tabellacollegata='" & Tabella & "'")

        Next
        ' Reloading shows the new rows with their ids and file names, which were written only to
        ' the database.
        RiempiGrigliaAllegati()
    End Sub

    Private Sub elencoaccount_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles elencoaccount.DragEnter
        ' Only file drops get the Copy effect; any other data is refused.
        If e.Data.GetDataPresent(System.Windows.Forms.DataFormats.FileDrop) Then
            e.Effect = System.Windows.Forms.DragDropEffects.Copy
        Else
            e.Effect = System.Windows.Forms.DragDropEffects.None
        End If
    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click

        Dim elenco = New List(Of String)

        ' Only a 10-character entry is tried. A digit 0-9 is inserted before each of the 10
        ' characters or appended after the last, giving 110 candidates.
        If partitaiva.Text.Length = 10 Then
            Dim ripetizione As Int32
            Dim cifra As Int32

            For ripetizione = 1 To 11
                For cifra = 0 To 9
                    ' For position 1 the digit is put in front of the whole text, and for position
                    ' 11 Left takes all 10 characters and Mid returns "", so the digit goes at the
                    ' end.
                    Dim partivastring As String = Microsoft.VisualBasic.Left(partitaiva.Text, ripetizione - 1) & cifra & Mid(partitaiva.Text, ripetizione)
                    ' Inserting a digit next to an equal digit gives the same string twice, and
                    ' only one copy is added.
                    If CON_CF_PI(partivastring) = True AndAlso Not elenco.Contains(partivastring) Then
                        elenco.Add(partivastring)
                    End If
                Next
            Next
        End If

        ' A single valid candidate replaces the entry, several are only listed, and none leaves
        ' the entry unchanged with no message.
        If elenco.Count = 1 Then
            partitaiva.Text = elenco.Item(0)
        ElseIf elenco.Count > 1 Then
            Dim testo As String = "Più casi di partita iva corrette" & vbNewLine
            For i As Int32 = 0 To elenco.Count - 1
                testo = testo & elenco.Item(i) & vbNewLine
            Next
            MsgBox(testo, vbInformation)
        End If


    End Sub

    Private Sub Ragione_TextChanged(sender As Object, e As EventArgs) Handles Ragione.TextChanged

    End Sub

    ''' <summary>
    ''' Looks up the account on every keystroke and shows its trimmed description, or clears it when
    ''' no code matches.
    ''' </summary>
    Private Sub ContoCostoPD_TextChanged(sender As Object, e As EventArgs) Handles ContoCostoPD.TextChanged
        Dim Rs As ADODB.Recordset
        Rs = New ADODB.Recordset
        Dim Cmd As New ADODB.Command
        Cmd.ActiveConnection = Conn
        Cmd.CommandText = "select * from contpiano where codice=?"
        ' The parameter size is the text length plus one, so it stays above zero even for empty
        ' text.
        Cmd.Parameters.Append(Cmd.CreateParameter("codice", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Len(ContoCostoPD.Text) + 1, ContoCostoPD.Text))
        Rs.Open(Cmd, , ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If Rs.BOF = False Then
            descrizioneContoCostoPD.Text = Trim(Rs.Fields("Descrizione").Value)
        Else
            descrizioneContoCostoPD.Text = ""
        End If
        Rs.Close()
    End Sub

    Private Sub ContoCostoPD_KeyDown(sender As Object, e As KeyEventArgs) Handles ContoCostoPD.KeyDown
        ' F2 opens the account code table for this text box.
        If e.KeyCode = vbKeyF2 Then
            TabellaCodiceConto(sender)
        End If
    End Sub

    Private Sub elencoaccount_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles elencoaccount.CellContentClick

    End Sub

    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click

        ' Get your Account SID and Auth Token from https://console.twilio.com
        Dim accountSid As String = "YOUR_TWILIO_ACCOUNT_SID"
        Dim authToken As String = "YOUR_TWILIO_AUTH_TOKEN" ' Your Auth Token from twilio.com/console

        ' The client must be initialised with the credentials before MessageResource.Create is
        ' called.
        Twilio.TwilioClient.Init(accountSid, authToken)

        Dim messageOptions As New Twilio.Rest.Api.V2010.Account.CreateMessageOptions(New Twilio.Types.PhoneNumber("whatsapp:+390000000000"))
        messageOptions.From = New Twilio.Types.PhoneNumber("whatsapp:+14155238886")
        ' The message body is the company name, address and city separated by spaces.
        messageOptions.Body = Me.Ragione.Text & " " & Me.Indirizzo.Text & " " & Me.citta.Text
        ' The message is created synchronously, and the confirmation box appears only if Create
        ' did not throw.
        Dim message = Twilio.Rest.Api.V2010.Account.MessageResource.Create(messageOptions)

        Console.WriteLine(message.Body)
        MsgBox("Messaggio inviato", vbInformation)
    End Sub
End Class
