' Handlers behind several items of the main menu. They share the form's controls (ProgressBar1,
' the file dialogs and the wait cursor) and the database connection Conn. The catalogue handler
' turns visible magazz rows that have an image into table rows and pours them into an HTML
' template. The maintenance handlers rename image files and strip non-ASCII characters from
' descriptions, and add a closing fidelity row for cards with no history since 2019. A separate
' handler imports articles and barcodes from an Access file into magazz and articolibarre, and the
' rest merge PDFs or open other forms as modal dialogs.
Imports System.IO
Imports System.Text.RegularExpressions

Partial Public Class frmmenu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds catalogohtml\index.html from the catalogohtml\catalogo.html template and opens it.
    ''' Rows come only from magazz items whose documentofile exists under docum and has a picture
    ''' extension. Each image is copied into catalogohtml\images before its row is written. If the
    ''' template is missing, a message is shown and the method stops, but the images have already
    ''' been copied by then.
    ''' </summary>
    Private Sub CatalogoWebToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CatalogoWebToolStripMenuItem.Click
        'genera un catalogo articoli al momento attuale
        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim Lista As New List(Of perCatalogoHtml)

        Dim Ftp As New Welvovik.Utilities.FTP.FTPclient
        Ftp.Username = nomeutenteftp
        Ftp.Hostname = indirizzoftp
        Ftp.Password = passwordftp

        Dim pathftp As String = "/catalogohtml"

        ' The images subfolder is created together with catalogohtml itself when neither exists,
        ' because Directory.CreateDirectory builds every missing level of the path.
        Dim path As String = My.Application.Info.DirectoryPath & "\catalogohtml"

        If Not IO.Directory.Exists(path & "\images") Then
            IO.Directory.CreateDirectory(path & "\images")
        End If

        Cursor = Cursors.WaitCursor
        Dim i As Integer = 0
        Dim sql As String = ""
        Dim ds As New ADODB.Recordset

        Dim ora As String = ""
        sql = ""
        ' The left joins mean articles with no category or no supplier still appear, with catd or
        ' ragione empty. "where true" lets every real condition start with "and".
        sql &= " Select magazz.*, categoria.descrizione as catd,clienti.ragione from (magazz "
        sql &= " left join categoria on categoria.codice=magazz.categoria) "
        sql &= " left join clienti on clienti.codice=magazz.codfornitore "
        sql &= " where true "
        sql &= " and not magazz.nonvisibile"
        sql &= " and documentofile<>''"
        sql &= " group by clienti.ragione, categoriA.descrizione,magazz.descrizione"

        ' A static cursor is opened so that RecordCount is known in advance for the progress bar.
        rs.Open(sql, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ProgressBar1.Maximum = rs.RecordCount + 1
        ProgressBar1.Value = 0


        Cursor = Cursors.WaitCursor
        Dim righe As String = ""
        Dim testata = ""
        testata &= "<tr class=""table100-head"">"
        testata &= "<th class=""column1"">Prodotto</th>"
        testata &= "<th class=""column2"">Info</th>"
        testata &= "<th class=""column3""  style=""text-align: Center"">Esistenza</th>"
        testata &= "<th class=""column4"" style=""text-align: Center"">Prezzo</th>"
        testata &= "<th class=""column5"" style=""text-align: Center"">C.Iva</th>"
        testata &= "</tr>"

        While Not rs.EOF
            ProgressBar1.Value += 1
            Dim piece As String = My.Application.Info.DirectoryPath & "\docum\" & rs.Fields("documentofile").Value
            If piece <> "" Then
                ' The extension is upper-cased and looked up inside the ".PNG.JPG.BMP" list. For
                ' example, ".jpg" becomes ".JPG", which is found at position 5, so the row
                ' continues.
                If InStr(".PNG.JPG.BMP", System.IO.Path.GetExtension(piece).ToUpper) > 0 Then
                    If IO.File.Exists(piece) Then

                        ' The copy overwrites any file of the same name already in images, so
                        ' running the catalogue again refreshes changed pictures.
                        IO.File.Copy(piece, path & "\images\" & System.IO.Path.GetFileName(piece), True)

                        i += 1

                        righe &= "<tr>"
                        righe &= "<td class=""column1""   > "
                        Dim app As perCatalogoHtml
                        app.nomefile = rs.Fields("documentofile").Value
                        app.codicebarre = rs.Fields("codicebarre").Value
                        Lista.Add(app)
                        ' The image path is relative, so index.html only shows pictures while it
                        ' sits next to the images folder inside catalogohtml.
                        righe &= "<br /><img src=""images\" & System.IO.Path.GetFileName(piece) & """  /><br />"

                        righe &= "</td>"

                        righe &= "<td class=""column2"">"
                        righe &= rs.Fields("codicebarre").Value & "<br />"
                        righe &= rs.Fields("Codice").Value & "<br />"
                        righe &= rs.Fields("catd").Value.ToString & "<br />"

                        righe &= "<b>" & rs.Fields("descrizione").Value & "</b><br />"

                        righe &= "UM: " & rs.Fields("um1").Value & "<br />"
                        righe &= "Fornitore: " & rs.Fields("ragione").Value & "<br />"
                        ' A nonzero confezione adds a line such as "PZ a conf. 12". Zero adds
                        ' nothing.
                        If rs.Fields("confezione").Value <> 0 Then
                            righe &= rs.Fields("um1").Value & " a conf. " & rs.Fields("confezione").Value & "<br />"
                        End If

                        righe &= "Cat: " & Format(rs.Fields("costo").Value, SFormato) & "<br />"

                        righe &= "</td>"



                        righe &= "<td class=""column3""  >"
                        righe &= rs.Fields("esistenza1").Value
                        righe &= "</td>"

                        righe &= "<td class=""column4"" style=""font-size: 18px"" ><b>"
                        ' The price column shows prezzo1 with the rate returned by CercaCodiceIva
                        ' removed. For example, prezzo1 122 with a rate of 22 gives 122 / 1.22 =
                        ' 100. The last column shows the raw codiceiva instead.
                        righe &= Format(rs.Fields("prezzo1").Value / (1 + (CercaCodiceIva(rs.Fields("codiceiva").Value) / 100)), SFormato) & "<br />"
                        righe &= "</b></td>"

                        righe &= "<td class=""column5"" style=""text-align: center"" >"
                        righe &= rs.Fields("codiceiva").Value
                        righe &= "</td>"

                        righe &= "</tr>"

                    End If
                End If
            End If

            rs.MoveNext()
        End While
        rs.Close()


        Cursor = Cursors.Default
        If System.IO.File.Exists(path & "\catalogo.html") Then
            ' Every occurrence of the literal placeholders <testata> and <righe> in the template
            ' is replaced. index.html is overwritten on each run, while catalogo.html stays
            ' untouched for the next one.
            Dim fileReader = System.IO.File.ReadAllText(path & "\catalogo.html").Replace("<testata>", testata).Replace("<righe>", righe)
            System.IO.File.WriteAllText(path & "\index.html", fileReader)
        Else
            MsgBox("Modello catalogo.html non trovato in " & path, MsgBoxStyle.Exclamation)
            Return
        End If


        Cursor = Cursors.Default
        Process.Start(My.Application.Info.DirectoryPath & "\catalogohtml\index.html")

    End Sub

    ''' <summary>
    ''' Two jobs share this handler. Answering Yes to the first question renames the images.
    ''' Answering No leads to a second question about cleaning descriptions, so the cleanup is only
    ''' reached by refusing the rename.
    ''' </summary>
    Private Sub PulisciDescrizioniDaAcaratteriSpecialiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PulisciDescrizioniDaAcaratteriSpecialiToolStripMenuItem.Click
        Dim a As MsgBoxResult = MsgBox("Conversione nomi file immagini. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)

        If a = MsgBoxResult.Yes Then
            Dim rs As New ADODB.Recordset
            Dim nome As String

            Cursor = Cursors.WaitCursor
            rs.Open("Select * from magazz", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            While Not rs.EOF

                ' The id is padded on the left with zeros, e.g. id 42 gives AR_00000042_xxx.bmp.
                nome = "AR_" & rs.Fields("id").Value.ToString.PadLeft(8, "0") & "_xxx.bmp"
                ' Only ids that have a file docum\<id>.bmp are touched. The file is copied with
                ' overwrite and then deleted rather than moved, so an existing target with the new
                ' name is replaced instead of stopping the loop. documentofile then points at the
                ' new name, which still ends in .bmp and so passes the catalogue's extension
                ' check.
                If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\docum\" & rs.Fields("id").Value & ".bmp") Then
                    'rinomina il file immagini.fix il nome originario
                    System.IO.File.Copy(My.Application.Info.DirectoryPath & "\docum\" & rs.Fields("id").Value & ".bmp", My.Application.Info.DirectoryPath & "\docum\" & nome, True)
                    System.IO.File.Delete(My.Application.Info.DirectoryPath & "\docum\" & rs.Fields("id").Value & ".bmp")


                    Conn.Execute("update magazz set documentofile='" & nome & "' where id=" & rs.Fields("id").Value)
                End If

                rs.MoveNext()
            End While
            rs.Close()
            Cursor = Cursors.Default
        Else


            Dim msg As String
            msg = "Verranno eliminati caratteri speciali (Asc>130) dalle descrizioni articoli in Magazz e dettaglio documenti. Continuare?"
            Dim rr As MsgBoxResult = MsgBox(msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question)

            If rr = MsgBoxResult.Yes Then
                Dim rs As New ADODB.Recordset
                Dim str As String
                Dim a1 As String

                Cursor = Cursors.WaitCursor
                rs.Open("Select * from magazz", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                While Not rs.EOF
                    str = rs.Fields("descrizione").Value.ToString
                    a1 = ""

                    ' In magazz, every character outside U+0000–U+007F is dropped rather than
                    ' replaced. For example, "Caffè" becomes "Caff".
                    a1 = Regex.Replace(str, "[^\u0000-\u007F]", String.Empty)

                    ' Every row is written back, whether or not its description changed.
                    Conn.Execute("update magazz set descrizione='" & Rp(a1) & "' where id=" & rs.Fields("id").Value)
                    rs.MoveNext()
                End While
                rs.Close()


                rs.Open("Select * from fatturearticoli", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

                While Not rs.EOF
                    str = rs.Fields("descrizione").Value.ToString
                    a1 = ""
                    ' Here the rule differs from magazz. Each character whose ANSI code from Asc
                    ' is above 130 becomes a space, so "Caffè" becomes "Caff " under a Western
                    ' code page, while codes 128–130 are kept.
                    For i = 1 To str.Length
                        Dim lettera As String = Mid(str, i, 1)
                        If Asc(lettera) <= 130 Then
                            a1 &= lettera
                        Else
                            a1 &= " "
                        End If


                    Next

                    Conn.Execute("update fatturearticoli set descrizione='" & Rp(a1) & "' where idpos=" & rs.Fields("idpos").Value)
                    rs.MoveNext()
                End While
                rs.Close()


                Cursor = Cursors.Default
                MsgBox("Operazione completata", MsgBoxStyle.Information)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Two menu items run this. After a successful login, each fidelity barcode that has no storico
    ''' row dated on or after 01/01/2019 gets a new fidelity row, dated 31/12/2018, that uses up its
    ''' remaining points.
    ''' </summary>
    Private Sub EliminaArticoliA0ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaArticoliA0ToolStripMenuItem.Click, ToolStripMenuItem27.Click

        Dim f As New frmlogin1
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' LoginSucceeded can be read.
        f.ShowDialog()
        f.Dispose()
        If LoginSucceeded = False Then
            Return
        End If

        Dim rsstorico As New ADODB.Recordset
        Dim rs As New ADODB.Recordset
        Dim rsa As New ADODB.Recordset
        ' The balance per card is the sum of punti minus puntiutilizzati. For example, 150 earned
        ' and 40 used gives 110.
        rs.Open("Select barcode,sum(punti-puntiutilizzati) as punti from fidelity group by barcode", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        While Not rs.EOF

            rsstorico.Open("Select * from storico where fidelity='" & Rp(rs.Fields("barcode").Value & "") & "' and data>=" & str_to_date("01/01/2019"), Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            ' BOF right after Open means the query returned no rows, so the card had no activity
            ' in the period.
            If rsstorico.BOF Then
                ' RecordVuotoMysql supplies the id of the row that the following update fills.
                ' Substring(1) drops the leading comma of the assignment list.
                Dim ii As Long = RecordVuotoMysql("fidelity", Conn, "id", 0)
                Dim ss As String = ""
                ss &= ",data= " & str_to_date("31/12/2018")
                ss &= ",barcode= '" & Rp(rs.Fields("barcode").Value & "") & "'"
                ss &= ",importo=0"
                ' Writing the whole balance as used points brings the card's total to zero. For
                ' example, a balance of 110 gives puntiutilizzati 110. A later run adds another
                ' row for the same card, this time with 0.
                ss &= ",puntiutilizzati= " & RValuta(rs.Fields("punti").Value)
                ss &= ",noperazione=0"
                Conn.Execute("update fidelity set " & ss.Substring(1) & " where id=" & ii)
            End If

            rsstorico.Close()



            rs.MoveNext()
        End While
        rs.Close()

        MsgBox("Operazione completata", MsgBoxStyle.Information)
    End Sub

    Private Sub TestEcrXOnXoffToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TestEcrXOnXoffToolStripMenuItem.Click
        Dim f As New frmTestECR
        ' The test form is disposed right after its modal session ends.
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Lets the user select several PDFs and choose an output name. MergePdfFiles combines them
    ''' into that file, which is then opened through Process.Start.
    ''' </summary>
    Private Sub MergePDFToolStripMenuItem_Click(sender As Object, e As EventArgs)


        OpenFileDialog1.Filter = "File PDF|*.pdf;*.pdf"
        OpenFileDialog1.Multiselect = True
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then
            Return
        End If

        Dim array As String() = OpenFileDialog1.FileNames

        ' An empty selection ends here.
        If array.Length = 0 Then
            Return
        End If

        SaveFileDialog1.Filter = "File PDF|*.pdf;*.pdf"
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then
            Return
        End If

        Dim file As String = SaveFileDialog1.FileName

        ' An empty name ends here.
        If file = "" Then
            Return
        End If

        MergePdfFiles(array, file)

        Process.Start(file)
    End Sub

    ''' <summary>
    ''' Imports articles from an Access .mdb. Each articoli row with a non-blank codfornitore and
    ''' not radiato is matched to magazz by codice = codfornitore. A missing match gets a new row
    ''' and counts as new. Either way the fields are overwritten and the barcodes are copied into
    ''' articolibarre.
    ''' </summary>
    Private Sub ToolStripMenuItem86_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem86.Click

        Dim a As MsgBoxResult = MsgBox("Attenzione, le schede anagrafiche degli articoli verranno aggiornate secondo un file esterno. Continuare?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
        If a = MsgBoxResult.No Then
            Cursor = Cursors.Default
            Return
        End If
        OpenFileDialog1.Filter = "File MDB|*.mdb;*.mdb"

        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then
            Return
        End If

        Dim nomefile As String = OpenFileDialog1.FileName
        Dim nomefilesenzapath As String = OpenFileDialog1.SafeFileName
        ' A file that does not exist ends the import before the Access file is opened.
        If Not File.Exists(nomefile) Then
            Return
        End If

        Dim connnew As New ADODB.Connection
        ' Opening an .mdb this way requires the ACE OLEDB 12.0 provider to be installed.
        connnew.Open("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & nomefile & ";Jet OLEDB:Database Password=<DATABASE_PASSWORD>;Persist Security Info=False;")
        Cursor = Cursors.WaitCursor


        Dim nuovi As Integer = 0
        Dim aggiornati As Integer = 0
        Dim rsrsart As New ADODB.Recordset
        Dim rs As New ADODB.Recordset
        Dim rsbarre As New ADODB.Recordset
        Dim rsbarread As New ADODB.Recordset

        ' A static cursor gives RecordCount for the progress bar maximum.
        rsrsart.Open("Select * from articoli where trim(codfornitore)<>'' and not codfornitore is null and  not radiato", connnew, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

        ProgressBar1.Maximum = rsrsart.RecordCount
        ProgressBar1.Value = 0
        Dim i As Integer = 0
        While Not rsrsart.EOF
            i += 1
            ProgressBar1.Value = i

            Dim idinterno As Long = 0
            rs.Open("Select * from magazz where codice='" & Rp(rsrsart.Fields("codfornitore").Value) & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)

            If Not rs.BOF Then
                idinterno = rs.Fields("id").Value


            End If
            Dim strsql As String = ""

            If rs.BOF Then
                nuovi += 1
                idinterno = RecordVuotoMysql("magazz", Conn, "id", 0)
            Else
                ' aggiornati counts only price differences. Other fields are rewritten anyway, so
                ' the final "aggiornati" figure is the number of price changes.
                If rs.Fields("prezzo1").Value <> rsrsart.Fields("Prezzov").Value Then
                    aggiornati += 1
                End If

            End If


            strsql &= ",codice='" & Rp(rsrsart.Fields("codfornitore").Value) & "'"
            ' The description is the Access description followed by a space and the confezione
            ' text.
            strsql &= ",descrizione='" & Rp(rsrsart.Fields("descrizione").Value & " " & rsrsart.Fields("confezione").Value) & "'"
            strsql &= ",um1='PZ'"
            strsql &= ",um2='KG'"
            ' conver12 is the reciprocal of pesou. For example, pesou 0.02 gives 50. The zero
            ' check avoids dividing by zero, and conver12 is then left unchanged.
            If rsrsart.Fields("pesou").Value <> 0 Then
                strsql &= ",conver12=" & RValuta(1 / rsrsart.Fields("pesou").Value)
            End If
            strsql &= ",codiceiva=0"
            strsql &= ",codiceivacarico=0"
            strsql &= ",note='" & Rp(rsrsart.Fields("confezione").Value) & "'"
            strsql &= ",categoria='TAB'"
            strsql &= ",prezzo1=" & RValuta(rsrsart.Fields("Prezzov").Value)
            ' Cost is the sale price reduced by the aggiotabacchi percentage from Parametri. For
            ' example, Prezzov 5.00 with aggiotabacchi 10 gives 4.50.
            strsql &= ",costo=" & RValuta(rsrsart.Fields("Prezzov").Value * (1 - (Parametri.Fields("aggiotabacchi").Value / 100)))

            ' The command carries its own ActiveConnection, so Type.Missing is passed for the
            ' connection. Only the first barcode found goes into codicebarre.
            rsbarre.Open(ComandoBarcode(connnew, rsrsart.Fields("codice")), Type.Missing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            If Not rsbarre.BOF Then

                strsql &= ",codicebarre='" & Rp(rsbarre.Fields("barcode").Value & "") & "'"

            End If
            rsbarre.Close()


            ' idinterno is either the matched row's id or the freshly obtained one, so new and
            ' existing articles go through the same update.
            Conn.Execute("update magazz set " & strsql.Substring(1) & " where id=" & idinterno)
            'aggiorna i codici a barre dell'articolo
            rs.Close()
            ' The same barcode query runs again, this time to walk every barcode of the article.
            ' rs was closed just above so that it can be reopened for the next article.
            rsbarre.Open(ComandoBarcode(connnew, rsrsart.Fields("codice")), Type.Missing, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
            While Not rsbarre.EOF
                Dim idbarre As Long = 0
                rsbarread.Open("Select * from articolibarre where codicebarre='" & Rp(rsbarre.Fields("barcode").Value & "") & "'", Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic)
                ' A barcode not yet in articolibarre gets a new row from RecordVuotoMysql, which
                ' the update then links to idinterno.
                If rsbarread.BOF Then
                    idbarre = RecordVuotoMysql("articolibarre", Conn, "id", 0)
                End If
                strsql = ""
                strsql &= ",idarticolo=" & idinterno
                strsql &= ",codicebarre='" & Rp(rsbarre.Fields("barcode").Value & "") & "'"
                Conn.Execute("update articolibarre set " & strsql.Substring(1) & " where id=" & idbarre)
                rsbarread.Close()

                rsbarre.MoveNext()
            End While
            rsbarre.Close()


            rsrsart.MoveNext()
        End While
        rsrsart.Close()
        connnew.Close()

        Cursor = Cursors.Default
        MsgBox("Operazione completata" & vbCrLf & "Articoli nuovi: " & nuovi & vbCrLf & "Articoli aggiornati: " & aggiornati, MsgBoxStyle.Information)

    End Sub


    ''' <summary>
    ''' Builds a parameterized query on the Access connection. The parameter's type, size and value
    ''' are copied from the given field, so they match the codice column read from articoli, and the
    ''' "?" placeholder is filled by position.
    ''' </summary>
    Private Function ComandoBarcode(connessione As ADODB.Connection, codice As ADODB.Field) As ADODB.Command
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = connessione
        cmd.CommandText = "Select * from barcode where codice=?"
        cmd.Parameters.Append(cmd.CreateParameter("codice", codice.Type, ADODB.ParameterDirectionEnum.adParamInput, codice.DefinedSize, codice.Value))
        Return cmd
    End Function

    Private Sub CreaPDFDaClipboardToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStripMenuItem90_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem90.Click
        ' The form is shown modally and disposed once it closes.
        Dim f As New frmCreaPDFDaClipBoard
        f.ShowDialog()
        f.Dispose()
    End Sub
End Class
