' Implements the button and text events of the parameters form. Most handlers fill path text boxes
' from file or folder dialogs. Others put a default parameter object as indented JSON into an
' empty JSON text box, or reformat the JSON already there. Test actions send receipt text through
' InvioStringaACustomXonXoff, send a mail through Funzioni.InviaEmailConLibero, and print a sample
' receipt over a serial port. Editing some identity and connection fields rebuilds a grid of QR
' codes. The form's own controls are the shared state: handlers read and write them directly, and
' one button reloads them all from the database through the shared Conn.
Imports System.IO
Imports Newtonsoft.Json
Imports ZXing
Imports System.Net
Partial Public Class FrmParametri
    Inherits System.Windows.Forms.Form

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The stored path seeds the dialog's starting folder only when Directory.Exists accepts
        ' it; otherwise the dialog opens in its default place.
        If Directory.Exists(FileLetturaBarCode.Text) Then
            OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(FileLetturaBarCode.Text)
        End If
        ' FileName is cleared before showing so that the empty check below can tell a cancelled
        ' dialog from a chosen file.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        ' If the dialog is cancelled, FileName stays empty and the previous path in the text box
        ' is kept.
        If OpenFileDialog1.FileName <> "" Then
            FileLetturaBarCode.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Builds one text block from the winning-receipt JSON and passes it whole to
    ''' InvioStringaACustomXonXoff. The block is "j", then each line of TestoDaStampare in double
    ''' quotes followed by "@" and CRLF, then "J" and CRLF.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim stringasend As String = ""
        stringasend &= "j"
        ' ScontrinoVincente.Text must hold valid ScontrinoVincente JSON, because the deserialized
        ' object is used with no check.
        Dim scontrino As Welvovik0.ScontrinoVincente = JsonConvert.DeserializeObject(Of Welvovik0.ScontrinoVincente)(ScontrinoVincente.Text)
        For Each rigatxt In scontrino.TestoDaStampare.Split(vbCrLf)
            ' Inner double quotes are removed so each line stays a single quoted token. For
            ' example, the line Ciao "x" becomes "Ciao x"@ followed by CRLF. The first line
            ' follows "j" directly, with no line break.
            stringasend &= """" & rigatxt.Replace("""", "") & """@" & vbCrLf
        Next
        stringasend &= "J" & vbCrLf
        InvioStringaACustomXonXoff(stringasend)
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs)
        Dim fbd As New FolderBrowserDialog

        fbd.RootFolder = Environment.SpecialFolder.Desktop
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            percorsofilebilancia.Text = fbd.SelectedPath
        End If

    End Sub

    ''' <summary>
    ''' Each file-picker button clears FileName and then copies the dialog result straight into its
    ''' text box. Unlike Button4, this includes the empty result of a cancel.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        filearchivioortomag.Text = OpenFileDialog1.FileName

    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        filearchiviovisualplaning.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        filearchivioavvocatin.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        filearchiviooleificio.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        filearchiviowelvovik6.Text = OpenFileDialog1.FileName
    End Sub

    ''' <summary>
    ''' Each folder-picker button roots the dialog at the desktop, so only folders under it can be
    ''' chosen. Its text box changes only when the user confirms with OK.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim fbd As New FolderBrowserDialog

        fbd.RootFolder = Environment.SpecialFolder.Desktop
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            percorsofatturaelettronicaXML.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub TabPage6_Click(sender As Object, e As EventArgs) Handles TabPage6.Click

    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        filearchiviowincash.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub TabPage9_Click(sender As Object, e As EventArgs) Handles TabPage9.Click

    End Sub

    Private Sub Stringarandom_DoubleClick(sender As Object, e As EventArgs) Handles Stringarandom.DoubleClick
        ' A double-click toggles editing of the random string. Label155's double-click also writes
        ' to this field.
        Stringarandom.ReadOnly = Not Stringarandom.ReadOnly
    End Sub

    Private Sub stringarandomqrcode_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub stringarandomqrcode_DoubleClick(sender As Object, e As EventArgs)

    End Sub

    Private Sub PrestashopFTPPassword_DoubleClick(sender As Object, e As EventArgs) Handles PrestashopFTPPassword.DoubleClick
        ' Assigning Nothing sets the mask character to the null character, so the FTP password is
        ' shown in clear. No code in this class sets the mask back.
        PrestashopFTPPassword.PasswordChar = Nothing
    End Sub

    Private Sub PrestashopFTPPassword_TextChanged(sender As Object, e As EventArgs) Handles PrestashopFTPPassword.TextChanged

    End Sub

    Private Sub TestoG3_TextChanged(sender As Object, e As EventArgs) Handles FileLetturaBarCodeftp.TextChanged

    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        If Directory.Exists(FileLetturaBarCodeftp.Text) Then
            OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(FileLetturaBarCodeftp.Text)
        End If
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName <> "" Then
            FileLetturaBarCodeftp.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub Partitaiva_DoubleClick(sender As Object, e As EventArgs) Handles Stringarandom.DoubleClick

    End Sub


    ''' <summary>
    ''' This runs on every keystroke in any of the listed fields and rebuilds the QR grid from
    ''' scratch. The PDA FTP fields trigger a rebuild, but their values are not among the encoded
    ''' names.
    ''' </summary>
    Private Sub PDAFtpIndirizzo_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ragionesoc.TextChanged, Partitaiva.TextChanged, Stringarandom.TextChanged, PDAFtpPassword.TextChanged, PDAFtpIndirizzo.TextChanged, PDAFtpNomeUtente.TextChanged, PDAFtpCartellaDestinazione.TextChanged, PortaServerJson.TextChanged, IPServerJson.TextChanged
        ' Setting ColumnCount to zero drops all existing columns, so repeated rebuilds do not pile
        ' up extra image and "voce" columns.
        grigliaqrcode.ColumnCount = 0
        grigliaqrcode.Rows.Clear()
        Dim btnRow = New DataGridViewImageColumn
        btnRow.HeaderText = "Qrcode"
        grigliaqrcode.Columns.Add(btnRow)
        ' The new-row placeholder is turned off before any rows are added. This keeps RowCount - 1
        ' pointing at the row just added.
        grigliaqrcode.AllowUserToAddRows = False
        grigliaqrcode.Columns.Add("voce", "Voce")
        grigliaqrcode.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        grigliaqrcode.RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.False

        ' The field values are looked up by these name strings through
        ' mylibreria.ControlsCollection. A field whose text is empty gets no row, so the row count
        ' varies between two and seven.
        Dim controllitestoversione() As String = {"ragionesoc", "Partitaiva", "Stringarandom", "IpServerJson", "PortaServerJson"}
        Dim oFormcontrols As mylibreria.ControlsCollection = New mylibreria.ControlsCollection(Me)

        For Each item In controllitestoversione
            Dim textControl As String = oFormcontrols.Controls.Item(item).text()
            If textControl <> "" Then
                Dim BarcodeWriter = New BarcodeWriter
                BarcodeWriter.Format = BarcodeFormat.QR_CODE

                Dim w As IBarcodeWriter = BarcodeWriter

                ' ZXing renders the field text as a QR bitmap. A copy of it is placed in the image
                ' column, and the field name goes in "voce".
                Dim imgbarcode As Bitmap = w.Write(textControl)
                Dim QrcodeImg As Bitmap = New Bitmap(imgbarcode)
                Dim QrcodeImgPiccolo As Bitmap = New Bitmap(CInt((QrcodeImg.Width * 0.8)), CInt((QrcodeImg.Height * 0.8)))
                Dim MyGraphics As Graphics = Graphics.FromImage(QrcodeImgPiccolo)
                grigliaqrcode.Rows.Add(QrcodeImg)
                grigliaqrcode.Rows(grigliaqrcode.RowCount - 1).Cells("voce").Value = item
            End If
        Next
        Dim inserisciseparatore As Boolean = True

        Dim BarcodeWriter3 = New BarcodeWriter
        BarcodeWriter3.Format = BarcodeFormat.QR_CODE

        Dim w2 As IBarcodeWriter = BarcodeWriter3

        ' A QR code for the "|" character is always added after the field rows, labelled
        ' "Carattere separazione".
        Dim imgbarcode2 As Bitmap = w2.Write("|")
        Dim QrcodeImg2 As Bitmap = New Bitmap(imgbarcode2)
        Dim QrcodeImgPiccolo2 As Bitmap = New Bitmap(CInt((QrcodeImg2.Width * 0.8)), CInt((QrcodeImg2.Height * 0.8)))
        Dim MyGraphics2 As Graphics = Graphics.FromImage(QrcodeImgPiccolo2)
        grigliaqrcode.Rows.Add(QrcodeImg2)
        grigliaqrcode.Rows(grigliaqrcode.RowCount - 1).Cells("voce").Value = "Carattere separazione"

        Dim creaipprivato As Boolean = True

        Dim BarcodeWriter4 = New BarcodeWriter
        BarcodeWriter4.Format = BarcodeFormat.QR_CODE

        Dim w4 As IBarcodeWriter = BarcodeWriter4
        Dim hostName As String = Dns.GetHostName()
        ' This encodes the first address the resolver returns for the local host name, whatever
        ' its address family, and labels it "Ip privato".
        Dim imgbarcode4 As Bitmap = w4.Write(Dns.GetHostByName(hostName).AddressList(0).ToString())
        Dim QrcodeImg4 As Bitmap = New Bitmap(imgbarcode4)
        Dim QrcodeImgPiccolo4 As Bitmap = New Bitmap(CInt((QrcodeImg4.Width * 0.8)), CInt((QrcodeImg4.Height * 0.8)))
        Dim MyGraphics4 As Graphics = Graphics.FromImage(QrcodeImgPiccolo4)
        grigliaqrcode.Rows.Add(QrcodeImg4)
        grigliaqrcode.Rows(grigliaqrcode.RowCount - 1).Cells("voce").Value = "Ip privato"
    End Sub

    Private Sub Label140_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        ' Any result other than Cancel stores the chosen colour as its signed ARGB integer, which
        ' then drives the TextChanged handler below.
        If ColorDialog1.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            coloresfondoscarico.Text = ColorDialog1.Color.ToArgb()
        End If
    End Sub

    Private Sub coloresfondoscarico_TextChanged(sender As Object, e As EventArgs) Handles coloresfondoscarico.TextChanged
        ' The text is parsed back with mylibreria.CdblX and used as the box's own background. For
        ' example, pure red is stored as -65536 and colours the box red. A value of zero is
        ' skipped, so that exact colour is never applied.
        If mylibreria.CdblX(coloresfondoscarico.Text) <> 0 Then
            coloresfondoscarico.BackColor = Color.FromArgb(CInt(mylibreria.CdblX(coloresfondoscarico.Text)))
        End If
    End Sub

    Private Sub Label112_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs)
        Dim fbd As New FolderBrowserDialog

        fbd.RootFolder = Environment.SpecialFolder.Desktop
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            PercorsoCopiaImmagini.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub Button15_Click_1(sender As Object, e As EventArgs) Handles Button15.Click
        Dim fbd As New FolderBrowserDialog

        fbd.RootFolder = Environment.SpecialFolder.Desktop
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            PercorsoCopiaImmagini.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub TabPage7_Click(sender As Object, e As EventArgs) Handles TabPage7.Click

    End Sub

    Private Sub Button16_Click(sender As Object, e As EventArgs)
        Dim fbd As New FolderBrowserDialog

        fbd.RootFolder = Environment.SpecialFolder.Desktop
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            percorsoscontrini.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub Button16_Click_1(sender As Object, e As EventArgs) Handles Button16.Click
        Dim fbd As New FolderBrowserDialog

        fbd.RootFolder = Environment.SpecialFolder.Desktop
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            percorsoscontrini.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        Dim fbd As New FolderBrowserDialog

        fbd.RootFolder = Environment.SpecialFolder.Desktop
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            PercorsoScontrinoEla.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles Button6.Click
        Dim fbd As New FolderBrowserDialog

        fbd.RootFolder = Environment.SpecialFolder.Desktop
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            percorsofilebilancia.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub TabPage8_Click(sender As Object, e As EventArgs) Handles TabPage8.Click

    End Sub

    Private Sub TabPage10_Click(sender As Object, e As EventArgs) Handles TabPage10.Click

    End Sub

    Private Sub Label153_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Label155_Click(sender As Object, e As EventArgs) Handles Label155.Click

    End Sub

    Private Sub Label155_DoubleClick(sender As Object, e As EventArgs) Handles Label155.DoubleClick
        ' The ReadOnly toggle is overridden two lines later, so the field always ends up editable.
        ' The new GUID also fires Stringarandom.TextChanged, which rebuilds the QR grid.
        Stringarandom.ReadOnly = Not Stringarandom.ReadOnly
        Stringarandom.Text = Guid.NewGuid.ToString()
        Stringarandom.ReadOnly = False
    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        Dim fbd As New FolderBrowserDialog

        fbd.RootFolder = Environment.SpecialFolder.Desktop
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            PercorsoDelfi.Text = fbd.SelectedPath
        End If
    End Sub

    Private Sub traccia_fe_TextChanged(sender As Object, e As EventArgs) Handles traccia_fe.TextChanged

    End Sub

    Private Sub DataGridRicaricheFisseRange_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    ''' <summary>
    ''' After the user confirms, this loads every matching form control from the parametrigeneralib
    ''' row with the lowest id. It uses the shared Conn and mylibreria.LeggiCampiToFormMySql.
    ''' </summary>
    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Dim rs As New ADODB.Recordset
        If MsgBox("Verranno ripresi parametriB precedenti. Continuare?", vbQuestion + vbYesNo) = vbYes Then
            With rs
                ' The recordset is used only to read that row's id, and it is closed before the
                ' form is filled.
                .Open("select * from parametrigeneralib order by id limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Dim iddafiliale = .Fields("id").Value
                .Close()
                mylibreria.LeggiCampiToFormMySql("parametrigeneralib", Conn, Me, "id", iddafiliale)
                MsgBox("Fatto", vbInformation)
            End With
        End If
    End Sub

    Private Sub scontrinovincentetestodastampare_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        PercorsoCLS.Text = OpenFileDialog1.FileName
    End Sub

    ''' <summary>
    ''' Sends a test mail using the credentials JSON. The message goes back to the sender's own
    ''' address (ToDest = Mittente), so one account can check both sending and receiving.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        If Not Funzioni.JsonValido(MailCredenziali.Text) Then
            MsgBox("Formato parametri non validi", vbCritical)
            Exit Sub
        End If
        ' The JSON has already passed Funzioni.JsonValido, so deserialization starts from text
        ' that check accepted.
        Dim credenziali = JsonConvert.DeserializeObject(Of Welvovik0.MailCredenziali)(MailCredenziali.Text)
        Dim maildati As New Welvovik0.MailDati With {
            .Mittente = credenziali.Mittente,
            .Password = credenziali.Password,
            .SmtpClient = credenziali.SmtpClient,
            .Port = credenziali.Port,
            .EnableSsl = credenziali.EnableSsl,
            .ToDest = credenziali.Mittente,
            .From = credenziali.From,
            .Subject = "Test invio e-mail Welvovik",
            .Body = "Invio e-mail da Welvovik con successo"
            }
        maildati.Body &= "</br>"

        maildati.Attachments = New List(Of String)
        ' A small text file is written under the application's assets folder to test attachments.
        ' If the write fails, the error is swallowed and the mail goes out with no attachment.
        Dim percorsoFile As String = My.Application.Info.DirectoryPath & "\assets\test.txt"
        Try
            File.WriteAllText(percorsoFile, "Invio e-mail da Welvovik con successo")
            maildati.Attachments.Add(percorsoFile)
        Catch ex As Exception

        End Try

        ' The result is a pair: Item1 tells whether the send succeeded, and Item2 carries the
        ' error text shown when it did not.
        Dim res = Funzioni.InviaEmailConLibero(maildati)
        If res.Item1 Then
            MsgBox("Email inviata con successo", vbInformation)
        Else
            MsgBox("Errore nell'invio email: " & res.Item2, vbCritical)
        End If
    End Sub

    ''' <summary>
    ''' An empty box gets a default ParametriF11EscPos. Otherwise the JSON is round-tripped through
    ''' that type. This reindents it, adds any missing properties with their default values, and
    ''' drops properties the type lacks, because Newtonsoft ignores unknown members by default. On a
    ''' parse error the text is left unchanged and the message is shown.
    ''' </summary>
    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        Try
            If ParametriF11EscPos.Text = "" Then
                ParametriF11EscPos.Text = JsonConvert.SerializeObject(New ParametriF11EscPos, Formatting.Indented)
            Else
                ParametriF11EscPos.Text = JsonConvert.SerializeObject(JsonConvert.DeserializeObject(Of ParametriF11EscPos)(ParametriF11EscPos.Text), Formatting.Indented)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbCritical)
        End Try
    End Sub

    ''' <summary>
    ''' This and the following seed buttons only write a default template into an empty box, so
    ''' existing settings are never overwritten.
    ''' </summary>
    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        If MailCredenziali.Text = "" Then
            MailCredenziali.Text = JsonConvert.SerializeObject(New Welvovik0.MailCredenziali, Formatting.Indented)
        End If

    End Sub

    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        If ParametriTooEasyAPI.Text = "" Then
            ParametriTooEasyAPI.Text = JsonConvert.SerializeObject(New ParametriTooEasyAPI, Formatting.Indented)
        End If
    End Sub

    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        If ParametriEtichettaEscPos.Text = "" Then
            ParametriEtichettaEscPos.Text = JsonConvert.SerializeObject(New ParametriEtichettaEscPos, Formatting.Indented)
        End If
    End Sub

    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        If ParametriBraraTiaSystem.Text = "" Then
            ' ParametriBraraTiaSystem is seeded from a default ParametriZenviRa object.
            ParametriBraraTiaSystem.Text = JsonConvert.SerializeObject(New ParametriZenviRa, Formatting.Indented)
        End If
    End Sub

    ''' <summary>
    ''' Prints a fixed sample receipt from the F11 ESC/POS JSON settings. It builds the whole byte
    ''' stream in memory and then writes it to the configured serial port in one call.
    ''' </summary>
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        Dim DBWelvovik As New Welvovik0.DBWelvovik
        Dim parametri As New ParametriF11EscPos
        If Not Funzioni.JsonValido(ParametriF11EscPos.Text) Then
            MsgBox("Parametri F11 EscPos NonceCache AttCertValidityPeriod", vbCritical)
        Else
            parametri = JsonConvert.DeserializeObject(Of ParametriF11EscPos)(ParametriF11EscPos.Text)
            Dim Comandi As New List(Of Byte)

            Dim nCarRiga As Integer = parametri.NCaratteriRiga
            Dim nCaratteriDes As Integer = parametri.nCaratteriDescrizione

            ' The stream starts with a fixed two-byte prefix, then the font command that
            ' EscPos.ByteCommands returns for Batter.Tipo_di_carattere_0.
            Comandi.Add(27) : Comandi.Add(64)
            Comandi.AddRange(EscPos.ByteCommands(Batter.Tipo_di_carattere_0))
            Comandi.AddRange({27, 97, 0}) ' Allineamento a sinistra

            Dim qualcosastampato As Boolean = False

            'Intestazione
            If Not String.IsNullOrWhiteSpace(parametri.Intestazione) Then
                ' Every text piece is encoded as UTF-8 together with the EscPos control strings.
                ' Non-ASCII characters therefore reach the printer as multi-byte sequences.
                Comandi.AddRange(System.Text.Encoding.UTF8.GetBytes(EscPos.eCentre & EscPos.eBigCharOn & parametri.Intestazione & EscPos.eBigCharOff & EscPos.newLine))
                qualcosastampato = True
            End If
            If Not String.IsNullOrWhiteSpace(parametri.Indirizzo) Then
                Comandi.AddRange(System.Text.Encoding.UTF8.GetBytes(EscPos.eCentre & EscPos.eNmlText & parametri.Indirizzo & EscPos.newLine))
                qualcosastampato = True
            End If
            If Not String.IsNullOrWhiteSpace(parametri.Citta) Then
                Comandi.AddRange(System.Text.Encoding.UTF8.GetBytes(EscPos.eCentre & EscPos.eNmlText & parametri.Citta & EscPos.newLine))
                qualcosastampato = True
            End If
            If Not String.IsNullOrWhiteSpace(parametri.PartitaIva) Then
                Comandi.AddRange(System.Text.Encoding.UTF8.GetBytes(EscPos.eCentre & EscPos.eNmlText & parametri.PartitaIva & EscPos.newLine))
                qualcosastampato = True
            End If
            If Not String.IsNullOrEmpty(parametri.Telefono) Then
                ' The phone field can hold several numbers separated by "|", and each one is
                ' printed centred on its own line.
                Dim nroTelefoni = parametri.Telefono.Split("|")
                For Each telefono In nroTelefoni
                    Comandi.AddRange(System.Text.Encoding.UTF8.GetBytes(EscPos.eCentre & EscPos.eNmlText & telefono & EscPos.newLine))
                    qualcosastampato = True
                Next
            End If
            ' The blank separator line is added only when at least one header line was printed.
            If qualcosastampato Then
                Comandi.AddRange({32, 10}) 'Riga vuota
            End If

            Dim Data As String = ""
            ' The date line is added only if DataSiNo or OraSiNo is set. The time is built with
            ' zero padding, so 9:05 prints as "09:05". A date alone keeps a trailing space.
            If parametri.DataSiNo Then
                Data = Today.ToShortDateString & " "
            End If
            If parametri.OraSiNo Then
                Data &= Now.Hour.ToString.PadLeft(2, "0") & ":" & Now.Minute.ToString.PadLeft(2, "0")
            End If

            If Data <> "" Then
                Comandi.AddRange(System.Text.Encoding.UTF8.GetBytes(EscPos.eLeft & EscPos.eNmlText & Data & EscPos.newLine))
                Comandi.AddRange({32, 10}) 'Riga vuota
            End If

            Dim rigadescrizione As String
            Dim totaleDecimal As Decimal = 0
            ' The description is cut to nCaratteriDescrizione characters of the space-padded
            ' literal, so that setting must not exceed the literal's length. The quantity then
            ' takes a 10-character right-aligned field. For example, a width of 20 gives the
            ' article text padded to 20 characters, followed by the right-aligned "1.00". The
            ' decimal separator follows the current culture.
            rigadescrizione = ("Articolo generico" & "                           ").Substring(0, parametri.nCaratteriDescrizione)
            Dim qtarigadecimal As Decimal = 1
            rigadescrizione &= qtarigadecimal.ToString("n2").PadLeft(10)

            Comandi.AddRange(System.Text.Encoding.UTF8.GetBytes(EscPos.eLeft & EscPos.eNmlText & rigadescrizione & EscPos.newLine))

            ' The separator line is NCaratteriRiga spaces wide, which is the width of a
            ' normal-text line.
            rigadescrizione = "".PadLeft(parametri.NCaratteriRiga, " ")
            Comandi.AddRange(System.Text.Encoding.UTF8.GetBytes(EscPos.eLeft & EscPos.eNmlText & rigadescrizione & EscPos.newLine))
            totaleDecimal = 1
            ' The 6 subtracted is the length of "TOTALE", so the amount is right-aligned to fill a
            ' big-character line. For example, NCaratteriRigaBig = 24 gives "TOTALE" plus "1.00"
            ' padded to 18 characters. Values below 6 make PadLeft throw.
            rigadescrizione = "TOTALE" & totaleDecimal.ToString("n2").PadLeft(parametri.NCaratteriRigaBig - 6, " ")

            Comandi.AddRange(System.Text.Encoding.UTF8.GetBytes(EscPos.eLeft & EscPos.eBigCharOn & rigadescrizione & EscPos.eBigCharOff & EscPos.newLine))

            Comandi.AddRange(System.Text.Encoding.UTF8.GetBytes(EscPos.eNmlText.ToString & " " & EscPos.newLine)) 'Riga vuota

            If Not String.IsNullOrEmpty(parametri.TestoPiede) Then
                ' The footer follows the same "|" convention as the phone numbers, with one
                ' centred line per piece.
                Dim righePiede = parametri.TestoPiede.Split("|")
                For Each rigaPiede In righePiede
                    Comandi.AddRange(System.Text.Encoding.UTF8.GetBytes(EscPos.eCentre & EscPos.eNmlText & rigaPiede & EscPos.newLine))
                    qualcosastampato = True
                Next
            End If

            ' NrigheVuoteSotto adds extra blank lines before the final command. A value of zero or
            ' less adds none.
            For i As Integer = 1 To parametri.NrigheVuoteSotto
                Comandi.AddRange(System.Text.Encoding.UTF8.GetBytes(EscPos.eNmlText.ToString & " " & EscPos.newLine)) 'Riga vuota
            Next

            ' The stream ends with the command that EscPos.ByteCommands returns for
            ' Batter.CircleTagl.
            Comandi.AddRange(EscPos.ByteCommands(Batter.CircleTagl))

            'Comunicazione diretta seriale
            Dim txtbyte() As Byte = Comandi.ToArray()
            Dim portCom As String = parametri.PortaCom
            Dim baudrate As Integer = parametri.BaudRate
            ' The port is set to 8 data bits, no parity, one stop bit and no handshaking. Bytes
            ' are written raw, so the Encoding setting affects only string writes. Any open or
            ' write error is shown to the user, and Finally closes the port before Using disposes
            ' it.
            Using sp As New IO.Ports.SerialPort(portCom, baudrate)
                Try
                    sp.Parity = IO.Ports.Parity.None
                    sp.DataBits = 8
                    sp.StopBits = IO.Ports.StopBits.One
                    sp.Handshake = IO.Ports.Handshake.None
                    sp.Encoding = System.Text.Encoding.Default

                    sp.Open()
                    sp.Write(txtbyte, 0, txtbyte.Length)
                Catch ex As Exception
                    MessageBox.Show("Errore durante la comunicazione con la stampante: " & ex.Message)
                Finally
                    If sp.IsOpen Then sp.Close()
                End Try
            End Using
        End If
    End Sub

    Private Sub TabPage11_Click(sender As Object, e As EventArgs) Handles TabPage11.Click

    End Sub

    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        If OrarioApp.Text = "" Then
            ' OrarioApp is seeded with a default Android.Parametri object only when the box is
            ' empty.
            OrarioApp.Text = JsonConvert.SerializeObject(New Android.Parametri, Formatting.Indented)
        End If
    End Sub

    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        ' ParametriProfimaxCloud follows the same seed-only-when-empty rule as the other JSON
        ' boxes.
        If ParametriProfimaxCloud.Text = "" Then
            ParametriProfimaxCloud.Text = JsonConvert.SerializeObject(New ParametriProfimaxCloud, Formatting.Indented)
        End If
    End Sub
End Class
