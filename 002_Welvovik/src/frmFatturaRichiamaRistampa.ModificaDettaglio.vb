' Form logic for reopening a stored invoice for editing, plus the actions around its grid. Editing
' copies the document's rows from fatturearticoli into the vendite table under a scratch slot
' (tipooperazione 1, the current Cassan, sottocassa 77). It then shows frmArticoloscarico on that
' slot and writes the new total back to the invoice, optionally also to a new order and to the
' customer ledger, and empties the slot. Other handlers open the ledger or the account search for
' the selected invoice's customer, set or clear the invoiced flag on selected rows and refresh
' through btn_ok_Click, upload the file in nomefile_public by FTP, and write one XML element from
' the stored trace settings.
Imports ADODB
Imports Renci.SshNet
Imports System.Drawing.Printing
Imports System.IO
Imports Welvovik.Welvovik0
Imports System.ComponentModel
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Outlook
Imports FatturaElettronicaXML.Modelli
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports FatturaElettronicaXML
Imports FatturaElettronicaXML.TipiBase
Imports PdfiumViewer
Imports System.Xml
Imports System.Data.Entity.Migrations
Partial Public Class frmFatturaRichiamaRistampa
    Inherits System.Windows.Forms.Form

    Private contaTutti As Integer = 0
    Private PageSize As Integer = 1000
    Private CurrentPage As Integer = 0
    ''' <summary>
    ''' Path of the file the background worker uploads; it has to be set before the worker runs.
    ''' </summary>
    Private nomefile_public As String = ""
    Private chkdocumentiricevuti As Boolean = False
    ''' <summary>
    ''' Defaults to the current user's desktop folder.
    ''' </summary>
    Private kk_percorsoradice As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
    Private WithEvents myWebClient As New System.Net.WebClient()
    Private WithEvents WebBrowser1 As WebBrowser = New WebBrowser


    ''' <summary>
    ''' Edits the invoice whose id is in idfattura and returns at once when that text gives 0. The
    ''' invoice total, net amount and grid cell all take the total shown by the edit form after it
    ''' closes.
    ''' </summary>
    Private Sub btn_modificadettaglio_Click(sender As Object, e As EventArgs)
        Using mycontext As New Welvovik.Welvovik0.DBWelvovik
            Dim idFatturaSelezionata As Double = 0
            Dim rfatturedati As New ADODB.Recordset
            Dim rvendite1 As New ADODB.Recordset
            Dim rvendite As New ADODB.Recordset
            Dim rordini As New ADODB.Recordset
            Dim rordinidett As New ADODB.Recordset
            Dim rsClienteAttivo As New ADODB.Recordset
            With mycontext
                idFatturaSelezionata = CdblX(idfattura.Text)
                If idFatturaSelezionata = 0 Then Exit Sub
                Dim nomefile As String = ""
                Dim numerodoc As String = ""
                Dim ddata As Nullable(Of DateTime) = Nothing
                Dim tipodoc As String = ""
                Dim descr As String = ""
                Dim codcli As Integer?
                Dim numdoc As String
                Dim totalefattura As Double = 0
                Dim anno As String = ""
                Dim annotazioni As String = ""
                Dim idnumberfattura As Double = CdblX(idfattura.Text)
                ' Clears the scratch slot first, so rows left from an earlier edit are not mixed
                ' with this invoice's rows.
                Conn.Execute("delete  from Vendite where tipooperazione=1 And cassan=" & Cassan & " And sottocassan=" & 77)
                ' Resets the active-customer row for the same slot, or creates it, so the edit
                ' starts with no discount and an empty fidelity code.
                rsClienteAttivo.Open("Select * from venditeclienteattivo where tipooperazione=1 And  cassan=" & Cassan & " And sottocassan=" & 77, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Not rsClienteAttivo.BOF Then
                    Conn.Execute("update venditeclienteattivo Set scontovenditac=0,fidelity='' where tipooperazione=1 and  cassan=" & Cassan & " and sottocassan=" & 77)
                Else
                    Conn.Execute("insert into venditeclienteattivo (tipooperazione,scontovenditac,fidelity,cassan,sottocassan) values (" & 1 & ",0,''," & Cassan & ",77)")
                End If
                rsClienteAttivo.Close()
                ' Opened with limit 1 only to get an updatable recordset on vendite for AddNew;
                ' the existing row it returns is not changed.
                rvendite.Open("select * from vendite limit 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                Dim f = .Fatturas.Where(Function(x) x.idnumber = idFatturaSelezionata).FirstOrDefault
                ' An empty transport reason is set to "1" and saved at once, before the document
                ' is opened for editing.
                If f.CausaleTrasporto = "" Then
                    f.CausaleTrasporto = "1"
                    .Fatturas.AddOrUpdate(f)
                    .SaveChanges()
                End If
                ' Documents with tipomovimento 1 are edited in frmfatturericevutemodifica instead,
                ' using the first cell of the grid's current row; the scratch slot stays empty and
                ' the method ends after that dialog.
                If f.tipomovimento = 1 Then
                    Dim frmRicevute As New frmfatturericevutemodifica
                    frmRicevute.myform = Me
                    frmRicevute.Id.Text = CdblX(griglia.CurrentRow.Cells(0).Value)
                    frmRicevute.ShowDialog()
                    frmRicevute.Dispose()
                    rvendite.Close()
                    Exit Sub
                End If
                numdoc = f.nfattura_completo
                numerodoc = f.numdoc
                ddata = f.Datadoc
                tipodoc = f.TipoDocumento
                descr = f.dizione
                codcli = f.codcliente
                annotazioni = f.Annotazioni
                ' Rows are copied in idpos order, and each copy keeps its source idpos in
                ' iddocumentofatturearticoli.
                Dim sq As String = "select * from fatturearticoli where NumRecDati=" & idnumberfattura
                sq = sq & " order by idpos"
                rfatturedati.Open(sq, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                While Not rfatturedati.EOF
                    rvendite.AddNew()
                    ' The slot columns are set after CopiaRecord, so any values it copied into
                    ' them are replaced.
                    CopiaRecord(rfatturedati, rvendite)
                    rvendite.Fields("iddocumentofatturearticoli").Value = rfatturedati.Fields("idpos").Value
                    rvendite.Fields("CassaN").Value = Cassan
                    rvendite.Fields("SottoCassaN").Value = 77
                    rvendite.Fields("TipoOperazione").Value = 1
                    rvendite.Update()
                    rfatturedati.MoveNext()
                End While
                rvendite.Close()
                rfatturedati.Close()
                FlagProvenienza = "VENDITA"
                Dim frm As New frmArticoloscarico()
                ' Hides the till grid and the document-issuing buttons on the edit form.
                frm.grigliacasse.Visible = False
                frm.btn_bolletta.Visible = False
                frm.btn_ddt.Visible = False
                frm.btn_fattura.Visible = False
                frm.btn_fatturadifferita.Visible = False
                frm.btn_scarico.Visible = False
                frm.btn_modificadocumentiemessi.Visible = False
                ' These globals are set before ShowDialog. Sottocassan is switched to 77 to match
                ' the scratch slot, and its previous value is kept so it can be restored after the
                ' dialog.
                TipoOperazioneV_A = 1
                frm.Text = "Modifica documento - Data: " & ddata & " N. " & numdoc
                Dim oldsottocassan = Sottocassan
                Sottocassan = 77
                frm.clienteattivo.Text = Nulloto0(codcli)
                frm.BackColor = Color.Blue
                frm.FlagDaModificaArticoliDocumento = True
                Dim FlagAggiornafumento As Boolean = False
                ' Tells the form whether a Storicos row is linked to this invoice; when none is, a
                ' warning says stock quantities were not updated.
                Dim scaricoCollegato As Boolean = .Storicos.Any(Function(x) x.IdNumberFattura = idFatturaSelezionata)
                frm.FlagScaricoMagazzinoAvvennuto = scaricoCollegato
                frm.iddocumentofatturedati = idnumberfattura
                frm.ShowDialog()
                ' The new total is read from the form's Totaleeuro text after the dialog closes
                ' and before Dispose.
                Dim DIF As Decimal = frm.Totaleeuro.Text
                If scaricoCollegato = False Then
                    MsgBox("Quantità di magazzino non aggiornate per assenza di scarico collegato", MsgBoxStyle.Exclamation)
                End If
                ' When this parameter is on, the edited rows are also copied into a new order of
                ' type 4 dated today. Its number comes from the document number, and its reference
                ' joins the description, date, number and notes.
                If ParametriObj.copiamodificabollettainordini Then
                    rordini.Open("select * from ordini LIMIT 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    rordini.AddNew()
                    rordini.Fields("data").Value = Today()
                    rordini.Fields("numero").Value = CdblX(numdoc)
                    rordini.Fields("tipo").Value = 4
                    rordini.Fields("codcli").Value = codcli
                    rordini.Fields("riferimento").Value = descr & " " & ddata & " " & numdoc & " " & annotazioni
                    rordini.Update()
                    rordini.Close()
                    ' The id generated by this connection's last insert is the order just inserted.
                    rordini.Open("select last_insert_id() as id", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    ' nordine links every copied detail row to that order.
                    Dim nordine = rordini.Fields("id").Value
                    rordini.Close()
                    ' Reads the slot rows as the edit form left them, in idpos order.
                    rvendite.Open("select * from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=77 order by idpos", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    rordinidett.Open("select * from ordinidett LIMIT 1", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    While Not rvendite.EOF()
                        rordinidett.AddNew()
                        CopiaRecord(rvendite, rordinidett)
                        rordinidett.Fields("idordine").Value = nordine
                        rordinidett.Update()
                        rvendite.MoveNext()
                    End While
                    rvendite.Close()
                    rordinidett.Close()
                End If

                Dim FlagModificato As Boolean = False
                Sottocassan = oldsottocassan
                f.Modificato = True
                ' DIF, e.g. 122.00, is written both as totalefattura and as NettoDaPagare.
                ' rendimento is parsed after the percent sign is stripped, so "15%" is passed on
                ' as "15".
                f.totalefattura = CdblX(DIF)
                f.NettoDaPagare = CdblX(DIF)
                f.rendimento = CdblX(frm.rendimento.Text.Replace("%", ""))
                ' frm is disposed only after all its values have been read.
                frm.Dispose()
                .Fatturas.AddOrUpdate(f)
                .SaveChanges()
                ' The ledger row is matched by customer, document type, number and date. The date
                ' text comes from ddata's default string form and is parsed as day/month/year.
                If CBool(Parametri.Fields("Aggiornapartitariodamodifica").Value) Then
                    Dim trovatoerr As Boolean = False
                    ' Single quotes are doubled because these values are placed inside quoted SQL
                    ' literals.
                    Dim tipodocSql As String = Replace(tipodoc, "'", "''")
                    Dim numdocSql As String = Replace(numdoc, "'", "''")
                    rvendite.Open("select * from partitarioclienti where codcliente=" & codcli & " and tipodocumento='" & tipodocSql & "' and numdoc='" & numdocSql & "' and data=str_to_date('" & ddata & "','%d/%m/%Y')", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                    ' The row is looked up first only to decide on the warning; the update runs
                    ' either way and changes nothing when no row matches.
                    trovatoerr = Not rvendite.BOF
                    rvendite.Close()
                    ' Each assignment is added with a leading comma, and Substring(1) drops the
                    ' first one, giving "TOTALE=...,TOTALEDOC=...".
                    Dim s As String = ""
                    s = s & ",TOTALE=" & RValuta(CdblX(DIF))
                    s = s & ",TOTALEDOC=" & RValuta(CdblX(DIF))
                    Conn.Execute("update partitarioclienti set " & s.Substring(1) & " where codcliente=" & codcli & " and tipodocumento='" & tipodocSql & "' and numdoc='" & numdocSql & "' and data=str_to_date('" & ddata & "','%d/%m/%Y')")
                    If trovatoerr = False Then MsgBox("Partitario NON aggiornato", MsgBoxStyle.Critical)
                End If
                ' With no current row, the new total goes to the first grid row.
                If griglia.CurrentRow Is Nothing Then
                    griglia.Rows(0).Cells("NettoDaPagare").Value = DIF
                Else
                    griglia.CurrentRow.Cells("NettoDaPagare").Value = DIF
                End If
                ' Empties the scratch slot again so no edited rows stay behind in vendite.
                Conn.Execute("delete  from vendite where tipooperazione=1 and cassan=" & Cassan & " and sottocassan=" & 77)
            End With
        End Using
    End Sub

    ''' <summary>
    ''' Opens the customer ledger form. Users whose TipoUtente is not 1 need a character other than
    ''' "0" at position 9 of glchiaveutente. The customer comes from idcliente and is replaced by
    ''' the invoice's codcliente when the grid has rows and idfattura holds an id above 0; a code of
    ''' 0 leaves the ledger's customer unset.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        If TipoUtente <> 1 And Mid(glchiaveutente, 9, 1) = "0" Then
            Exit Sub
        End If
        Dim rs As New ADODB.Recordset
        Dim codcli As Long = CdblX(idcliente.Text)
        If griglia.RowCount > 0 Then
            If CdblX(idfattura.Text) > 0 Then
                rs.Open("select * from fatturedati where idnumber=" & CdblX(idfattura.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Not rs.BOF Then codcli = rs.Fields("codcliente").Value
                rs.Close()
            End If
        End If
        Dim frm As New Frmpartitario()
        If codcli <> 0 Then frm.codcli.Text = codcli
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Sets fatturato on the invoice of each selected row, keyed by its first cell, then reloads
    ''' the list through btn_ok_Click.
    ''' </summary>
    Private Sub ImpostaFlagFATTURATOToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If MsgBox("Attiva flag fatturato sulle righe selezionate?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            For Each riga As DataGridViewRow In griglia.SelectedRows
                Conn.Execute("update fatturedati set fatturato=true where idnumber=" & riga.Cells(0).Value)
            Next
            btn_ok_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Clears fatturato together with the invoicing date and number; rows whose first cell is empty
    ''' are skipped.
    ''' </summary>
    Private Sub ImpostaFlagNONFATTURATOToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If MsgBox("Attiva flag non fatturato sulle righe selezionate?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            For Each riga As DataGridViewRow In griglia.SelectedRows
                If Not IsNothing(riga.Cells(0).Value) Then Conn.Execute("update fatturedati set fatturato=false,fatturatodatafattura=null,fatturatonumerofattura='' where idnumber=" & riga.Cells(0).Value)
            Next
            btn_ok_Click(sender, e)
        End If
    End Sub

    Private Sub SelezionaTuttiToolStripMenuItem_Click(sender As Object, e As EventArgs)
        griglia.SelectAll()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Runs on the worker thread. With no internet connection it returns silently; otherwise it
    ''' calls FtpCreateDirectory for /_fattureelettroniche and uploads nomefile_public there under
    ''' its own file name.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        If HaveInternetConnection() = False Then
            Exit Sub
        End If
        Dim remoteDir As String = "/_fattureelettroniche"
        Dim ftp As New Welvovik.Utilities.FTP.FTPclient()
        ftp.Username = nomeutenteftp
        ftp.Hostname = indirizzoftp
        ftp.Password = passwordftp
        ftp.FtpCreateDirectory(remoteDir)
        ftp.Upload(nomefile_public, remoteDir & "/" & System.IO.Path.GetFileName(nomefile_public), Nothing)
    End Sub
    ''' <summary>
    ''' Writes the element named Elemento with the value of the TracciaFE property of the same name.
    ''' The settings object is deserialized from ParametriObj.traccia_fe on each call when that text
    ''' is valid XML, and is a fresh TracciaFE otherwise.
    ''' </summary>
    Private Sub LEggiScriviXML(nomefile As String, ByRef myxmlWriter As XmlTextWriter, Elemento As String, Optional Elementopadre As String = "")
        Dim NomeNodo = ""
        Dim ValoreNodo As String = ""
        Dim traccia As New FatturaElettronicaXML.TracciaFE
        If IsValidXML(ParametriObj.traccia_fe) = True Then
            traccia = Funzioni.DeserializeXMLtoObject(Of FatturaElettronicaXML.TracciaFE)(ParametriObj.traccia_fe)
        End If
        ' A missing property or a Nothing value yields Nothing through ?., and VB compares that
        ' equal to "", so no element is written.
        ValoreNodo = GetType(FatturaElettronicaXML.TracciaFE).GetProperty(Elemento)?.GetValue(traccia)?.ToString()
        If ValoreNodo <> "" Then
            myxmlWriter.WriteElementString(Elemento, ValoreNodo)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same customer lookup as the ledger button, but is gated by position 14 of
    ''' glchiaveutente and opens frmcontricerca. When a customer is found, its date range is cleared
    ''' and the customer code goes in sottoconto.
    ''' </summary>
    Private Sub Button8_Click(sender As Object, e As EventArgs)
        If TipoUtente <> 1 And Mid(glchiaveutente, 14, 1) = "0" Then
            Exit Sub
        End If
        Dim rs As New ADODB.Recordset
        Dim codcli As Long = CdblX(idcliente.Text)
        If griglia.RowCount > 0 Then
            If CdblX(idfattura.Text) > 0 Then
                rs.Open("select * from fatturedati where idnumber=" & CdblX(idfattura.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
                If Not rs.BOF Then codcli = rs.Fields("codcliente").Value
                rs.Close()
            End If
        End If
        Dim frm As New frmcontricerca()
        If codcli <> 0 Then
            frm.dalladata.Text = ""
            frm.alladata.Text = ""
            frm.sottoconto.Text = codcli
        End If
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Only builds the designer controls; the field initializers above have already run by then.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
