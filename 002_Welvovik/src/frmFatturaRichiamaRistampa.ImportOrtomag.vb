' Menu handlers for the invoice list form send a row's electronic-invoice XML by PEC email, open
' dialogs and folders, and import invoices from an Access-format archive. The import reads
' customers, invoice headers and detail lines from the archive through Connorto and writes them
' through the shared connection Conn. It runs in a fixed order: copy customers, delete matching
' destination invoices, then insert each header followed by its lines and VAT totals. The date and
' number filters come from the form's dalladata, alladata and numdoc boxes, and the grid is
' refreshed from page 0 at the end.
Imports System.Data.Entity.Infrastructure
Imports System.IO
Imports System.Security.Cryptography
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Net.Mail
Imports MySql.Data.MySqlClient
Imports Microsoft.Office.Interop.Excel
Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The mail settings come from ParametriObj.traccia_fe, which is deserialized into a TracciaFE
    ''' only when it is valid XML; otherwise a freshly constructed TracciaFE supplies the values.
    ''' </summary>
    Private Sub InviaPECAdSDIToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim username = "username"
        Dim password = "password"
        Dim smtpserver = "in.alice.it"
        Dim smtpserveraddress = "192.168.3.2"
        Dim ssl = False
        Dim smtpport = "25"


        Dim PECmittente = ""
        Dim PECdestinatario = ""

        Dim t As New FatturaElettronicaXML.TracciaFE
        If IsValidXML(ParametriObj.traccia_fe) Then
            t = DeserializeXMLtoObject(Of FatturaElettronicaXML.TracciaFE)(ParametriObj.traccia_fe)
        End If
        ' These assignments run whether or not the XML was valid, so the literal values set above
        ' are always replaced before sending.
        PECmittente = t.PEC_Cedente
        PECdestinatario = t.PEC_SDI
        username = t.NomeUtente_PEC_cedente
        password = t.Password_PEC_cedente
        smtpserveraddress = t.ServerSMTP_PEC_cedente
        smtpport = t.PortaSMTP_PEC_cedente

        ' Answering No returns before any message or SMTP object is created.
        If MsgBox("Inviare l'email a " & PECdestinatario & "?", vbQuestion + vbYesNo) = vbNo Then
            Exit Sub
        End If

        Dim audittrailflag = True


        Using message = New MailMessage()
        message.From = New MailAddress(PECmittente)
        message.To.Add(PECdestinatario)

        message.Subject = "Fattura elettrronica"
        message.Body = "Fattura elettrronica"
        message.IsBodyHtml = True

        ' The attachment is the electronic invoice generated for the current row (the file in its
        ' nomefilexml); a row without that file sends nothing.
        Dim pathRelativoAlFile = griglia.CurrentRow?.Cells("NomeFileXML").Value & ""
        If Not File.Exists(pathRelativoAlFile) Then MsgBox("Nessuna fattura disponibile", MsgBoxStyle.Information) : Exit Sub
        ' GetFullPath resolves a relative name against the process's current working directory;
        ' leaving through Exit Sub on the line above still disposes the message because it is
        ' inside Using.
        Dim percorsodelfile As String = IO.Path.GetFullPath(pathRelativoAlFile)
        message.Attachments.Add(New Attachment(percorsodelfile))


        Using smtp = New SmtpClient()

        smtp.UseDefaultCredentials = False
        smtp.Credentials = New NetworkCredential(username, password)
        smtp.EnableSsl = True

        ' smtpport is a string, and VB's implicit conversion turns it into the Integer port; a
        ' non-numeric value throws here, and with no Try the exception leaves the handler.
        smtp.Port = smtpport
        smtp.Host = smtpserveraddress
        ' Send blocks until the server accepts or rejects the message, so the confirmation box
        ' only appears after a successful send.
        smtp.Send(message)
        End Using
        End Using

        audittrailflag = False

        MsgBox("Invio completato", vbInformation)
    End Sub

    Private Sub FatturaElettronicaToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub ParametriFEToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly after the modal dialog returns.
        With New frmParametrifatturaelettronica
            .ShowDialog()
            .Dispose()
        End With
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs)
        ' The folder is opened in the shell only if it exists under kk_percorsoradice; otherwise
        ' nothing happens.
        Dim a = kk_percorsoradice & "\FatturaElettronicaXML\ultima"
        If Directory.Exists(a) Then
            Process.Start(a)
        End If
    End Sub

    ''' <summary>
    ''' The archive path must be non-empty and exist, or the handler returns silently before any
    ''' connection is opened.
    ''' </summary>
    Private Sub ImportOrtomagToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim rs As New ADODB.Recordset
        Dim rsclientidest As New ADODB.Recordset
        Dim rsfattureart As New ADODB.Recordset
        Dim rsfatture As New ADODB.Recordset
        Dim rsfattureorto As New ADODB.Recordset
        Dim rsfatturearti As New ADODB.Recordset
        Dim Connorto As New ADODB.Connection

        Dim mystringa = ""

        If Parametri.Fields("filearchivioortomag").Value = "" Then
            Exit Sub
        Else
            If Not File.Exists(Parametri.Fields("filearchivioortomag").Value) Then Exit Sub
        End If

        ' Text that is not a date is passed through pdata, and the result is tested again before
        ' it is used as a filter.
        If Not IsDate(dalladata.Text) Then dalladata.Text = pdata(dalladata.Text)

        If Not IsDate(alladata.Text) Then alladata.Text = pdata(alladata.Text)


        ' The ACE OLEDB provider opens the archive file named in Parametri with its database
        ' password.
        Connorto.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Parametri.Fields("filearchivioortomag").Value & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Persist Security Info=False;"
        Connorto.Open()
        Dim a As String = ""
        ' If the start date is still not a date, both bounds are set to the newest datadoc in the
        ' archive, limiting the import to that one day; an empty archive leaves both unchanged,
        ' and the date filters are then left out.
        If Not IsDate(dalladata.Text) Then


            a = ""
            a = a & "select top 1 * from fatturedati where true"
            a = a & " order by datadoc desc"
            rsfattureorto.Open(a, Connorto, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsfattureorto.BOF Then
                dalladata.Text = rsfattureorto.Fields("datadoc").Value
                alladata.Text = rsfattureorto.Fields("datadoc").Value
            End If
            rsfattureorto.Close()
        End If

        ' This selects archive customers that appear on at least one invoice matching the date and
        ' number filters, using Access datevalue on the text dates.
        a = ""
        a = a & "Select * from clienti"
        a = a & " where codice in ("
        a = a & "select codcliente from fatturedati where true"

        If IsDate(dalladata.Text) Then
            a = a & " and fatturedati.datadoc >= datevalue('" & dalladata.Text & "') "
        End If
        If IsDate(alladata.Text) Then
            a = a & " and fatturedati.datadoc <= datevalue('" & alladata.Text & "') "
        End If

        If numdoc.Text <> "" Then
            a = a & " and fatturedati.numdoc ='" & Replace(numdoc.Text, "'", "''") & "' "
        End If

        a = a & ")"

        rsfatture.Open(a, Connorto, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ProgressBar1.Value = 0
        ' With a static cursor RecordCount is known, and the +1 keeps Maximum above zero even when
        ' there are no records.
        ProgressBar1.Maximum = rsfatture.RecordCount + 1
        Try
            While Not rsfatture.EOF
                ProgressBar1.Value = ProgressBar1.Value + 1
                ' The destination customer is matched on codice; when none exists, the id returned
                ' by RecordVuotoMysql is used, and CopiaRecordMySql then copies the archive row
                ' into that id.
                rsclientidest.Open("Select * from clienti where codice=" & rsfatture.Fields("codice").Value, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                Dim codiceclienteDest As Long = 0
                If rsclientidest.BOF Then
                    codiceclienteDest = RecordVuotoMysql("clienti", Conn, "id", 0)
                Else
                    codiceclienteDest = rsclientidest.Fields("id").Value
                End If
                ' mystringa holds the row being processed so that the error box can name it.
                mystringa = rsfatture.Fields("ragione").Value & " " & rsfatture.Fields("ragione2").Value
                CopiaRecordMySql("clienti", "clienti", Connorto, "codice", rsfatture.Fields("codice").Value, codiceclienteDest, "id", Conn)
                rsclientidest.Close()
                rsfatture.MoveNext()
            End While
            rsfatture.Close()
            a = ""
            ' The matching destination headers are deleted before reinsertion, so importing the
            ' same range twice replaces headers instead of duplicating them; here str_to_date is
            ' used because this statement runs on Conn, not on the archive.
            a = a & "delete from fatturedati where true"
            If IsDate(dalladata.Text) Then
                a = a & " and fatturedati.datadoc >= " & str_to_date(dalladata.Text)
            End If
            If IsDate(alladata.Text) Then
                a = a & " and fatturedati.datadoc <= " & str_to_date(alladata.Text)
            End If

            If numdoc.Text <> "" Then
                ' Backslashes are doubled as well as quotes because the destination engine treats
                ' a backslash in a string literal as an escape.
                a = a & " and fatturedati.numdoc ='" & Replace(Replace(numdoc.Text, "\", "\\"), "'", "''") & "' "
            End If
            Conn.Execute(a)


            a = ""
            a = a & "Select * from fatturedati where true"

            If IsDate(dalladata.Text) Then
                a = a & " and fatturedati.datadoc >= datevalue('" & dalladata.Text & "') "
            End If
            If IsDate(alladata.Text) Then
                a = a & " and fatturedati.datadoc <= datevalue('" & alladata.Text & "') "
            End If

            If numdoc.Text <> "" Then
                a = a & " and fatturedati.numdoc ='" & Replace(numdoc.Text, "'", "''") & "' "
            End If

            rsfattureorto.Open(a, Connorto, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            Dim Conta As Integer
            Conta = 0

            ProgressBar1.Value = 0
            ProgressBar1.Maximum = rsfattureorto.RecordCount + 1

            ' The single-row query only provides an updatable recordset on which AddNew can add
            ' headers.
            rs.Open("Select * from fatturedati limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            While Not rsfattureorto.EOF
                ProgressBar1.Value = ProgressBar1.Value + 1
                Conta = Conta + 1
                mystringa = rsfattureorto.Fields("datadoc").Value & " " & rsfattureorto.Fields("numdoc").Value


                rs.AddNew()
                ' CopiaRecord copies the archive fields first, and the fixed values below
                ' overwrite any copied field of the same name.
                CopiaRecord(rsfattureorto, rs)
                rs.Fields("tipomovimento").Value = 0
                rs.Fields("dettaglioaprezziivaesclusa").Value = True
                rs.Fields("Causaletrasporto").Value = 1
                rs.Fields("tipodocumento").Value = "IMMEDIATA"
                If Parametri.Fields("giustificanumerifattura").Value Then
                    rs.Fields("nfattura_completo").Value = giust(rsfattureorto.Fields("numdoc").Value, "0", 7)
                Else
                    ' A one-character number gets a leading zero, so "5" becomes "05" while "12"
                    ' stays "12".
                    rs.Fields("nfattura_completo").Value = IIf(rsfattureorto.Fields("numdoc").Value.ToString.Length = 1, "0", "") & rsfattureorto.Fields("numdoc").Value
                End If
                rs.Fields("dizione").Value = rsfattureorto.Fields("dizione").Value
                rs.Fields("nettodapagare").Value = rsfattureorto.Fields("totaledoc").Value
                ' A dizione beginning with NOTA in any case gives document type TD04 (credit
                ' note); anything else gives TD01 (invoice).
                If rsfattureorto.Fields("dizione").Value.ToString.ToUpper Like "NOTA*" Then
                    rs.Fields("tipodocumentofe").Value = "TD04"
                Else
                    rs.Fields("tipodocumentofe").Value = "TD01"
                End If
                rs.Fields("idpagamento").Value = rsfattureorto.Fields("modpag").Value

                rs.Fields("totalefattura").Value = rsfattureorto.Fields("totaledoc").Value

                rs.Fields("causale_d").Value = "Vendita"


                rs.Update()

                Dim chiave As Long = 0
                ' The new header's key is read as the largest idnumber, which relies on the row
                ' just added having the highest id.
                chiave = PrimoCampoPrimoRecord("Select idnumber from fatturedati order by idnumber desc limit 1", Nothing)
                a = ""
                a = a & "Select * from fatturedett where true"
                a = a & " and idfattura= " & rsfattureorto.Fields("id").Value


                rsfattureart.Open(a, Connorto, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                Dim ContaIVA As Integer = 0
                ' Slot 0 is unused; slots 1 to ContaIVA hold each distinct VAT rate and the net
                ' total for it.
                Dim AliquotaIva(10) As Integer
                Dim Totali(10) As Decimal

                While Not rsfattureart.EOF
                    rsfatturearti.Open("Select * from fatturearticoli limit 1", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                    rsfatturearti.AddNew()
                    CopiaRecord(rsfattureart, rsfatturearti)
                    rsfatturearti.Fields("numrecdati").Value = chiave
                    rsfatturearti.Fields("um").Value = rsfattureart.Fields("um").Value
                    ' Field meanings are swapped on copy: archive peso becomes quantità, archive
                    ' quantità becomes quantita2, and archive totale becomes the unit price.
                    rsfatturearti.Fields("quantità").Value = rsfattureart.Fields("peso").Value
                    rsfatturearti.Fields("quantita2").Value = rsfattureart.Fields("quantità").Value
                    rsfatturearti.Fields("prezzo_unitario").Value = rsfattureart.Fields("totale").Value
                    rsfatturearti.Fields("aliquota").Value = rsfattureart.Fields("codiceiva").Value
                    rsfatturearti.Update()

                    Dim ImportoTotale As Decimal
                    ' The line amount is peso times totale; for example, 2.5 × 4.00 gives 10.00.
                    ImportoTotale = rsfattureart.Fields("peso").Value * rsfattureart.Fields("totale").Value
                    Dim i As Integer = 0
                    ' A rate already seen adds the amount to its slot and jumps past slot
                    ' creation; for rates 22, 4, 22 the result is slot 1 = 22 with two amounts and
                    ' slot 2 = 4.
                    For i = 1 To ContaIVA
                        If Nulloto0(rsfatturearti.Fields("aliquota").Value) = AliquotaIva(i) Then
                            Totali(i) += ImportoTotale
                            GoTo uscita
                        End If
                    Next
                    ContaIVA += 1
                    ' An eleventh distinct rate would index past the arrays and throw, which the
                    ' Catch below reports.
                    AliquotaIva(ContaIVA) = Nulloto0(rsfattureart.Fields("codiceiva").Value)
                    Totali(ContaIVA) = ImportoTotale


uscita:

                    rsfatturearti.Close()
                    rsfattureart.MoveNext()
                End While
                rsfattureart.Close()

                a = ""
                ' Only the first three rate slots are written; each part starts with a comma, and
                ' Substring(1) removes the first one. For example, Totali(1) = 100 at rate 22
                ' gives iva1 = 22.00 after Arrot rounding to a 0.01 step.
                If Totali(1) <> 0 Then
                    a += ",imponibile1=" & RValuta(Totali(1))
                    a += ",iva1=" & RValuta(Arrot((Totali(1) * AliquotaIva(1)) / 100, 0.01, 0))
                    a += ",aliquota1=" & AliquotaIva(1)
                End If

                If Totali(2) <> 0 Then
                    a += ",imponibile2=" & RValuta(Totali(2))
                    a += ",iva2=" & RValuta(Arrot((Totali(2) * AliquotaIva(2)) / 100, 0.01, 0))
                    a += ",aliquota2=" & AliquotaIva(2)
                End If

                If Totali(3) <> 0 Then
                    a += ",imponibile3=" & RValuta(Totali(3))
                    a += ",iva3=" & RValuta(Arrot((Totali(3) * AliquotaIva(3)) / 100, 0.01, 0))
                    a += ",aliquota3=" & AliquotaIva(3)
                End If

                ' When every total is zero, the string stays empty and no update is sent.
                If a <> "" Then
                    Conn.Execute("update fatturedati set " & a.Substring(1) & " where idnumber=" & chiave)
                End If

                rsfattureorto.MoveNext()
            End While
            rsfattureorto.Close()
            rs.Close()
            MsgBox(Conta & " fattura importate", vbInformation)
        Catch myerror As Exception
            MsgBox(myerror.Message & vbCrLf & mystringa, vbCritical)
            Cursor = Cursors.Default
            Exit Sub
        Finally
            ' Finally closes the archive connection on every path, including the Exit Sub in
            ' Catch.
            Connorto.Close()
        End Try
        ' After a successful import the grid is reloaded starting from the first page.
        CurrentPage = 0
        RiempiGriglia()
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs)
        ' The address is handed to the shell, which opens it with the system's default handler.
        Process.Start("https://fatturazioneelettronica.aruba.it")
    End Sub

    Private Sub ParametriToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub TabellaCodiciIvaToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' As with the other dialogs, the form is disposed after its modal display ends.
        With New frmCodiceIva
            .ShowDialog()
            .Dispose()
        End With
    End Sub

End Class
