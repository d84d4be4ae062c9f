' Shows a full-screen article grid tied to a parent form held in myformfrmArticoloscarico, and
' turns a double-click or Enter on a row into a sale line or a sale or load dialog, depending on
' TipoOperazioneV_A. Keys restore collapsed columns, toggle a zero-quantity filter that is also
' saved per PC in parametriperpc, and copy the grid into a print form. Selecting a row previews an
' image from the archive's docum folder. A LINQ query on Storicos gives the last sale date to the
' active customer, either for every row on load or in a label that follows the mouse. The parent
' form must be assigned before the form loads, since Load and most handlers read its controls.
Imports System.IO
Imports System.Threading

Public Class frmArticoloLista
    ''' <summary>
    ''' Must be set by the caller before the form is shown, because Load calls
    ''' Nascondivisualizzarighe, which reads the parent's Listadiversoda0 checkbox.
    ''' </summary>
    Public myformfrmArticoloscarico As frmArticoloscarico
    Private Sub frmArticoliLista_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F7 Then
            If MsgBox("Confermi il reset di larghezza colonne?",
                      MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' Only columns whose width is exactly 5 count as collapsed: they are widened to 30
                ' and made visible, while a column at any other width is left as it is.
                For i = 0 To griglia.ColumnCount - 1
                    If griglia.Columns(i).Width = 5 Then
                        griglia.Columns(i).Width = 30
                        griglia.Columns(i).Visible = True
                    End If
                Next
            End If
        End If
        If e.KeyCode = Keys.F5 Then
            'Lista filtrata quantità maggiore di zero
            myformfrmArticoloscarico.Listadiversoda0.Checked = Not myformfrmArticoloscarico.Listadiversoda0.Checked
            ' The checkbox state is joined into the SQL as its string form (True or False), and
            ' the target id is the first parametriperpc record found for this IdentificativoPc.
            Conn.Execute("update parametriperpc set Listadiversoda0=" & myformfrmArticoloscarico.Listadiversoda0.Checked &
                                " where id=" & PrimoCampoPrimoRecord("select id from parametriperpc where identificativopc=" & IdentificativoPc, Nothing))
            ' Without the OLEDB list the filter is applied in place by hiding rows; otherwise the
            ' list closes and the parent reruns its search so the list is rebuilt under the new
            ' setting.
            If ParametriObjB.ListaOledb = False Then
                Nascondivisualizzarighe()
            Else
                Me.Hide()
                Me.Close()
                myformfrmArticoloscarico.ricerca_Click(sender, e)
                Exit Sub
            End If
        End If
        If e.KeyCode = Keys.F8 Then
            Dim frmelenc As New FrmElenco
            ' The rows are copied into the print form's grid before it is shown; the modal form is
            ' disposed explicitly because closing a ShowDialog form does not dispose it.
            DuplicaGriglia(griglia, frmelenc.griglia)
            frmelenc.ShowDialog()
            frmelenc.Dispose()
        End If
    End Sub
    Private Sub Nascondivisualizzarighe()
        If (myformfrmArticoloscarico.Listadiversoda0.Checked = True) Then
            For Each r As DataGridViewRow In griglia.Rows
                ' The column name is built from MagazzinoMain: for example, the value 2 reads
                ' column Quantità2. This branch only hides rows, so rows with a quantity above
                ' zero are shown again only by the unchecked branch.
                If r.Cells("Quantità" & MagazzinoMain).Value = 0 Then
                    r.Visible = False
                End If
            Next
        Else
            For Each r As DataGridViewRow In griglia.Rows
                r.Visible = True
            Next
        End If
    End Sub

    Private Sub frmlistaart_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Location = New Point(0, 0)
        Me.Width = Screen.PrimaryScreen.Bounds.Width
        ' The form sits at the top-left and fills the primary screen's width, with a height 50
        ' pixels less than the screen's.
        Me.Height = Screen.PrimaryScreen.Bounds.Height - 50
        Nascondivisualizzarighe()
        Me.Text = "Lista articoli (F7 Reset colonne - F8 Stampa griglia - F5 Lista filtrata quantità maggiore di zero)"
        ' RiempiDataUltimaVendita is an Async Sub, so Load returns at once while the dates are
        ' filled in one query at a time.
        If ParametriObj.ConDataUltimaVendita = True Then
            Me.RiempiDataUltimaVendita()
        End If
    End Sub
    Private Sub griglia_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellDoubleClick
        ' A row whose first cell converts to 0 is ignored by both the sale and load paths.
        If CdblX(griglia.CurrentRow.Cells(0).Value) = 0 Then
            Exit Sub
        End If

        If TipoOperazioneV_A = 1 Then
            ' A multiplier above 1 writes a sale line directly with that quantity and skips the
            ' sale dialog; otherwise FrmArticolovendita opens for the chosen article.
            If CdblX(myformfrmArticoloscarico.Moltiplicatore.Text) > 1 Then
                Dim frmartvendita As New ADODB.Recordset
                Dim frmartvendita2 As New ADODB.Recordset
                frmartvendita2.Open("select * from magazz where id=" & CdblX(griglia.CurrentRow.Cells(0).Value), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' The idpos returned here selects the vendite row that receives all of the
                ' following field values before Update writes them.
                Dim idposNuovo As Long = RecordVuotoMysql("vendite", Conn, "idpos", 0)
                frmartvendita.Open("select * from vendite where idpos=" & idposNuovo, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                frmartvendita.Fields("tipooperazione").Value = 1
                frmartvendita.Fields("idarticolo").Value = CdblX(griglia.CurrentRow.Cells(0).Value)
                frmartvendita.Fields("codice").Value = frmartvendita2.Fields("codice").Value
                frmartvendita.Fields("descrizione").Value = frmartvendita2.Fields("descrizione").Value
                frmartvendita.Fields("SottoCassaN").Value = Sottocassan
                frmartvendita.Fields("cassan").Value = Cassan
                frmartvendita.Fields("Quantità").Value = CdblX(myformfrmArticoloscarico.Moltiplicatore.Text)
                frmartvendita.Fields("Numeroseriale").Value = ""
                frmartvendita.Fields("Quantità2").Value = 0
                ' Unit price and full price both come from prezzo1, and the four discounts are set
                ' to zero. For example, prezzo1 12.50 with multiplier 3 stores 12.50 in both price
                ' fields and 3 in Quantità.
                Dim tprezzo_unitario = CDec(frmartvendita2.Fields("prezzo1").Value)
                Dim tprezzointero = CDec(frmartvendita2.Fields("prezzo1").Value)
                Dim tcosto = CDec(frmartvendita2.Fields("costo").Value)
                frmartvendita.Fields("prezzo_unitario").Value = tprezzo_unitario
                frmartvendita.Fields("Prezzointero").Value = tprezzointero
                frmartvendita.Fields("costo").Value = tcosto
                frmartvendita.Fields("sconto1").Value = 0
                frmartvendita.Fields("sconto2").Value = 0
                frmartvendita.Fields("sconto3").Value = 0
                frmartvendita.Fields("sconto4").Value = 0
                frmartvendita.Fields("um").Value = frmartvendita2.Fields("um1").Value
                frmartvendita.Fields("aliquota").Value = frmartvendita2.Fields("codiceiva").Value
                frmartvendita.Fields("taglia").Value = ""
                frmartvendita.Fields("lotto").Value = ""
                frmartvendita.Fields("provvigione").Value = 0
                frmartvendita.Fields("colli").Value = 0
                frmartvendita.Fields("codfornitoreda").Value = 0
                frmartvendita.Update()
                frmartvendita.Close()
                frmartvendita2.Close()
                ' The parent grid receives the new idpos line, and the list closes whatever
                ' listaarticolistop holds.
                myformfrmArticoloscarico.ScriviRigaGrigliaVendita(True, Nothing, idposNuovo, False)
                Me.Close()
            Else
                Dim form As New FrmArticolovendita
                form.myformfrmArticoloscarico = myformfrmArticoloscarico
                form.idarticolo.Text = CdblX(griglia.CurrentRow.Cells(0).Value)
                form.ShowDialog()
                form.Dispose()
            End If
        End If

        ' Opened after every double-click that gets past the zero-id check, whatever the operation
        ' type; listaarticolistop then decides whether the list stays open.
        Dim parametrir As New ADODB.Recordset
        parametrir.Open("Select * from parametriperpc where identificativopc=" & IdentificativoPc, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
        If TipoOperazioneV_A = 2 Then
            Dim form As New FrmArticolocarico
            form.myformfrmArticoloscarico = myformfrmArticoloscarico
            form.idarticolo.Text = CdblX(griglia.CurrentRow.Cells(0).Value)
            form.ShowDialog()
            form.Dispose()
            ' A value of 0 closes the list after a load, while any other value keeps it open so
            ' more articles can be picked.
            If parametrir.Fields("listaarticolistop").Value = 0 Then Me.Close()
        End If
        If parametrir.Fields("listaarticolistop").Value = 0 Then Me.Close()
        parametrir.Close()

    End Sub

    Private Sub griglia_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles griglia.ColumnWidthChanged
        ' Each width change is passed to ScriviLarghezzaColonne, including the changes made by the
        ' F7 reset.
        ScriviLarghezzaColonne(griglia)
    End Sub

    Private Sub griglia_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles griglia.KeyDown
        ' Enter reuses the double-click path with Nothing as its event args, and Handled stops the
        ' grid's default Enter move to the next row.
        If e.KeyCode = Keys.Enter Then griglia_CellDoubleClick(sender, Nothing) : e.Handled = True
    End Sub

    Private Sub griglia_SelectionChanged(sender As Object, e As EventArgs) Handles griglia.SelectionChanged
        ' The preview is hidden first, so it is shown only when the current row names an image
        ' file that exists.
        PictureBox1.Visible = False
        If IsNothing(griglia.CurrentRow) = False Then
            If NullotoVuoto(griglia.CurrentRow.Cells("documentofile").Value) <> "" Then
                ' The check uses the last three characters in upper case: "foto.jpg" matches, but
                ' "foto.jpeg" yields "PEG" and shows nothing.
                If Microsoft.VisualBasic.Right(griglia.CurrentRow.Cells("documentofile").Value, 3).ToUpper = "JPG" _
                    Or Microsoft.VisualBasic.Right(griglia.CurrentRow.Cells("documentofile").Value, 3).ToUpper = "BMP" _
                    Or Microsoft.VisualBasic.Right(griglia.CurrentRow.Cells("documentofile").Value, 3).ToUpper = "PNG" _
                    Or Microsoft.VisualBasic.Right(griglia.CurrentRow.Cells("documentofile").Value, 3).ToUpper = "GIF" Then
                    If File.Exists(PercorsoArchivio & "\docum\" & griglia.CurrentRow.Cells("documentofile").Value) = True Then
                        On Error Resume Next
                        ' The file is copied into a MemoryStream so its handle is released when
                        ' the Using ends, while the image keeps a stream that stays open. The
                        ' previous image is disposed only after it has been replaced.
                        Using stream As New FileStream(PercorsoArchivio & "\docum\" & griglia.CurrentRow.Cells("documentofile").Value, FileMode.Open, FileAccess.Read)
                            Dim ms As New MemoryStream()
                            stream.CopyTo(ms)
                            ms.Position = 0
                            Dim vecchia As Image = PictureBox1.Image
                            PictureBox1.Image = Image.FromStream(ms)
                            If vecchia IsNot Nothing AndAlso PictureBox1.Image IsNot vecchia Then vecchia.Dispose()
                        End Using
                        PictureBox1.Visible = True
                        On Error GoTo 0
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub griglia_SortCompare(sender As Object, e As DataGridViewSortCompareEventArgs) Handles griglia.SortCompare
    End Sub

    Private Sub frmArticoloLista_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    Private Sub griglia_SizeChanged(sender As Object, e As EventArgs) Handles griglia.SizeChanged

    End Sub

    Private Sub griglia_MouseLeave(sender As Object, e As EventArgs) Handles griglia.MouseLeave
        DataUltimoAcquisto.Visible = False
    End Sub

    Private Sub griglia_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles griglia.CellContentClick

    End Sub

    Private Sub griglia_RowPrePaint(sender As Object, e As DataGridViewRowPrePaintEventArgs) Handles griglia.RowPrePaint

    End Sub
    ''' <summary>
    ''' Shared by the row fill and the mouse lookups, so cancelling it would affect both.
    ''' </summary>
    Private cts As New CancellationTokenSource()

    Private Async Sub RiempiDataUltimaVendita()
        Try
            ' With no active customer (value 0) no dates are filled.
            If CdblX(myformfrmArticoloscarico.clienteattivo.Text) = 0 Then
                Exit Sub
            End If

            ' Each row waits for its own query before the next one starts. Any error leaves the
            ' Catch block and ends the loop, so the remaining rows get no date.
            For i = 0 To griglia.Rows.Count - 1
                Dim idcliente As String = griglia.Rows(i).Cells("id").Value.ToString()

                ' Chiamata al database (asincrona)
                Dim result As String
                result = Await SearchDatabaseAsync(CdblX(myformfrmArticoloscarico.clienteattivo.Text), idcliente, cts.Token)
                griglia.Rows(i).Cells("DataUltimaVendita").Value = result
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Async Sub griglia_MouseMove(sender As Object, e As MouseEventArgs) Handles griglia.MouseMove

        Dim hti As DataGridView.HitTestInfo = griglia.HitTest(e.X, e.Y)
        ' A negative index means the pointer is over a header or the empty area below the rows.
        If hti.RowIndex < 0 Then Exit Sub

        ' Chiamata al database (asincrona)
        Dim result As String
        ' The date shown is for the row under the pointer, and a new query
        ' runs on every mouse move.
        result = Await SearchDatabaseAsync(CdblX(myformfrmArticoloscarico.clienteattivo.Text), CdblX(griglia.Rows(hti.RowIndex).Cells("id").Value), cts.Token)


        ' The label is updated only while the shared token has not been cancelled.
        If cts.Token.IsCancellationRequested = False Then
            DataUltimoAcquisto.Text = result

            'Metto la label sotto il mouse
            Dim clientPoint As Point = griglia.PointToClient(Cursor.Position)
            ' The cursor is converted to grid coordinates and the label is offset 10 pixels right
            ' and down so it does not sit under the pointer.
            DataUltimoAcquisto.Location = New Point(clientPoint.X + 10, clientPoint.Y + 10)
            DataUltimoAcquisto.Visible = True
        End If


    End Sub

    ''' <summary>
    ''' The body contains no Await, so the query runs on the calling thread and an already completed
    ''' task is returned. The token is consulted only when an exception occurs.
    ''' </summary>
    Private Async Function SearchDatabaseAsync(ByVal idCliente As Integer, idArticolo As Integer, token As CancellationToken) As Task(Of String)

        Dim result As String = ""
        Using context = New Welvovik0.DBWelvovik
            Try
                ' Sales (Tipomov 1) for this customer and article are taken newest date first, and
                ' Idnum breaks ties: two sales on the same day with Idnum 40 and 41 return 41.
                Dim ultimavendita = (From c In context.Storicos
                                     Where c.Tipomov = 1 And c.CodCliFor = idCliente And c.IdArticolo = idArticolo
                                     Order By c.data Descending, c.Idnum Descending).FirstOrDefault()
                If ultimavendita IsNot Nothing Then
                    ' ToShortDateString formats the date in the current culture; when there is no
                    ' sale the result stays empty.
                    result = ultimavendita.data.ToShortDateString()
                End If


            Catch ex As TaskCanceledException
                ' Gestisci l'eccezione quando la ricerca è stata annullata
                result = ""
            Catch ex As Exception
                ' Gestione degli errori
                If token.IsCancellationRequested = False Then
                    result = ""
                End If
            End Try
            ' Every failure path leaves result empty, so callers show a blank date rather than an
            ' error.
            Return result
        End Using
    End Function


End Class
