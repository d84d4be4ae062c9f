' Provides the invoice-list form's actions for sending, exporting and publishing documents.
' Emailing reprints each selected document to PDF through the reprint handler, then reads the
' document and client IDs back out of the archived file name, sends the mail and logs every
' attempt through Entity Framework. Fatture in Cloud publishing reads a prepared JSON file,
' creates each invoice through the SDK and can forward it to SDI. The two XML exports build a
' dated folder tree under kk_percorsoradice, write one file per invoice and store each path in
' fatturedati. All of them share the form's ADODB connection Conn and the Parametri settings.
Imports Welvovik.Welvovik0
Imports System.Data.Entity.Migrations
Imports FatturaElettronicaXML
Imports Welvovik.FatturaElettronicaLocal
Imports FattureInCloudName

Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Works one document at a time. It sets idfattura, runs the reprint with flagDaCreaPDF raised
    ''' so the reprint leaves the PDF path in NomeFileArchivio, then parses that file name.
    ''' Underscore-separated part 5 is the client code and part 6 is the fatturedati idnumber, so
    ''' the name needs at least seven parts. Each pass reopens both recordsets, looks up the
    ''' document and the client, and sends only when the client's email passes both checks.
    ''' </summary>
    Private Sub ToolStripMenuItem15_Click(sender As System.Object, e As System.EventArgs)
        Using db As New DBWelvovik
            Dim rsLog As New ADODB.Recordset
            Dim rs As New ADODB.Recordset

            ' Estrae la configurazione dalla tabella Parametri
            Dim credenziali As MailCredenziali = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Welvovik0.MailCredenziali)(ParametriObj.MailCredenziali)

            If MsgBox("Inviare i documenti selezionati via Email?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Return

            Dim contaDocumenti As Integer = 0
            Dim contaInviate As Integer = 0
            ' The IDs are taken from the first cell of each selected row and copied into a list
            ' before any reprint runs.
            Dim listaCodiceFattura As New List(Of Integer)

            For riga As Integer = 0 To griglia.SelectedRows.Count - 1
                listaCodiceFattura.Add(griglia.SelectedRows(riga).Cells(0).Value)
            Next

            For riga As Integer = 0 To listaCodiceFattura.Count - 1
                contaDocumenti += 1
                idfattura.Text = listaCodiceFattura(riga)
                ' Lets the form repaint the new idfattura value before the reprint starts.
                Application.DoEvents()
                ' Cleared first so the name parsed below can only come from this reprint and never
                ' from the previous document.
                NomeFileArchivio = ""
                flagDaCreaPDF = True
                btn_ristampa_Click(sender, e)
                flagDaCreaPDF = False
                Dim zz = System.IO.Path.GetFileNameWithoutExtension(NomeFileArchivio)
                Dim documento = zz.Split("_"c)
                Dim idnumber As Integer = CdblX(documento(6))
                Dim codicecliente As Integer = CdblX(documento(5))
                ' rs holds the fatturedati row for the subject and body, and rsLog holds the
                ' clienti row that gives the recipient address.
                rs.Open("Select * from fatturedati where idnumber=" & idnumber, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                rsLog.Open("Select * from clienti where codice=" & codicecliente, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                ' BOF on a freshly opened recordset means no row matched. A missing document or
                ' client skips the send, but the document still counts in contaDocumenti.
                If Not rsLog.BOF And Not rs.BOF Then
                    ' A blank address or one rejected by EmailAddressCheck produces no mail and no
                    ' EmailInviata row.
                    If rsLog.Fields("indirizzoemail").Value.ToString.Trim() <> "" And EmailAddressCheck(rsLog.Fields("indirizzoemail").Value) Then
                        Dim datiInvioEmail As MailDati = New MailDati()
                        datiInvioEmail.Mittente = credenziali.Mittente
                        datiInvioEmail.Password = credenziali.Password
                        datiInvioEmail.SmtpClient = credenziali.SmtpClient
                        datiInvioEmail.Port = credenziali.Port
                        datiInvioEmail.ToDest = rsLog.Fields("indirizzoemail").Value
                        datiInvioEmail.From = credenziali.From


                        datiInvioEmail.Subject = rs.Fields("dizione").Value & " n. " & rs.Fields("nfattura_completo").Value & " del " & rs.Fields("datadoc").Value
                        datiInvioEmail.IsBodyHtml = True

                        datiInvioEmail.Body = ""
                        ' The body is HTML. It has the company header from Parametri, then a line
                        ' naming the document type, number and date also used in the subject.
                        datiInvioEmail.Body &= "Ditta <br>" & Parametri.Fields("ragionesoc").Value & "<br>" & Parametri.Fields("indirizzo").Value & "<br>" & Parametri.Fields("cap").Value & " " & Parametri.Fields("città").Value & " " & Parametri.Fields("provincia").Value & "<br>" & " <br></br>" & "In allegato, " & rs.Fields("dizione").Value & " n. " & rs.Fields("nfattura_completo").Value & " del " & rs.Fields("datadoc").Value & "<br><br>Cordiali saluti</br></br>"

                        datiInvioEmail.Attachments = New List(Of String)

                        datiInvioEmail.Attachments.Add(NomeFileArchivio)
                        ' Each configured image is both attached and referenced inline. Its cid is
                        ' the file name without extension, so an image file named logo.png is
                        ' referenced as cid:logo.
                        For Each imgPath As String In credenziali.Images
                            datiInvioEmail.Body &= "<img src='cid:" & System.IO.Path.GetFileNameWithoutExtension(imgPath) & "'/>"
                            datiInvioEmail.Attachments.Add(imgPath)
                        Next

                        ' Item1 of the result is the success flag and Item2 the error text. Both
                        ' are stored in the log row, so failed attempts are recorded too.
                        Dim Esito = Funzioni.InviaEmailConLibero(datiInvioEmail)
                        Dim esitoSql As New EmailInviata With
                            {
                                .Data = Now(),
                                .CodCliente = codicecliente,
                                .IndirizzoEmail = datiInvioEmail.ToDest,
                                .Subject = datiInvioEmail.Subject,
                                .Esito = Esito.Item1,
                                .ErrorMessage = Esito.Item2
                            }
                        db.EmailInviatas.AddOrUpdate({esitoSql})
                        ' Saved per document, so the log keeps the attempts already made even if a
                        ' later document stops the loop.
                        db.SaveChanges()
                        If Esito.Item1 = True Then
                            contaInviate += 1
                        End If
                    End If

                End If
                ' Both recordsets are closed on every pass, because Open is called on the same
                ' objects again in the next iteration.
                rsLog.Close()
                rs.Close()
            Next
            MsgBox("Operazione completata. Numero " & contaInviate & " e-mail inviate su " & contaDocumenti & " documenti", MsgBoxStyle.Information)
        End Using
    End Sub


    ''' <summary>
    ''' Sends invoices prepared in JsonFattureInCloud.txt, read from the application folder. The
    ''' user-companies call uses the API key from ParametriObj, while document creation uses the
    ''' token and company ID stored in the JSON file itself.
    ''' </summary>
    Private Sub ToolStripMenuItem16_Click(sender As System.Object, e As System.EventArgs)
        'Invio le fatture generate al sito fattureincloud usando Client API REST

        Dim flagRiguardoInvioSDI As Boolean = True

        Dim jsonString = System.IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\FattureInCloud\JsonFattureInCloud.txt")
        Dim fattureJson As Welvovik.FattureInCloud.FattureInCloud = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Welvovik.FattureInCloud.FattureInCloud)(jsonString)

        If MsgBox("Trovate n. " & fattureJson.Invoices.Count & " fatture da inviare. Continuare?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            Dim chiamataManualeEsito As Boolean = True
            Dim config = New It.FattureInCloud.Sdk.Client.Configuration()
            config.BasePath = My.Settings.UrlFattureInCloudApi
            'I token non scadono https://github.com/fattureincloud/fattureincloud-csharp-sdk/blob/master/README.md#authentication
            config.AccessToken = ParametriObj.fattureincloud_api_key

            Dim api_userObj = New It.FattureInCloud.Sdk.Api.UserApi(config)


            ' The call only writes the first company ID to the console. An ApiException here is
            ' written to the console and does not stop the run.
            Try
                Dim result_user = api_userObj.ListUserCompanies()
                Console.Write(result_user.Data.Companies(0).Id)
            Catch ex As It.FattureInCloud.Sdk.Client.ApiException
                Console.Write("Exception when calling UserApi.ListUserCompanies: " + ex.Message)
                Console.Write("Status Code: " + ex.ErrorCode.ToString())
                Console.Write(ex.StackTrace)
            End Try

            Dim vatTipi = Lista.Vat_types(ParametriObj.fattureincloud_api_key, ParametriObj.fattureincloud_api_uid)

            Dim config2 = New It.FattureInCloud.Sdk.Client.Configuration()
            config2.BasePath = My.Settings.UrlFattureInCloudApi
            config2.AccessToken = fattureJson.Token
            Dim api_IssuedDocuments_Obj = New It.FattureInCloud.Sdk.Api.IssuedDocumentsApi(config2)
            Dim companyId As Integer = fattureJson.CompanyID
            Me.Cursor = Cursors.WaitCursor

            ' Each invoice is created on its own. If the JSON InvioSDI flag is set, the new
            ' document's returned ID is then passed to Lista.InvioFatturaElettronica. A failed SDI
            ' send only shows a message, and the loop moves on.
            For Each invoice In fattureJson.Invoices
                Dim body As New It.FattureInCloud.Sdk.Model.CreateIssuedDocumentRequest(invoice, New It.FattureInCloud.Sdk.Model.IssuedDocumentOptions(True))
                Try
                    Dim apiResponse = api_IssuedDocuments_Obj.CreateIssuedDocument(fattureJson.CompanyID, body)
                    Dim id As Integer = apiResponse.Data.Id
                    If fattureJson.InvioSDI Then
                        If Not Lista.InvioFatturaElettronica(fattureJson.Token, fattureJson.CompanyID, id) Then
                            MsgBox("Arrore nell'invio allo SDI della fattura " & invoice.Numeration.ToString())
                        End If

                        Console.WriteLine(apiResponse)
                    End If

                Catch ex As It.FattureInCloud.Sdk.Client.ApiException
                    Dim msg As String = ex.Message

                    ' The API error text may carry a JSON body after its first "{". Only its
                    ' error.message is shown, or the whole text when that field is missing.
                    ' The loop then goes on with the next invoice.
                    Dim start As Integer = msg.IndexOf("{"c)
                    ' If no "{" is present, or the JSON has no error.message, the raw exception
                    ' text is shown instead.
                    If start >= 0 Then
                        ' Estrae la parte JSON
                        Dim jsonPart As String = msg.Substring(start)

                        ' Usa Newtonsoft.Json per leggere il contenuto
                        Dim obj As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(jsonPart)
                        Dim messaggioErrore As String = obj("error")?("message")?.ToString()
                        If messaggioErrore IsNot Nothing Then
                            MsgBox(messaggioErrore, MsgBoxStyle.Critical)
                        Else
                            MsgBox(msg, MsgBoxStyle.Critical)
                        End If
                    Else
                        MsgBox(msg, MsgBoxStyle.Critical)
                    End If
                End Try
            Next

            ' The wait cursor set before the loop is restored only here, after every invoice has
            ' been tried.
            Me.Cursor = Cursors.Default
            MsgBox("Operazione completata", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub ToolStripMenuItem17_Click(sender As System.Object, e As System.EventArgs)
        ' Runs the same Fatture in Cloud send as ToolStripMenuItem16.
        ToolStripMenuItem16_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Exports the selected documents as XML. Documents come from PopolaFatturasObjext using the
    ''' sender's tag, where "massiva" means a bulk run. Any error from Controllo aborts before a
    ''' folder or file is created. Otherwise CreaXMLs fills each document's XML, one file is written
    ''' per document, and the file path is stored in fatturedati.
    ''' </summary>
    Private Sub ToolStripMenuItem17_Click_1(sender As System.Object, e As System.EventArgs)
        Dim fattura As New FatturaElettronicaXML.FatturaElettronicaMia
        Dim fatturaControlli As New FatturaElettronicaLocal.FatturaElettronicaUtility
        ' When e-invoicing is not enabled, the Welvovik cell of the grid's first row is blanked
        ' before the export.
        If Not Welvovik.FatturaElettronicaAbilitata Then griglia.Rows(0).Cells("Welvovik").Value = ""

        Dim dalladata As String = Me.dalladata.Text
        Dim alladata As String = Me.alladata.Text

        fattura.Fatturas = PopolaFatturasObjext(sender.tag)

        Dim Lista = fattura.Controllo()
        If Lista.Count > 0 Then
            fatturaControlli.VisualizzaErrori(Lista)
            Exit Sub
        End If


        Dim percorso As String = kk_percorsoradice & "\" & "FatturaElettronicaXML"

        If Not System.IO.Directory.Exists(percorso) Then
            System.IO.Directory.CreateDirectory(percorso)
        End If

        Dim datasist = DateAndTime.Today.ToShortDateString

        ' The folder date comes from the "to" date, or today when that is not a date. For a short
        ' date dd/MM/yyyy, Substring(3) gives MM/yyyy, so the tree is year\MM-yyyy\dd-MM-yyyy. This
        ' relies on a two-digit day first.
        If IsDate(alladata) Then datasist = Format(CDate(alladata), "d")

        percorso = percorso & "\" & CDate(datasist).Year
        If Not System.IO.Directory.Exists(percorso) Then
            System.IO.Directory.CreateDirectory(percorso)
        End If
        percorso = percorso & "\" & datasist.Substring(3).Replace("/", "-")
        If Not System.IO.Directory.Exists(percorso) Then
            System.IO.Directory.CreateDirectory(percorso)
        End If
        percorso = percorso & "\" & datasist.Replace("/", "-")
        ' The "_S" suffix keeps single or client-filtered exports apart from a bulk run over all
        ' clients. It is added when the tag is not "massiva" or when idcliente holds a non-zero
        ' value.
        If sender.tag <> "massiva" Or CdblX(Me.idcliente.Text) <> 0 Then
            percorso = percorso & "_S"
        End If
        If Not System.IO.Directory.Exists(percorso) Then
            System.IO.Directory.CreateDirectory(percorso)
        End If
        ' Only a bulk run checks for existing files. The question defaults to No, and answering No
        ' opens the folder and stops before anything is written.
        If sender.tag = "massiva" Then
            Dim fileList As Integer = New System.IO.DirectoryInfo(percorso).GetFiles().Length

            If fileList > 0 Then
                If MsgBox("Attenzione, la cartella '" & datasist.Replace("/", "-") & "' contiene già dei file. Continuare?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                    If System.IO.Directory.Exists(percorso) Then
                        Process.Start(percorso)
                    End If
                    Exit Sub
                End If
            End If
        End If

        ' Must run before the loop, because the loop writes each document's XML property as filled
        ' here.
        fattura.CreaXMLs()


        Dim nomefile As String

        Dim fattureincloud As New FattureInCloudName.FattureInCloudClass(Parametri.Fields("fattureincloud_api_key").Value, CdblX(Parametri.Fields("fattureincloud_api_uid").Value), Parametri.Fields("fattureincloud_Invio").Value)

        Dim invoices As New List(Of FattureInCloudName.Invoice)

        ProgressBar1.Value = 0
        ProgressBar1.Maximum = fattura.Fatturas.Count
        For Each fatt In fattura.Fatturas
            ' The file name is IT plus the VAT number from Parametri, an underscore, and
            ' ProgressivoInvio passed through giust with "0" and 5, then ".xml".
            nomefile = percorso & "\" & "IT" & Parametri.Fields("partitaiva").Value & "_" & giust(fatt.ProgressivoInvio, "0", 5) & ".xml"
            ' Each document's Invoice is collected and later assigned to the FattureInCloudClass
            ' object built from the Parametri API settings.
            invoices.Add(fatt.Invoice)
            System.IO.File.WriteAllText(nomefile, fatt.XML)

            ' Rp is applied to the path before it is placed in the SQL text, and the row is
            ' matched by the document's ID.
            Conn.Execute("update fatturedati set nomefilexml='" & Rp(nomefile) & "' where idnumber=" & fatt.ID)
            ProgressBar1.Value += 1
        Next

        fattureincloud.Invoices = invoices
        Dim numeroFatture As Integer = fattureincloud.ContaFatture

        ' Rebuilds the same year, month and day path as a relative text for the completion
        ' message, including the same "_S" rule.
        Dim info As String = "FatturazioneElettronicaXML" & "\" & CDate(datasist).Year
        info = info & "\" & datasist.Substring(3).Replace("/", "-")
        info = info & "\" & datasist.Replace("/", "-")
        If sender.tag <> "massiva" Or CdblX(Me.idcliente.Text) <> 0 Then
            info = info & "_S"
        End If
        MsgBox("Operazione completata. Fattura elettronica generata e salvata su " & info, MsgBoxStyle.Information)
    End Sub

    ''' <summary>
    ''' Uses the same checks, folder tree, bulk-run prompt and file naming as
    ''' ToolStripMenuItem17_Click_1. Each document, however, is passed through the
    ''' FatturaElettronicaGit utility, which yields both an XML file and an HTML file with the same
    ''' base name.
    ''' </summary>
    Private Sub ToolStripMenuItem18_Click(sender As System.Object, e As System.EventArgs)
        Dim fattura As New FatturaElettronicaXML.FatturaElettronicaMia
        Dim fatturaControlli As New FatturaElettronicaLocal.FatturaElettronicaUtility
        Dim utility As New FatturaElettronicaGit.FatturaElettronicaGit
        If Not Welvovik.FatturaElettronicaAbilitata Then griglia.Rows(0).Cells("Welvovik").Value = ""

        Dim dalladata As String = Me.dalladata.Text
        Dim alladata As String = Me.alladata.Text

        fattura.Fatturas = PopolaFatturasObjext(sender.tag)

        Dim Lista = fattura.Controllo()
        If Lista.Count > 0 Then
            fatturaControlli.VisualizzaErrori(Lista)
            Exit Sub
        End If


        Dim percorso As String = kk_percorsoradice & "\" & "FatturaElettronicaXML"

        If Not System.IO.Directory.Exists(percorso) Then
            System.IO.Directory.CreateDirectory(percorso)
        End If

        Dim datasist = DateAndTime.Today.ToShortDateString

        If IsDate(alladata) Then datasist = Format(CDate(alladata), "d")

        percorso = percorso & "\" & CDate(datasist).Year
        If Not System.IO.Directory.Exists(percorso) Then
            System.IO.Directory.CreateDirectory(percorso)
        End If
        percorso = percorso & "\" & datasist.Substring(3).Replace("/", "-")
        If Not System.IO.Directory.Exists(percorso) Then
            System.IO.Directory.CreateDirectory(percorso)
        End If
        percorso = percorso & "\" & datasist.Replace("/", "-")
        If sender.tag <> "massiva" Or CdblX(Me.idcliente.Text) <> 0 Then
            percorso = percorso & "_S"
        End If
        If Not System.IO.Directory.Exists(percorso) Then
            System.IO.Directory.CreateDirectory(percorso)
        End If
        If sender.tag = "massiva" Then

            Dim fileList As Integer = New System.IO.DirectoryInfo(percorso).GetFiles().Length
            If fileList > 0 Then
                If MsgBox("Attenzione, la cartella '" & datasist.Replace("/", "-") & "' contiene già dei file. Continuare?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                    If System.IO.Directory.Exists(percorso) Then
                        Process.Start(percorso)
                    End If
                    Exit Sub
                End If
            End If

        End If

        Dim nomearticolo As String

        ProgressBar1.Value = 0
        ProgressBar1.Maximum = fattura.Fatturas.Count

        Dim intestazione As String
        For Each fatt In fattura.Fatturas

            intestazione = percorso & "\" & "IT" & Parametri.Fields("partitaiva").Value & "_" & giust(fatt.ProgressivoInvio, "0", 5)

            nomearticolo = intestazione & ".xml"

            ' CreaXMLGit and WriteHTML take no arguments, so both work from what this call left in
            ' the shared utility instance. The fill must therefore come first for every document.
            utility.RiempiFatturaOrdinariaGit(fatt)


            Dim xmlg As String = utility.CreaXMLGit()
            System.IO.File.WriteAllText(nomearticolo, xmlg)

            Dim htmlg As String = utility.WriteHTML()
            Dim nomeh As String
            ' The HTML copy sits next to the XML file, with only the extension changed.
            nomeh = percorso & "\" & System.IO.Path.GetFileNameWithoutExtension(nomearticolo) & ".html"
            System.IO.File.WriteAllText(nomeh, htmlg)

            ' Only the XML path is stored in fatturedati; the HTML path is not recorded.
            Conn.Execute("update fatturedati set nomefilexml='" & Rp(nomearticolo) & "' where idnumber=" & fatt.ID)
            ProgressBar1.Value += 1
        Next

        Dim info As String = "FatturazioneElettronicaXML" & "\" & CDate(datasist).Year
        info = info & "\" & datasist.Substring(3).Replace("/", "-")
        info = info & "\" & datasist.Replace("/", "-")
        If sender.tag <> "massiva" Or CdblX(Me.idcliente.Text) <> 0 Then
            info = info & "_S"
        End If
        MsgBox("Operazione completata. Fattura elettronica generata e salvata su " & info, MsgBoxStyle.Information)
    End Sub

    Private Sub LeggiFatturaElettronicToolStripMenuItem_Click_1(sender As System.Object, e As System.EventArgs)

    End Sub


    Private Sub ModificaDocumentiDiCaricoB_Click(sender As System.Object, e As System.EventArgs)

        ' The menu item's checked state is flipped and then saved under ScriviValoredefault, keyed
        ' by IdentificativoPc, so the choice is kept per workstation.
        ModificaDocumentiDiCaricoB.Checked = Not ModificaDocumentiDiCaricoB.Checked
        ScriviValoredefault("ModificaDocumentiDiCaricoB", ModificaDocumentiDiCaricoB.Checked, IdentificativoPc)
    End Sub


    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs)

    End Sub
End Class
