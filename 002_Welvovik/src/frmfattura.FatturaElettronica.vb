' Event handlers for the invoice form's electronic-invoice and printing features: PDF output or
' preview, picking the document type, withholding and stamp-duty amounts, the attached file,
' lookups from the customer record and an XML/HTML preview of the electronic invoice. The handlers
' share the form's controls and the module-level state `Conn`, `Parametri`, `FlagProvenienza`,
' `NomeFilePDFPubblico` and `NomeFileArchivio`. Several handlers only change a value and then call
' `calcoli` (sometimes after `calcoliiniziali`) so the totals follow. Data access mixes ADODB
' recordsets over `Conn` with an Entity Framework context (`Welvovik0.DBWelvovik`) that is created
' and disposed inside each handler.
Imports System.Data.OleDb
Imports Twilio
Imports Twilio.Clients
Imports Twilio.Rest.Api.V2010.Account
Imports Twilio.Types

Imports System.Data.SqlClient
Imports System.Web
Imports ADODB
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.Reporting.WinForms
Imports System.Data.Entity
Imports FatturaElettronica.Extensions

Partial Public Class frmfattura
    Inherits System.Windows.Forms.Form

    Private Sub Prezziinbolla_CheckedChanged(sender As Object, e As EventArgs)
        Exit Sub
    End Sub




    ''' <summary>
    ''' Validates the input, picks a target path, generates the PDF and, in preview mode, opens it.
    ''' The path must be stored in `NomeFilePDFPubblico` before `creafatturapdfsharp` runs, because
    ''' the code afterwards waits for and opens a file at that same path.
    ''' </summary>
    Public Sub btn_pdfanteprima_Click(sender As Object, e As EventArgs) Handles btn_pdfanteprima.Click

        Dim rs As New ADODB.Recordset
        If Not ControlloDatiInput() Then Exit Sub
        If flagDaCreaPDF Then
            If Not IO.Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\Fatturapdf") Then IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\Fatturapdf")
            ' Builds a year_month_day fragment from the invoice date for the file name; each part
            ' comes from a separate `CDate` conversion of `datafattura.Text`.
            Dim mydata As String = CDate(datafattura.Text).Year & "_" & giust(CDate(datafattura.Text).Month, "0,", 2) & "_" & giust(CDate(datafattura.Text).Day, "0", 2)
            ' The name joins the date fragment with the invoice number, `lettera` with slashes
            ' removed so it cannot add subfolders, the customer id and the reprint id, each passed
            ' through `giust` with width 8. It then adds `Now.Second * 1000 + Now.Millisecond` so
            ' repeated runs get different names; for example, second 12 and millisecond 345 give
            ' 12345, and the value stays in 0 to 59999.
            NomeFilePDFPubblico = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) & "\Fatturapdf\" & "Documento_" & mydata & "_" & giust(CdblX(Nfattura.Text), "0", 8) & lettera.Text.Replace("/", "").Replace("\", "") & "_" & giust(idcliente.Text, "0", 8) & "_" & giust(idfatturaDaRistampa.Text, "0", 8) & "_" & (Now.Second * 1000 + Now.Millisecond) & "_X" & ".pdf"
        Else
            ' In preview mode the PDF goes to a "pdf" folder under the user's temp path, named by
            ' `adessorovescio`, instead of the desktop folder.
            If Not IO.Directory.Exists(IO.Path.GetTempPath() & "pdf") Then IO.Directory.CreateDirectory(IO.Path.GetTempPath() & "pdf")
            Dim nomerandom As String = IO.Path.GetTempPath() & "pdf\" & adessorovescio() & ".pdf"
            NomeFilePDFPubblico = nomerandom
        End If

        creafatturapdfsharp()

        ' Both modes record the generated path as the archive file name as well.
        NomeFileArchivio = NomeFilePDFPubblico
        If Not flagDaCreaPDF Then
            ' Polls in a tight loop until the file exists or `DateDiff` reports 10 second
            ' boundaries crossed, so the wait is close to 10 seconds but not exact.
            Dim mydtmsq As DateTime = Now
            Do While Not IO.File.Exists(NomeFilePDFPubblico) And DateDiff(DateInterval.Second, mydtmsq, Now) < 10
            Loop


            ' Opens the PDF with the shell's associated program only if it appeared within the
            ' wait; otherwise nothing is shown.
            If IO.File.Exists(NomeFilePDFPubblico) Then Process.Start(NomeFilePDFPubblico)
        End If

    End Sub

    ''' <summary>
    ''' Switching between prices with or without VAT reruns `calcoliiniziali` first and then
    ''' `calcoli`.
    ''' </summary>
    Private Sub dettaglioaprezziivaesclusa_CheckedChanged(sender As Object, e As EventArgs) Handles dettaglioaprezziivaesclusa.CheckedChanged
        calcoliiniziali()
        calcoli()
    End Sub
    Private Sub TabPage5_Click(sender As Object, e As EventArgs)

    End Sub


    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs)
        ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub Button5_Click_1(sender As Object, e As EventArgs) Handles Button5.Click
        Dim f As New frmpagamento
        f.ShowDialog()
        f.Dispose()
    End Sub

    Private Sub grigliatipodocumento_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles grigliatipodocumento.ColumnWidthChanged

        ' Stores the new column widths of the document-type grid via `ScriviLarghezzaColonne`.
        ScriviLarghezzaColonne(grigliatipodocumento)
    End Sub

    ''' <summary>
    ''' Copies the selected row's "codice" into `tipodocumentofe`, whose `TextChanged` handler in
    ''' turn reselects the matching row, so the grid and the text box stay in step in both
    ''' directions.
    ''' </summary>
    Private Sub grigliatipodocumento_SelectionChanged(sender As Object, e As EventArgs) Handles grigliatipodocumento.SelectionChanged
        If Not IsNothing(grigliatipodocumento.CurrentRow) Then
            tipodocumentofe.Text = grigliatipodocumento.CurrentRow.Cells("codice").Value
        End If
    End Sub

    ''' <summary>
    ''' Sets the document heading (`dizione`) from the chosen document type and highlights the
    ''' matching grid row.
    ''' </summary>
    Private Sub tipodocumentofe_TextChanged(sender As Object, e As EventArgs) Handles tipodocumentofe.TextChanged
        Dim rs As New ADODB.Recordset

        ' For invoices the heading comes from the `fe_tipodocumento` description; single quotes in
        ' the code are doubled so they stay inside the SQL literal.
        If FlagProvenienza = "DIFFERITA" Or FlagProvenienza = "IMMEDIATA" Then dizione.Text = PrimoCampoPrimoRecord("Select descrizione from fe_tipodocumento where codice='" & CStr(sender.text).Replace("'", "''") & "'", Nothing)
        ' For type TD01 the looked-up description is replaced: "Fattura", or the `dizimm`/`dizdif`
        ' parameter when it is not blank, depending on immediate or deferred invoicing.
        If sender.text = "TD01" Then
            Dim arsprogr As New ADODB.Recordset
            arsprogr.Open("select * from Progressivi1 WHERE TIPO='" & FlagProvenienza & "' and (magazzino=0 or magazzino=" & MagazzinoMain & ") order by priorita desc,lettera", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If FlagProvenienza = "DIFFERITA" Or FlagProvenienza = "IMMEDIATA" Then
                dizione.Text = "Fattura"
                If FlagProvenienza = "IMMEDIATA" Then
                    If Parametri!dizimm.Value.ToString.Trim <> "" Then dizione.Text = Parametri!dizimm.Value
                End If
                If FlagProvenienza = "DIFFERITA" Then
                    If Parametri!dizdif.Value.ToString.Trim <> "" Then dizione.Text = Parametri!dizdif.Value
                End If
            End If
            arsprogr.Close()
            ' The DDT heading, or the `dizddt` parameter when it is not blank, applies only when
            ' the type is TD01 and the form was opened for a DDT.
            If FlagProvenienza = "DDT" Then
                dizione.Text = "DDT"
                If Parametri!dizddt.Value.ToString.Trim <> "" Then dizione.Text = Parametri!dizddt.Value
            End If
        End If

        ' Every row whose code equals the text is selected in turn, so with duplicate codes the
        ' last match remains current; with no match the selection is left as it was.
        For Each r As DataGridViewRow In grigliatipodocumento.Rows
            If tipodocumentofe.Text = r.Cells("codice").Value Then
                grigliatipodocumento.ClearSelection()
                grigliatipodocumento.CurrentCell = r.Cells(1)
                r.Selected = True
            End If
        Next
    End Sub

    Private Sub TestoG1_TextChanged(sender As Object, e As EventArgs)

        ' Withholding amount = taxable amount of the last VAT grid row × base percentage / 100 ×
        ' rate / 100; for example, 1000 taxable, 50% base and 20% rate give 1000 × 0.5 × 0.2 =
        ' 100. With an empty VAT grid the row index is -1 and the lookup throws.
        importoritenuta.Text = CdblX(grigliaiva.Rows(grigliaiva.RowCount - 1).Cells("imponibile").Value) * CdblX(baseimponibileritenutaPERC.Text) / 100 * CdblX(aliquotaritenuta.Text) / 100

        ' Same formula for the second withholding, using its own base percentage and rate fields.
        importoritenuta1.Text = CdblX(grigliaiva.Rows(grigliaiva.RowCount - 1).Cells("imponibile").Value) * CdblX(baseimponibileritenutaPERC1.Text) / 100 * CdblX(aliquotaritenuta1.Text) / 100

        calcoli()
    End Sub


    Private Sub aliquotaritenuta_TextChanged(sender As Object, e As EventArgs)

        ' Recomputes both withholding amounts with the same formula as `TestoG1_TextChanged`
        ' before refreshing the totals.
        importoritenuta.Text = CdblX(grigliaiva.Rows(grigliaiva.RowCount - 1).Cells("imponibile").Value) * CdblX(baseimponibileritenutaPERC.Text) / 100 * CdblX(aliquotaritenuta.Text) / 100

        importoritenuta1.Text = CdblX(grigliaiva.Rows(grigliaiva.RowCount - 1).Cells("imponibile").Value) * CdblX(baseimponibileritenutaPERC1.Text) / 100 * CdblX(aliquotaritenuta1.Text) / 100
        calcoli()
    End Sub

    Private Sub impostadibollo_TextChanged(sender As Object, e As EventArgs) Handles impostadibollo.TextChanged

        ' A change in stamp duty only requires the totals to be recomputed.
        calcoli()


    End Sub

    ''' <summary>
    ''' Lets the user pick a file to attach to the XML; the chosen path is written into
    ''' `filedaallegarealXml` before any check, and a cancelled dialog leaves an empty name and
    ''' exits.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        filedaallegarealXml.Text = OpenFileDialog1.FileName


        Dim fileName As String
        fileName = filedaallegarealXml.Text
        If fileName = "" Then Exit Sub
        Dim fileInfo As System.IO.FileInfo
        fileInfo = New System.IO.FileInfo(fileName)

        If fileInfo.Exists Then
            Dim fileSize As Long
            fileSize = fileInfo.Length
            ' The limit is 5,000,000 bytes (decimal megabytes), so a file of 5,000,001 bytes
            ' triggers the warning.
            If fileSize > 5000000 Then
                MsgBox("File oltre il limite di 5MB", MsgBoxStyle.Critical)
                Exit Sub
            End If
        Else
            Exit Sub
        End If

    End Sub

    Private Sub baseimponibileritenuta_TextChanged(sender As Object, e As EventArgs)
        calcoli()
    End Sub

    Private Sub aliquotaritenuta_TextChanged_1(sender As Object, e As EventArgs) Handles aliquotaritenuta.TextChanged
        calcoli()
    End Sub

    Private Sub baseimponibileritenutaPERC_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub importoritenuta_TextChanged(sender As Object, e As EventArgs) Handles importoritenuta.TextChanged
        calcoli()
    End Sub

    ''' <summary>
    ''' F2 offers the current customer's stored CIG code through `TabellaTestoMultiriga`; when no
    ''' customer row matches, the recordset is at BOF and nothing is shown.
    ''' </summary>
    Private Sub codicecig_KeyDown(sender As Object, e As KeyEventArgs)
        Dim rs As New ADODB.Recordset
        If e.KeyCode = Keys.F2 Then
            rs.Open("Select * from clienti where codice=" & CdblX(idcliente.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rs.BOF Then TabellaTestoMultiriga(sender, rs("codicecig").Value)
            rs.Close()
        End If
    End Sub

    Private Sub codicecig_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' F2 offers the current customer's stored order number in the same way as the CIG lookup.
    ''' </summary>
    Private Sub nordine_KeyDown(sender As Object, e As KeyEventArgs) Handles nordine.KeyDown
        Dim rs As New ADODB.Recordset
        If e.KeyCode = Keys.F2 Then
            rs.Open("Select * from clienti where codice=" & CdblX(idcliente.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            If Not rs.BOF Then TabellaTestoMultiriga(sender, rs("nordine").Value)
            rs.Close()
        End If
    End Sub

    Private Sub nordine_TextChanged(sender As Object, e As EventArgs)

    End Sub


    Private Sub tipodocumento_DoubleClick(sender As Object, e As EventArgs)
        ' Double-clicking makes the field editable; nothing here sets it back to read-only.
        sender.readonly = False
    End Sub

    Private Sub tipodocumento_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            ' F2 lists the distinct "tipo" values of `Progressivi1` through `TabellaDistinct`.
            TabellaDistinct(sender, "Progressivi1", "tipo", True, "", "")
        End If
    End Sub

    Private Sub tipodocumento_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub codicecup_KeyDown(sender As Object, e As KeyEventArgs) Handles codicecup.KeyDown
        Dim rs As New ADODB.Recordset
        If e.KeyCode = Keys.F2 Then
            ' The extra condition restricts the distinct CUP codes to the customer currently on
            ' the form.
            TabellaDistinct(sender, "clienti", "codicecup", True, " and  Codice=" & CdblX(idcliente.Text), "")
        End If
    End Sub

    Private Sub codicecup_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Opens the generated XML with its associated program only when a path is set and the file
        ' exists.
        If nomefilexml.Text <> "" Then
            If IO.File.Exists(nomefilexml.Text) Then
                Process.Start(nomefilexml.Text)
            End If
        End If
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click

        ' After confirmation, appends the destination under a heading to the additional reason
        ' text, adding a line break first only when that text is not already empty.
        If Trim(Luogodestinazione.Text) <> "" Then
            If MsgBox("Copiare la destinazione in Causale Aggiuntiva?", vbYesNo + vbQuestion) = MsgBoxResult.Yes Then
                causaleaggiuntivafe.Text &= IIf(causaleaggiuntivafe.Text <> "", vbNewLine, "") & "Luogo di destinazione" & vbNewLine & Luogodestinazione.Text

            End If
        End If
    End Sub

    Private Sub Label61_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim f As New frmparametriModuli
        ' The parameters form reads and writes the module settings file under the application's
        ' assets folder.
        f.MyPercorso = My.Application.Info.DirectoryPath & "\assets\parammod.bia"
        f.Titolo = "Parametri modulo fattura"
        f.ShowDialog()
        f.Dispose()

    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Dim f As New FrmProgressivi
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' After confirmation, appends the customer's notes to the additional reason text, using a
    ''' separating line break only when the field already has text.
    ''' </summary>
    Private Sub Richiamanote_Click(sender As Object, e As EventArgs) Handles Richiamanote.Click
        Dim rs As New ADODB.Recordset
        rs.Open("select * from clienti where codice=" & CdblX(idcliente.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not rs.BOF Then
            If Trim(rs("note").Value) <> "" Then
                If MsgBox("Copiare le note dell'anagrafica cliente in Causale Aggiuntiva?", vbYesNo + vbQuestion) = MsgBoxResult.Yes Then
                    causaleaggiuntivafe.Text &= IIf(causaleaggiuntivafe.Text <> "", vbNewLine, "") & rs("note").Value

                End If
            End If
        End If
        rs.Close()
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs)

        ' Rebuilds the due-date grid from the invoice date, the net amount due and the payment id.
        CalcoloScadenze(datafattura.Text, CdblX(nettodapagare.Text), Val(idpagamento.Text), grigliascadenze)

    End Sub

    Private Sub Button12_Click_1(sender As Object, e As EventArgs) Handles Button12.Click
        If MsgBox("Riempire la causale aggiuntiva con riepilogo articoli?", vbQuestion + vbYesNo) = MsgBoxResult.Yes Then
            ' The existing text is cleared first, so the article summary replaces it instead of
            ' being appended.
            causaleaggiuntivafe.Text = ""
            RiempiCausaleAggiuntivaConRiepilogoArticoli()
        End If
    End Sub


    ''' <summary>
    ''' Previews the electronic invoice without saving: loads the invoice being reprinted (or a new,
    ''' empty entity) and overwrites it with the form data through `RiempiFatturaOggetto`. It
    ''' converts the result with `RiempiFatturaOrdinariaGit`, writes XML, renders HTML with the XSL
    ''' in assets and shows the HTML in a browser form. `SaveChanges` is not called before the
    ''' context is disposed.
    ''' </summary>
    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        Using ndb = New Welvovik0.DBWelvovik
            'creare testata fattura oggetto
            If Not ControlloDatiInput() Then Exit Sub
            Dim tuttook As Boolean = True
            Dim libfile As New FatturaElettronicaLocal.FatturaElettronicaUtility
            Dim idRistampa As Double = CdblX(idfatturaDaRistampa.Text)
            ' `Include` loads the detail lines and the ledger entries with their payments together
            ' with the invoice, so the conversion sees the stored related data.
            Dim db As Welvovik0.Fattura = (From x In ndb.Fatturas Where x.idnumber = idRistampa).Include(Function(x) x.FatturaDetts).Include(Function(x) x.Partitarios.Select(Function(y) y.PartitarioPags)).FirstOrDefault
            If db Is Nothing Then db = New Welvovik0.Fattura

            RiempiFatturaOggetto(db)

            Dim fatturaelettronica As Global.FatturaElettronica.Ordinaria.FatturaOrdinaria
            fatturaelettronica = libfile.RiempiFatturaOrdinariaGit(db, 1)

            Dim settings = New System.Xml.XmlWriterSettings
            settings.Indent = True
            ' Fixed temp names mean each preview overwrites the previous one; deleting both files
            ' first keeps a failed write from leaving older content to be read back.
            Dim nomefile As String = IO.Path.GetTempPath().ToString & "\" & "IT00000000000.xml"
            Dim nomefilehtmlw As String = IO.Path.GetTempPath().ToString & "\" & "IT00000000000.html"
            If IO.File.Exists(nomefile) Then IO.File.Delete(nomefile)
            If IO.File.Exists(nomefilehtmlw) Then IO.File.Delete(nomefilehtmlw)
            Using writer As System.Xml.XmlWriter = System.Xml.XmlWriter.Create(nomefile, settings)
                fatturaelettronica.WriteXml(writer)
            End Using
            Dim fattureletxml As String = IO.File.ReadAllText(nomefile)

            ' The HTML is produced from the invoice object with the stylesheet in assets, then
            ' read back as a string so the browser form can show it without navigating to a file.
            fatturaelettronica.WriteHtml(nomefilehtmlw, My.Application.Info.DirectoryPath & "\assets\fatturaelettronica.xsl")
            Dim risultato3 As String = IO.File.ReadAllText(nomefilehtmlw)

            Dim f As New frmbrowser
            f.WebBrowser1.DocumentText = risultato3
            f.ShowDialog()
            f.Dispose()

        End Using
    End Sub

    Private Sub aliquotaritenuta1_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub aliquotaritenuta_TextChanged_2(sender As Object, e As EventArgs)

    End Sub

    Private Sub Luogodestinazione_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs)

    End Sub

    ''' <summary>
    ''' On each text change, fills the linked document's date and full number from the invoice with
    ''' that id; when no invoice matches, the two fields keep their previous values.
    ''' </summary>
    Private Sub IdDocumentoCollegato_TextChanged(sender As Object, e As EventArgs) Handles IdDocumentoCollegato.TextChanged
        Using ndb = New Welvovik0.DBWelvovik
            Dim idCollegato As Double = CdblX(IdDocumentoCollegato.Text)
            Dim db As Welvovik0.Fattura = (From x In ndb.Fatturas Where x.idnumber = idCollegato).FirstOrDefault
            If Not db Is Nothing Then
                dataDocumentoCollegato.Text = db.Datadoc
                NumeroDocumentoCollegato.Text = db.nfattura_completo
            End If

        End Using
    End Sub

    Private Sub chkSTampologhiaggiuntivi_CheckedChanged(sender As Object, e As EventArgs) Handles chkSTampologhiaggiuntivi.CheckedChanged
        ' Saves the checkbox state as a default for this PC identifier, so it is remembered per
        ' workstation.
        ScriviValoredefault("chkSTampologhiaggiuntivi", chkSTampologhiaggiuntivi.Checked, IdentificativoPc)

    End Sub

    Private Sub TabPage6_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        ' Opens the chosen attachment with its associated program only when a path is set and the
        ' file exists.
        If filedaallegarealXml.Text <> "" Then
            If IO.File.Exists(filedaallegarealXml.Text) Then
                Process.Start(filedaallegarealXml.Text)
            End If
        End If
    End Sub

End Class
