' A Windows Forms entry form for protocol records in the "Protocollo" table, read and written
' through the shared ADODB connection Conn, with a grid of attachment rows kept in
' documentiallegati. While a record has no id, attachment rows are stored with idprimario =
' IdentificativoPc * -1; loading the form deletes such rows and saving moves them to the new
' record's id. NuovoProgressivo assigns a new record the next number within the year of its date,
' and saving clears the form for another entry or closes it after an edit. StampaCertificato
' drives Word to fill and print a document.
Imports System.IO
Imports System.Drawing.Printing
Imports System.IO.Directory
Imports Microsoft.Office.Interop.Word
Imports ADODB

Public Class FrmProtocollo
    ''' <summary>
    ''' Names both the main table and the tabellacollegata value that marks the attachment rows
    ''' belonging to this form.
    ''' </summary>
    Dim MyTabella As String = "Protocollo"
    Dim Giavenuto As Boolean = False
    ''' <summary>
    ''' Set to True by F8 and F7 in the form's key handler just before saving.
    ''' </summary>
    Dim NoStampaEtichette As Boolean = False
    Dim StampaFileProt As Boolean = False
    ''' <summary>
    ''' F9 saves as the button does; F8 sets NoStampaEtichette first, and F7 sets both
    ''' NoStampaEtichette and StampaFileProt before saving.
    ''' </summary>
    Private Sub FrmUtenti_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F9 Then
            btn_salva_Click(sender, e)
        End If
        If e.KeyCode = Keys.F8 Then
            NoStampaEtichette = True
            btn_salva_Click(sender, e)
        End If
        If e.KeyCode = Keys.F7 Then
            NoStampaEtichette = True
            StampaFileProt = True

            btn_salva_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' For a record without an id, takes the highest Progressivo among rows whose date has the same
    ''' year and adds one, or starts at 1 when that year has none. For example, if the highest
    ''' number for the year is 41, the new number is 42. It then builds a digit string from the year
    ''' and the number and reverses it into Codice2of5.
    ''' </summary>
    Public Sub NuovoProgressivo()
        Dim xProgressivo As ADODB.Recordset
        Dim Codice2of5 As String
        Dim i As Integer
        xProgressivo = New ADODB.Recordset
        ' With no valid date there is no year to number within, so the number is left as it is.
        If Not IsDate(pdata(data.Text)) Then
            Exit Sub
        End If
        ' An existing record keeps its stored number; only the digit string below is rebuilt.
        If Id.Text = "" Then
            xProgressivo.Open("Select * from  protocollo where year(data)=" & Year(pdata(data.Text)) & " order by progressivo desc", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            ' BOF on the opened recordset means no row matched, and because of the descending
            ' order the first row holds the largest number.
            If Not xProgressivo.BOF Then
                Progressivo.Text = xProgressivo("Progressivo").Value + 1
            Else
                Progressivo.Text = 1
            End If
            xProgressivo.Close()
        End If
        ' The last two digits of the year are joined to giust(Progressivo, "0", 5), read as a
        ' number and multiplied by 13, then passed to giust with width 12, and CheckBar's result
        ' is appended.
        Dim tmp1 = Val(Microsoft.VisualBasic.Right(Year(pdata(data.Text)), 2) & giust(CdblX(Progressivo.Text), "0", 5))
        Dim tmp1a = tmp1 * 13
        Dim codicealfanumerico As String = giust(tmp1a, "0", 12)
        Dim tmp11 = codicealfanumerico & CheckBar(codicealfanumerico)

        Codice2of5 = ""
        ' Reads the string from its last character to its first, so "123" becomes "321".
        For i = 1 To Len(tmp11)
            Codice2of5 = Codice2of5 & Mid(tmp11, Len(tmp11) + 1 - i, 1)
        Next
    End Sub
    Private Sub FrmUtenti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Rows left under IdentificativoPc * -1 by an entry that was never saved are removed
        ' before the grid is filled.
        Conn.Execute("delete from documentiallegati where idprimario=" & IdentificativoPc * -1)
        RiempiGrigliaAllegati()
    End Sub
    ''' <summary>
    ''' Empties every TextBox and TestoG, recursing into child containers so nested fields are
    ''' cleared too.
    ''' </summary>
    Sub puliscicampi(ByVal Container As Control)
        Dim tct As Control
        For Each tct In Container.Controls
            If TypeOf tct Is TextBox Or TypeOf tct Is TestoG Then
                tct.Text = ""
            End If
            If tct.HasChildren Then
                puliscicampi(tct)
            End If
        Next
    End Sub

    Private Sub Id_TextChanged(sender As Object, e As EventArgs) Handles Id.TextChanged
        Dim xTemp As ADODB.Recordset

        ' Clearing the field or setting it to zero does no lookup; a non-zero id loads that record
        ' into the form and then its attachments into the grid.
        If Val(Id.Text) = 0 Then
            Exit Sub
        End If
        xTemp = New ADODB.Recordset
        xTemp.Open("select * from " & MyTabella & " where id=" & CdblX(Id.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If Not xTemp.BOF Then
            LeggiCampiToForm(xTemp, Me)
        End If
        xTemp.Close()
        RiempiGrigliaAllegati()
    End Sub

    ''' <summary>
    ''' F2 in Oggetto opens TabellaDistinct on the main table.
    ''' </summary>
    Private Sub IdOggetto_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Oggetto.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, MyTabella, "", True, "", "")
        End If
    End Sub

    ''' <summary>
    ''' Switching direction recomputes the number; for an existing record only the digit string is
    ''' rebuilt.
    ''' </summary>
    Private Sub Uscita_CheckedChanged(sender As Object, e As EventArgs) Handles Uscita.CheckedChanged
        NuovoProgressivo()
    End Sub

    Private Sub Entrata_CheckedChanged(sender As Object, e As EventArgs) Handles Entrata.CheckedChanged
        NuovoProgressivo()
    End Sub
    ''' <summary>
    ''' Validates in this order: protocol date, registration date, subject (the last fails silently
    ''' and only moves the focus). A new record gets its number just before writing, so it counts
    ''' rows saved since the form opened.
    ''' </summary>
    Private Sub btn_salva_Click(sender As Object, e As EventArgs) Handles btn_salva.Click
        Dim xTemp As ADODB.Recordset
        xTemp = New ADODB.Recordset
        ' The field is overwritten with pdata's form of the typed text before it is checked and
        ' saved.
        data.Text = pdata(data.Text)
        If Not IsDate(pdata(data.Text)) Then
            MsgBox("Scheda incompleta", vbCritical)
            data.Focus()
            Exit Sub
        End If
        If dataregistrazione.Text = "" Then
            MsgBox("Data registrazione mancante", vbCritical)
            data.Focus()
            Exit Sub

        End If
        If Oggetto.Text = "" Then
            Oggetto.Focus()
            Exit Sub
        End If

        If CdblX(Id.Text) = 0 Then
            NuovoProgressivo()
        End If
        ' Whether a row with this id exists decides, at the end, whether the form stays open for
        ' another entry or closes.
        xTemp.Open("select * from " & MyTabella & " where id=" & CdblX(Id.Text), Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        Dim daInserire As Boolean = False
        If xTemp.BOF Then
            daInserire = True
        End If
        xTemp.Close()
        ' ScriviCampiDaFormMySql writes the form fields to the table and returns the record id,
        ' which is new for an insert.
        Dim vid = ScriviCampiDaFormMySql(MyTabella, Conn, Me, "id", CdblX(Id.Text))
        ' Must follow the write, because vid is only known then, and precede the grid refresh, so
        ' attachments entered before saving stay linked to the new record.
        Conn.Execute("update documentiallegati set idprimario=" & vid & " where idprimario=" & IdentificativoPc * -1)
        ' puliscicampi also clears the registration date, so it is kept here and put back, and
        ' consecutive entries share it.
        Dim appoggiodata As String = dataregistrazione.Text
        puliscicampi(Me)
        dataregistrazione.Text = appoggiodata
        RiempiGrigliaAllegati()
        ' The date is set before NuovoProgressivo, which exits without a valid date; with Id now
        ' empty it computes a fresh number for the next entry.
        data.Text = Today.ToShortDateString
        data.Focus()
        NuovoProgressivo()
        ' After an insert the form stays ready for the next entry; after editing an existing
        ' record it closes.
        If Not daInserire Then
            Me.Close()
        End If

    End Sub

    Private Sub IdAnagrafica_KeyDown(sender As Object, e As KeyEventArgs) Handles IdAnagrafica.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 opens the "C" lookup from TabellaAnagrafica on this field.
            TabellaAnagrafica(sender, "C")
        End If
    End Sub

    Private Sub IdAnagrafica_TextChanged(sender As Object, e As EventArgs) Handles IdAnagrafica.TextChanged
        ' IdClienteModifica receives the field and idanagrafica_desc each time the id text
        ' changes.
        IdClienteModifica(sender, idanagrafica_desc)
    End Sub

    ''' <summary>
    ''' Fills the dates and direction before the first NuovoProgressivo call, which needs a valid
    ''' date.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere qualsiasi istruzione di inizializzazione dopo la chiamata a InitializeComponent().
        dataregistrazione.Text = Now.ToString
        data.Text = Today.ToShortDateString
        Entrata.Checked = True
        NuovoProgressivo()
    End Sub

    Private Sub Spedizione_KeyDown(sender As Object, e As KeyEventArgs) Handles tipocorrispondenza.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 opens TabellaDistinct on the tipocorrispondenza table using its descrizione
            ' column.
            TabellaDistinct(sender, "tipocorrispondenza", "descrizione", True, "", "")
        End If
    End Sub

    Private Sub Spedizione_TextChanged(sender As Object, e As EventArgs) Handles tipocorrispondenza.TextChanged

    End Sub

    Private Sub btn_chiudi_Click(sender As Object, e As EventArgs) Handles btn_chiudi.Click
        Me.Close()
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

    End Sub

    Private Sub Nomefile_DoubleClick(sender As Object, e As EventArgs)
        NuovoProgressivo()
    End Sub
    ''' <summary>
    ''' Opens Nomefile1 in a hidden Word instance, replaces four markers with the form's values,
    ''' prints the requested copies and quits Word without saving, so the file on disk keeps its
    ''' markers. Any error jumps to L0.
    ''' </summary>
    Public Sub StampaCertificato(ByVal Nomefile1 As String, Optional ByVal Ncopie As Integer = 1)
        'passare il nome del file da copiare nomefile1
        On Error GoTo L0
        Dim xTemp As ADODB.Recordset
        Dim myprima
        Dim mydopo
        Dim miw1 As Microsoft.Office.Interop.Word.Application
        Dim i
        Dim Myfile As IO.FileInfo
        Dim Rs2 As ADODB.Recordset

        xTemp = New ADODB.Recordset
        Rs2 = New ADODB.Recordset
        miw1 = New Microsoft.Office.Interop.Word.Application
        miw1.Visible = False
        miw1.Documents.Open(Nomefile1)
        myprima = "<<dataregistrazione>>"
        mydopo = dataregistrazione.Text

        sosti(miw1, myprima, mydopo)

        myprima = "<<data>>"
        mydopo = data.Text

        sosti(miw1, myprima, mydopo)

        myprima = "<<numeroprotocollo>>"
        mydopo = Progressivo.Text

        sosti(miw1, myprima, mydopo)

        myprima = "<<nomefile>>"
        mydopo = Nomefile1
        sosti(miw1, myprima, mydopo)

        Dim ParamPrint = 1

        ' Ncopie is an Integer, so IsNothing is False and ParamPrint always equals Ncopie; with 0
        ' copies the loop does not run and nothing prints.
        If IsNothing(Ncopie) Then
            ParamPrint = 1
        Else
            ParamPrint = Ncopie
        End If
        For i = 1 To ParamPrint
            ' Background:=False makes each PrintOut return only when that copy is spooled, so Quit
            ' below does not interrupt printing.
            miw1.ActiveDocument.PrintOut(Background:=False)
        Next i

        miw1.Quit(False)
        miw1 = Nothing
        MsgBox("Stampa completata", vbInformation)
        Exit Sub
' Any failure lands here, quits Word if it was started, and shows the error text.
L0:
        ' miw1 is still Nothing if the failure happened before Word was created.
        If Not miw1 Is Nothing Then
            miw1.Quit(False)
        End If
        miw1 = Nothing
        MsgBox(Err.Description, vbCritical)
    End Sub

    ''' <summary>
    ''' Replaces every occurrence of myprima with mydopo in the whole document as plain text,
    ''' ignoring case and formatting. The find settings are reset on each call because Word keeps
    ''' them between searches.
    ''' </summary>
    Private Sub sosti(ByRef W1 As Microsoft.Office.Interop.Word.Application, ByVal myprima As String, ByVal mydopo As String)
        W1.Selection.Find.ClearFormatting()
        W1.Selection.Find.Replacement.ClearFormatting()
        With W1.Selection.Find
            .Text = myprima
            .Replacement.Text = mydopo
            .Forward = True
            ' wdFindContinue lets the search wrap past the end of the document, so occurrences
            ' before the selection are replaced too.
            .Wrap = WdFindWrap.wdFindContinue
            .Format = False
            .MatchCase = False
            .MatchWholeWord = False
            .MatchWildcards = False
            .MatchSoundsLike = False
            .MatchAllWordForms = False
        End With
        W1.Selection.Find.Execute(Replace:=WdReplace.wdReplaceAll)

    End Sub
    Private Sub Idavvocato_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            TabellaAnagrafica(sender, "C")
        End If
    End Sub

    Private Sub Idavvocato_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Data_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub data_TextChanged_1(sender As Object, e As EventArgs) Handles data.TextChanged

    End Sub

    Private Sub command7_Click(sender As Object, e As EventArgs) Handles command7.Click
        ' Opens the anagrafica form modally and disposes it when it is closed.
        Dim f As New FrmAnagrafica

        f.ShowDialog()
        f.Dispose()

    End Sub

    Private Sub tipodocumento_KeyDown(sender As Object, e As KeyEventArgs) Handles tipodocumento.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' F2 opens TabellaDistinct on the tipodocumento table using its descrizione column.
            TabellaDistinct(sender, "tipodocumento", "descrizione", True, "", "")
        End If
    End Sub

    Private Sub tipodocumento_TextChanged(sender As Object, e As EventArgs) Handles tipodocumento.TextChanged

    End Sub

    Private Sub Allegati_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Allegati.KeyDown
        If e.KeyCode = Keys.F2 Then
            ' Allegati and Email both open TabellaDistinct on the main table with F2.
            TabellaDistinct(sender, MyTabella, "", True, "", "")
        End If
    End Sub

    Private Sub Allegati_TextChanged(sender As Object, e As EventArgs) Handles Allegati.TextChanged

    End Sub

    Private Sub Email_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Email.KeyDown
        If e.KeyCode = Keys.F2 Then
            TabellaDistinct(sender, MyTabella, "", True, "", "")
        End If
    End Sub

    Private Sub Email_TextChanged(sender As Object, e As EventArgs) Handles Email.TextChanged

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' A record that was never saved has nothing to delete; after confirmation the Protocollo
        ' row is deleted and the form closes.
        If CdblX(Id.Text) = 0 Then
            Exit Sub
        End If
        If MsgBox("Eliminare la registrazione corrente?", vbYesNo + vbQuestion) = vbYes Then
            Conn.Execute("delete from " & MyTabella & " where id=" & CdblX(Id.Text))
            Me.Close()
        End If
    End Sub

    Private Sub Elencoaccount_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles elencoaccount.ColumnWidthChanged
        ' Saves the grid's column widths each time one changes; LeggilarghezzaColonne reads them
        ' back when the grid is rebuilt.
        ScriviLarghezzaColonne(sender)
    End Sub

    Private Sub Elencoaccount_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles elencoaccount.KeyDown
        ' The new-row line has no stored row, so Delete is ignored there; otherwise the stored row
        ' is deleted by id and table name, and then the grid row is removed.
        If e.KeyCode = Keys.Delete Then
            If IsNothing(elencoaccount.CurrentRow) OrElse elencoaccount.CurrentRow.IsNewRow Then
                Exit Sub
            End If
            If MsgBox("Eliminare la riga corrente?", vbYesNo + vbQuestion) <> vbYes Then
                Exit Sub
            End If
            Conn.Execute("Delete from documentiallegati where id=" & elencoaccount.CurrentRow.Cells("id").Value & " and tabellacollegata='" & MyTabella & "'")
            elencoaccount.Rows.Remove(elencoaccount.CurrentRow)
        End If
    End Sub

    ''' <summary>
    ''' Each finished cell edit writes only that column of the attachment row. A row with no stored
    ''' match is inserted and linked to the current record, or to IdentificativoPc * -1 when the
    ''' record has no id yet.
    ''' </summary>
    Private Sub Elencoaccount_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles elencoaccount.CellEndEdit
        Dim xTemp As ADODB.Recordset
        Dim daInserire As Boolean = False
        xTemp = New ADODB.Recordset
        xTemp.Open("select * from documentiallegati where id=" & CdblX(elencoaccount.CurrentRow.Cells("id").Value) & " and tabellacollegata='" & MyTabella & "'", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        If xTemp.BOF Then
            daInserire = True
            xTemp.AddNew()
        End If
        ' The record id is narrowed to Long here before it is stored in idprimario.
        Dim appo As Long = CdblX(Id.Text)
        If appo = 0 Then
            appo = IdentificativoPc * -1
        End If
        xTemp.Fields("idprimario").Value = appo
        xTemp.Fields("tabellacollegata").Value = MyTabella

        Dim valore As Object = ValoreCellaCorrente(elencoaccount) ' what was typed, also in the new row under Mono
        If Not IsNothing(valore) Then
            ' Every edited value has dots turned into commas, so for example "1.5" is stored as
            ' "1,5", except the description text.
            xTemp.Fields(elencoaccount.Columns(e.ColumnIndex).Name).Value = ValoreAllegato(elencoaccount.Columns(e.ColumnIndex).Name, valore.ToString)
        End If
        xTemp.Update()
        xTemp.Close()
        If CdblX(elencoaccount.CurrentRow.Cells("id").Value) = 0 Then
            ' Reads back the id generated by this connection's insert as the new row's id. The hidden id cell must hold it, or
            ' the next edit of the same row would find no match and insert again.
            xTemp.Open("select last_insert_id() as id", Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
            elencoaccount.CurrentRow.Cells("id").Value = xTemp("id").Value
            xTemp.Close()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from scratch: columns, layout and saved widths first, then one row per
    ''' attachment of the current record in id order. The hidden id column is what later edits,
    ''' deletes and file links use to find the stored row.
    ''' </summary>
    Public Sub RiempiGrigliaAllegati()
        Dim xTemp As ADODB.Recordset
        Dim cnt As Integer
        Dim strOrder As String = ""


        With elencoaccount
            .Rows.Clear()
            ' Setting ColumnCount to 0 drops the previous columns, so repeated calls don't stack
            ' duplicates.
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
            ' AllowUserToAddRows keeps an empty new row at the end; Rows.Add inserts before it, so
            ' index cnt is the row just added.
            .AllowUserToAddRows = True
            .Columns("id").ReadOnly = True
        End With

        LeggilarghezzaColonne(elencoaccount)

        strOrder = "select * from documentiallegati"


        strOrder = strOrder & " where idprimario=" & CdblX(Id.Text)

        strOrder = strOrder & " and tabellacollegata='" & MyTabella & "'"


        strOrder += " order by  id"

        xTemp = New ADODB.Recordset
        xTemp.Open(strOrder, Conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)
        cnt = -1
        With xTemp
            Do Until .EOF
                cnt += 1
                elencoaccount.Rows.Add()
                elencoaccount.Item("id", cnt).Value = xTemp("id").Value
                elencoaccount.Item("descrizione", cnt).Value = xTemp("Descrizione").Value
                elencoaccount.Item("documentofile", cnt).Value = xTemp("documentofile").Value
                .MoveNext()
            Loop
        End With

        xTemp.Close()
    End Sub

    ''' <summary>
    ''' Double-clicking the file cell opens the stored file when it has a name, or picks a file to
    ''' copy into the docum archive folder and link to the row.
    ''' </summary>
    Private Sub Elencoaccount_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles elencoaccount.CellDoubleClick
        Dim miTabella As String = MyTabella
        If elencoaccount.Columns(elencoaccount.CurrentCell.ColumnIndex).Name.ToUpper = "DOCUMENTOFILE" Then
            ' The row must already be stored, by editing one of its cells, because the copied
            ' file's name and the update both use its id.
            If Val(elencoaccount.CurrentRow.Cells("id").Value) = 0 Then
                Exit Sub
            End If
            ' Creates the archive folder before it is used, whichever branch runs.
            If Not Directory.Exists(PercorsoArchivio & "\docum") Then
                Directory.CreateDirectory(PercorsoArchivio & "\docum")
            End If
            If Not IsNothing(elencoaccount.CurrentCell.Value) AndAlso elencoaccount.CurrentCell.Value.ToString <> "" Then
                Dim xx = PercorsoArchivio & "\docum\" & elencoaccount.CurrentCell.Value
                If File.Exists(xx) Then
                    System.Diagnostics.Process.Start(PercorsoArchivio & "\docum\" & elencoaccount.CurrentCell.Value)
                End If
            Else
                If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then
                    Exit Sub
                End If
                Dim myfile As String
                myfile = OpenFileDialog1.FileName
                Dim nomefile As String
                nomefile = OpenFileDialog1.SafeFileName
                ' A cancelled pick has already left above; this existence test stops an empty
                ' or missing file.
                If Not File.Exists(myfile) Then
                    Exit Sub
                End If
                Dim nomefile1 As String
                If Not Val(elencoaccount.CurrentRow.Cells("id").Value) = 0 Then
                    ' The copy is named table_id_original; for example id 7 and "scan.pdf" give
                    ' "Protocollo_" & giust(7, "0", 5) & "_scan.pdf". Any file already at that
                    ' name is deleted first, because CopyFile fails on an existing target.
                    nomefile1 = miTabella & "_" & giust(Val(elencoaccount.CurrentRow.Cells("id").Value), "0", 5) & "_" & nomefile
                    If My.Computer.FileSystem.FileExists(PercorsoArchivio & "\docum\" & nomefile1) Then
                        My.Computer.FileSystem.DeleteFile(PercorsoArchivio & "\docum\" & nomefile1)
                    End If
                    My.Computer.FileSystem.CopyFile(myfile, PercorsoArchivio & "\docum\" & nomefile1)
                    Conn.Execute("update documentiallegati set documentofile='" & Rp(nomefile1) & "' where id=" & Val(elencoaccount.CurrentRow.Cells("id").Value) & " and tabellacollegata='" & miTabella & "'")

                    ' The cell is updated to match the stored name, so the next double-click opens
                    ' the file instead of asking for one.
                    elencoaccount.CurrentCell.Value = nomefile1
                End If
            End If
        End If

    End Sub

    Private Sub elencoaccount_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles elencoaccount.CellContentClick

    End Sub

    Dim mysettore As String = ""

    Dim DaStampaSimultanea As Boolean = False

    Dim checkPrint As Integer
End Class
