' Builds a payment reminder letter and prints it, saves it as PDF or emails it. On load it fills
' the placeholders of an RTF template in RichTextBox1 with company data from Parametri, customer
' data from the clienti table, and a tab-separated table read from the grid of
' myformpartitariogriglia. Printing pages through RichTextBox1.Print, with checkPrint carrying the
' character offset from page to page. Both the PDF and the email paths print through
' PrintDocument1, then poll for the file before opening it or attaching it. Both public form
' fields must be assigned before the form loads.
Imports System.IO
Imports System.Data.Entity.Migrations
Imports Welvovik.Welvovik0

Public Class frmpartitariosollecito

    ''' <summary>
    ''' Character offset in RichTextBox1 where the next page starts. BeginPrint sets it to 0 and
    ''' each PrintPage moves it forward.
    ''' </summary>
    Private checkPrint As Integer
    ''' <summary>
    ''' Supplies the customer code (codcli) read by Load and by the email handler. If it is Nothing
    ''' when the form loads, Load throws.
    ''' </summary>
    Public myform As Frmpartitario
    ''' <summary>
    ''' Its griglia provides the header, the overdue rows and the total row written into placeholder
    ''' &lt;&lt;7&gt;&gt;.
    ''' </summary>
    Public myformpartitariogriglia As Frmpartitariogriglia

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Close()
    End Sub

    Private Sub btn_stampa_Click(sender As Object, e As EventArgs) Handles btn_stampa.Click
        ' The printer is the name picked in cmbstampanti, which New fills through RiempiStampanti.
        Me.PrintDocument1.DefaultPageSettings.PrinterSettings.PrinterName = cmbstampanti.Text
        Me.PrintDocument1.Print()
    End Sub

    Private Sub frmpartitariosollecito_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ricerca As String
        Dim daSostituire As String
        Dim index As Integer = 0
        ' A code that CdblX turns into 0 stops here, before the template is loaded, so the box
        ' stays empty.
        If (CdblX(myform.codcli.Text) = 0) Then
            MsgBox("Specificare il codice cliente in ingresso", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Each block below replaces one placeholder once. Find selects the first match and returns
        ' -1 if there is none, so a missing placeholder is skipped. Setting SelectedText
        ' overwrites the selection, so any second occurrence of the same placeholder stays in the
        ' text.
        Me.RichTextBox1.LoadFile(My.Application.Info.DirectoryPath & "\assets\sollecito1.rtf")

        ricerca = "<<a1>>"
        daSostituire = CStr(Parametri.Fields("RagioneSoc").Value)
        index = RichTextBox1.Find(ricerca)
        If (index > -1) Then
            RichTextBox1.SelectedText = daSostituire
        End If
        ricerca = "<<a2>>"
        daSostituire = CStr(Parametri.Fields("tipoAttività").Value)
        index = RichTextBox1.Find(ricerca)
        If (index > -1) Then
            RichTextBox1.SelectedText = daSostituire
        End If
        ricerca = "<<a3>>"
        daSostituire = CStr(Parametri.Fields("Indirizzo").Value)
        index = RichTextBox1.Find(ricerca)
        If (index > -1) Then
            RichTextBox1.SelectedText = daSostituire
        End If
        ricerca = "<<a4>>"
        daSostituire = CStr(Parametri.Fields("cap").Value & " " & Parametri.Fields("città").Value & " " & Parametri.Fields("provincia").Value)
        index = RichTextBox1.Find(ricerca)
        If (index > -1) Then
            RichTextBox1.SelectedText = daSostituire
        End If
        ricerca = "<<a5>>"
        daSostituire = "Partita iva " & Parametri.Fields("PartitaIva").Value
        index = RichTextBox1.Find(ricerca)
        If (index > -1) Then
            RichTextBox1.SelectedText = daSostituire
        End If
        ricerca = "<<a6>>"
        daSostituire = CStr(Parametri.Fields("riga6").Value)
        index = RichTextBox1.Find(ricerca)
        If (index > -1) Then
            RichTextBox1.SelectedText = daSostituire
        End If

        ricerca = "<<li>>"
        daSostituire = Parametri.Fields("città").Value
        index = RichTextBox1.Find(ricerca)
        If (index > -1) Then
            RichTextBox1.SelectedText = daSostituire
        End If
        ricerca = "<<1>>"
        ' Uses the short date format of the current culture.
        daSostituire = Today.ToShortDateString
        index = RichTextBox1.Find(ricerca)
        If (index > -1) Then
            RichTextBox1.SelectedText = daSostituire
        End If

        'cliente
        Dim tabella As String = "clienti"
        Dim rs2 As New ADODB.Recordset
        ' BOF is true when no customer has this code. Placeholders <<2>> to <<6>> then stay in the
        ' letter.
        rs2.Open("select * from " & tabella & " where codice=" & CdblX(myform.codcli.Text), Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
        If Not (rs2.BOF) Then


            ricerca = "<<2>>"
            daSostituire = rs2.Fields("ragione").Value
            index = RichTextBox1.Find(ricerca)
            If (index > -1) Then
                RichTextBox1.SelectedText = daSostituire
            End If
            ricerca = "<<3>>"
            daSostituire = rs2.Fields("ragione2").Value
            index = RichTextBox1.Find(ricerca)
            If (index > -1) Then
                RichTextBox1.SelectedText = daSostituire
            End If
            ricerca = "<<4>>"
            daSostituire = rs2.Fields("Indirizzo").Value & " " & rs2.Fields("numerocivico").Value
            index = RichTextBox1.Find(ricerca)
            If (index > -1) Then
                RichTextBox1.SelectedText = daSostituire
            End If
            ricerca = "<<5>>"
            daSostituire = rs2.Fields("cap").Value & " " & rs2.Fields("citta").Value & " " & rs2.Fields("provincia").Value
            index = RichTextBox1.Find(ricerca)
            If (index > -1) Then
                RichTextBox1.SelectedText = daSostituire
            End If
            ricerca = "<<6>>"
            daSostituire = "Tel. " & rs2.Fields("telefono").Value
            index = RichTextBox1.Find(ricerca)
            If (index > -1) Then
                RichTextBox1.SelectedText = daSostituire
            End If
        End If
        rs2.Close()

        'LINES TABELLA

        Dim tabellaScadute As String = ""
        ' Header line: columns from index 4 up to and including the first one named IMPORTO, in
        ' any letter case, skipping N.RATA. Example: headers Data, N.Rata, Importo, Note at
        ' indexes 4 to 7 give "Data<TAB>Importo<TAB>".
        For index2 = 4 To myformpartitariogriglia.griglia.ColumnCount - 1
            If (myformpartitariogriglia.griglia.Columns(index2).HeaderText.ToUpper <> "N.RATA") Then
                tabellaScadute = tabellaScadute & myformpartitariogriglia.griglia.Columns(index2).HeaderText & vbTab
            End If
            If (myformpartitariogriglia.griglia.Columns(index2).HeaderText.ToUpper = "IMPORTO") Then Exit For
        Next
        tabellaScadute = tabellaScadute & vbCrLf

        ' Rows 0 to RowCount-6 are used, so the last five grid rows are left out. Example:
        ' RowCount 10 gives rows 0 to 4. Each row uses the same column filter as the header.
        For index3 As Integer = 0 To myformpartitariogriglia.griglia.RowCount - 6
            For index4 = 4 To myformpartitariogriglia.griglia.ColumnCount - 1
                If (myformpartitariogriglia.griglia.Columns(index4).HeaderText.ToUpper <> "N.RATA") Then
                    tabellaScadute = tabellaScadute & myformpartitariogriglia.griglia(index4, index3).Value & vbTab
                End If
                If (myformpartitariogriglia.griglia.Columns(index4).HeaderText.ToUpper = "IMPORTO") Then Exit For
            Next
            tabellaScadute = tabellaScadute & vbCrLf
        Next

        ' Every row already ends with vbCrLf, so these two add two empty lines before the total.
        tabellaScadute = tabellaScadute & vbCrLf
        tabellaScadute = tabellaScadute & vbCrLf
        ' riga totale
        For index4 = 4 To myformpartitariogriglia.griglia.ColumnCount - 1
            If (myformpartitariogriglia.griglia.Columns(index4).HeaderText.ToUpper <> "N.RATA") Then
                tabellaScadute = tabellaScadute & myformpartitariogriglia.griglia(index4, myformpartitariogriglia.griglia.RowCount - 1).Value & vbTab
            End If
            If (myformpartitariogriglia.griglia.Columns(index4).HeaderText.ToUpper = "IMPORTO") Then Exit For
        Next
        tabellaScadute = tabellaScadute & vbCrLf


        ' The whole table goes in as plain text. The tabs line up only as far as the template's
        ' tab stops allow.
        ricerca = "<<7>>"
        daSostituire = (tabellaScadute)
        index = RichTextBox1.Find(ricerca)
        If (index > -1) Then
            RichTextBox1.SelectedText = daSostituire
        End If

    End Sub

    Private Sub PrintDocument1_BeginPrint(sender As Object, e As Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Resetting here makes each new print job start from the first character, not from where
        ' the last job ended.
        checkPrint = 0
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' Print returns the offset of the first character that did not fit on this page. Pages
        ' continue until that offset reaches TextLength.
        checkPrint = RichTextBox1.Print(checkPrint, RichTextBox1.TextLength, e)
        If (checkPrint < RichTextBox1.TextLength) Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

    End Sub

    Private Sub btnPageSetup_Click(sender As Object, e As EventArgs) Handles btnPageSetup.Click
        Me.PageSetupDialog1.ShowDialog()
    End Sub


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Must run after InitializeComponent, because that call creates cmbstampanti.
        RiempiStampanti(cmbstampanti)
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    ''' <summary>
    ''' Prints the letter to PDF, asks for confirmation, emails the PDF to the customer and logs the
    ''' outcome through the DBWelvovik context.
    ''' </summary>
    Private Sub btn_invioemail_Click(sender As Object, e As EventArgs) Handles btn_invioemail.Click
        Using ctx = New Welvovik.Welvovik0.DBWelvovik

            Dim sCartellaPDF As String
            ' A documentipdf folder on the user's desktop, created if missing. The second check
            ' below finds it already there.
            sCartellaPDF = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\documentipdf"
            If Not Directory.Exists(sCartellaPDF) Then
                Directory.CreateDirectory(sCartellaPDF)
            End If
            Dim filename As String
            ' The name comes from Now.ToString, with "/", ":" and spaces replaced by "_" so it is
            ' a valid file name. It is precise to the second, so two runs in the same second give
            ' the same name.
            filename = "sollecito" & "_" & Now.ToString.Replace("/", "_").Replace(":", "_").Replace(" ", "_") & ".pdf"
            If Not Directory.Exists(sCartellaPDF) Then
                Directory.CreateDirectory(sCartellaPDF)
            End If
            ' If PdfcreatorModifyOpzion returns False, nothing is printed and the handler ends.
            If Not PdfcreatorModifyOpzion(sCartellaPDF, filename) Then
                Exit Sub
            End If
            ' PrinterName is not set here, so the job goes to whatever printer PrintDocument1
            ' currently holds: the default, or the last one chosen through btn_stampa.
            PrintDocument1.Print()
            'wait file creato
            Dim primo As Date = Now
            ' Busy-waits on the UI thread until PdfcreatorFileCreato reports the file or 10
            ' seconds pass, as measured by DateDiff in seconds.
            While Not PdfcreatorFileCreato(sCartellaPDF & "\" & filename) And (DateDiff(DateInterval.Second, primo, Now) < 10)
            End While

            ' The file's existence decides the outcome, not the reason the loop ended.
            If IO.File.Exists(sCartellaPDF & "\" & filename) Then

                Dim rs2 As New ADODB.Recordset
                rs2.Open("select * from clienti where codice=" & CdblX(myform.codcli.Text), Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                If (rs2.BOF) Then
                    MsgBox("Anagrafica non specificata", MsgBoxStyle.Information)
                    rs2.Close()
                    Exit Sub
                End If

                ' Answering No closes the recordset and cancels the send. The PDF stays in the
                ' folder.
                If (MsgBox("Inviare il sollecito di pagamento all'indirizzo email: " & rs2.Fields("indirizzoemail").Value.ToString & "?", MsgBoxStyle.Question + vbYesNo) = vbNo) Then
                    rs2.Close()
                    Exit Sub
                End If


                ' The SMTP settings are stored as JSON text in ParametriObj.MailCredenziali and
                ' deserialized for each send.
                Dim credenziali = Newtonsoft.Json.JsonConvert.DeserializeObject(Of MailCredenziali)(ParametriObj.MailCredenziali)
                Dim mailDati = New MailDati With {
                    .Mittente = credenziali.Mittente,
                    .Password = credenziali.Password,
                    .SmtpClient = credenziali.SmtpClient,
                    .Port = credenziali.Port,
                    .ToDest = CStr(rs2.Fields("indirizzoemail").Value),
                    .From = credenziali.From,
                    .Subject = "Sollecito di pagamento",
                    .Body = "",
                    .IsBodyHtml = True,
                    .EnableSsl = credenziali.EnableSsl
                                        }
                ' Closed only after ToDest has been copied out of the current row.
                rs2.Close()
                With mailDati
                    ' An HTML body: the Intestazione parameter in bold, a fixed message, then an
                    ' image referenced as cid:immagineID.
                    .Body &= "<b>" & Parametri.Fields("Intestazione").Value & "</b><br><br>Da una verifica contabile risultano fatture scadute non pagate, come da prospetto allegato.<br><br>Cordiali saluti"
                    .Body &= "<img src='cid:immagineID'/>"
                    .Attachments.Add(sCartellaPDF & "\" & filename)
                End With
                ' Returns a success flag and an error message. Both are logged below, whatever the
                ' result.
                Dim esitoInvio As (esito As Boolean, errorMessage As String) = InviaEmailConLibero(mailDati)
                Dim emailRegistrata As New EmailInviata()

                emailRegistrata.Data = Now
                emailRegistrata.CodCliente = CdblX(myform.codcli.Text)
                emailRegistrata.IndirizzoEmail = mailDati.ToDest
                emailRegistrata.Subject = mailDati.Subject
                emailRegistrata.Esito = esitoInvio.esito
                emailRegistrata.ErrorMessage = esitoInvio.errorMessage
                ' Each attempt is saved, with its date, customer code, address, subject, outcome
                ' and error text, before the result is shown to the user.
                ctx.EmailInviatas.AddOrUpdate(emailRegistrata)
                ctx.SaveChanges()
                If (esitoInvio.esito) Then
                    MsgBox("Email inviasta con successo", MsgBoxStyle.Information)
                Else
                    MsgBox("Errore nell'invio email", MsgBoxStyle.Critical)
                End If

            Else
                MsgBox("Errore nel creare file PDF", MsgBoxStyle.Critical)
            End If

        End Using
    End Sub

    ''' <summary>
    ''' Same PDF steps as the email handler, but the result is opened locally instead of sent.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim sCartellaPDF As String
        sCartellaPDF = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\documentipdf"
        If Not Directory.Exists(sCartellaPDF) Then
            Directory.CreateDirectory(sCartellaPDF)
        End If
        Dim filename As String
        filename = "sollecito" & "_" & Now.ToString.Replace("/", "_").Replace(":", "_").Replace(" ", "_") & ".pdf"
        If Not Directory.Exists(sCartellaPDF) Then
            Directory.CreateDirectory(sCartellaPDF)
        End If
        If Not PdfcreatorModifyOpzion(sCartellaPDF, filename) Then
            Exit Sub
        End If
        PrintDocument1.Print()
        'wait file creato
        Dim primo As Date = Now
        While Not PdfcreatorFileCreato(sCartellaPDF & "\" & filename) And (DateDiff(DateInterval.Second, primo, Now) < 10)
        End While
        If IO.File.Exists(sCartellaPDF & "\" & filename) Then
            ' Process.Start opens the PDF with the application associated with .pdf files.
            Process.Start(sCartellaPDF & "\" & filename)
        End If
    End Sub

End Class
